' Shows shoe geometry from the shared ShoesGeoData object in a grid and draws the selected shoe
' through a Graphic_Shoes bound to PictureBox1. Choosing a tree node, or a grid row while the ALL
' node is active, calls Init on the shared data and then redraws by caption. Each redraw is
' bracketed by setting WithDataViewRefresh to False and back to True. The window layout is
' restored from SellaVia.Setting on load and saved on closing. Printing runs a scale dialog first,
' then PrintDocument1, and lends that document to the SellaVia printer while it works.
Option Strict On
Option Explicit On 

Public Class frmViewShoes
    Inherits System.Windows.Forms.Form

#Region "Member"
    ''' <summary>
    ''' Created in Load and bound to PictureBox1. It stays Nothing until then, which is why
    ''' ClearViews checks it.
    ''' </summary>
    Private _Graphic As Graphic_Shoes

    ''' <summary>
    ''' Adds icons to the picture box context menu, while graphicMenuTreeView does the same for the
    ''' tree context menu; both use ImageList2.
    ''' </summary>
    Private graphicMenu1 As New SellaVia.Windows.MsdnMag.GraphicMenu
    Private graphicMenuTreeView As New SellaVia.Windows.MsdnMag.GraphicMenu

    Private _Printer As New SellaVia.Print_PHYSICAL
    ''' <summary>
    ''' Captured in the Printer setter and applied again to PrintDocument1 by every call to
    ''' Show_ScaleWindow.
    ''' </summary>
    Private _PrinterMargins As System.Drawing.Printing.Margins
    ''' <summary>
    ''' True only while the ALL node is selected; it lets grid row changes redraw the shoe.
    ''' </summary>
    Private _AllShoesVisible As Boolean = False
    ''' <summary>
    ''' Grid row whose shoe is drawn. It is -1 until the ALL node sets it to 0, after which it
    ''' follows the grid's current row.
    ''' </summary>
    Private _CurrentRow As Integer = -1

    ''' <summary>
    ''' WithEvents lets any column edit in this table trigger a redraw. The table is the one
    ''' ShoesGeoData held when the form was constructed.
    ''' </summary>
    Private WithEvents _DataTable As DataTable = ShoesGeoData.Obj.ShoesDataTable

#End Region

    ''' <summary>
    ''' Setting a printer also refreshes the margins and enables or disables the print menu item
    ''' from the printer's InvalidPrinterException flag.
    ''' </summary>
    Public Property Printer() As SellaVia.Print_PHYSICAL
        Get
            Return _Printer
        End Get
        Set(ByVal Value As SellaVia.Print_PHYSICAL)
            _Printer = Value
            _PrinterMargins = Value.Margins()

            If _Printer IsNot Nothing Then
                mnuPicPrint.Enabled = Not _Printer.InvalidPrinterException
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every stored setting defaults to the control's current value, so the first run keeps the
    ''' designer layout. For Splitter_H, the default is the picture box height plus 10 pixels.
    ''' </summary>
    Private Sub frmViewShoes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Windoweinstellungen
        Me.Left = CInt(SellaVia.Setting.GetValue(Me.Name, "Left", Me.Left))
        Me.Top = CInt(SellaVia.Setting.GetValue(Me.Name, "Top", Me.Top))
        Me.Height = CInt(SellaVia.Setting.GetValue(Me.Name, "Height", Me.Size.Height))
        Me.Width = CInt(SellaVia.Setting.GetValue(Me.Name, "Width", Me.Size.Width))

        _Graphic = New Graphic_Shoes(PictureBox1)

        Me.DataGrid1.Width = CInt(SellaVia.Setting.GetValue(Me.Name, "Splitter_V", Me.DataGrid1.Width))
        Me.PictureBox1.Height = CInt(SellaVia.Setting.GetValue(Me.Name, "Splitter_H", Me.PictureBox1.Height + 10))

        ' The numbers passed to AddIcon are indexes into ImageList2.
        graphicMenu1.Init(ContextMenu_ViewBox)
        graphicMenu1.ImageList = Me.ImageList2
        graphicMenu1.AddIcon(Me.mnuCopy, 4)
        graphicMenu1.AddIcon(Me.mnuDXF, 3)
        graphicMenu1.AddIcon(Me.mnuPicPrint, 2)
        graphicMenu1.AddIcon(Me.mnuPicSave, 1)
        graphicMenu1.AddIcon(Me.mnuZoom, 5)
        graphicMenu1.AddIcon(Me.mnuZoomALL, 6)
        graphicMenu1.AddIcon(Me.mnuZoomPLUS, 7)
        graphicMenu1.AddIcon(Me.mnuZoomMINUS, 8)

        graphicMenuTreeView.Init(ContextMenu_TreeView)
        graphicMenuTreeView.ImageList = Me.ImageList2
        graphicMenuTreeView.AddIcon(Me.mnuDataEdit, 9)
        graphicMenuTreeView.AddIcon(Me.mnuDataLoad, 0)
        graphicMenuTreeView.AddIcon(Me.mnuDataSave, 1)

        ' The data edit, load and save menu is attached only when HCCPlus is active;
        ' RefreshTreeView uses the same test to add the ALL node.
        If HCCPlus.Obj.Active Then
            TreeView1.ContextMenu = ContextMenu_TreeView
        End If

        ' Bound here as well: Mono does not raise Activated for every shown window.
        DataGrid1.DataSource = ShoesGeoData.Obj.Dv
        RefreshTreeView()
    End Sub

    ''' <summary>
    ''' Rebinds on every activation so the grid always shows the current Dv object of the shared
    ''' data.
    ''' </summary>
    Private Sub frmViewShoes_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        DataGrid1.DataSource = ShoesGeoData.Obj.Dv
    End Sub

    Private Sub frmViewShoes_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Layout is saved only in the Normal state, so a maximized or minimized size never
        ' replaces the restored one.
        If WindowState = FormWindowState.Normal Then
            SellaVia.Setting.SetValue(Me.Name, "Left", Me.Left.ToString())
            SellaVia.Setting.SetValue(Me.Name, "Top", Me.Top.ToString())
            SellaVia.Setting.SetValue(Me.Name, "Height", Me.Height.ToString())
            SellaVia.Setting.SetValue(Me.Name, "Width", Me.Width.ToString())

            SellaVia.Setting.SetValue(Me.Name, "Splitter_V", Me.DataGrid1.Size.Width.ToString())
            SellaVia.Setting.SetValue(Me.Name, "Splitter_H", Me.PictureBox1.Size.Height.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Branches on the node Tag. A "Bolt" leaf draws the shoe named by its caption, "ALL" draws
    ''' grid row 0, and the root or a group node calls Init with "-" and leaves the cleared view.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ''Löschen
        ClearViews()

        _AllShoesVisible = False
        ' Mono scrolls to the cell and indexes past its rows when none shows (unbound, or a group
        ' node filtered the view empty); .NET ignores the reset then.
        If DataGrid1.VisibleRowCount > 0 Then DataGrid1.CurrentCell = New DataGridCell()

        If Convert.ToString(e.Node.Tag) = "Bolt" Then
            Dim iNamePos As Integer = e.Node.Parent.Index()
            Dim iBoltPos As Integer = e.Node.Index()

            ' The leaf caption, such as "HAB H16", is the name Graphic_Shoes draws.
            RefreshView(e.Node.Text)

        ElseIf Convert.ToString(e.Node.Tag) = "ALL" Then
            ' Init is called with an empty argument here and with "-" for group nodes; the shoe
            ' for each row is then read through ShoesName.
            ShoesGeoData.Obj.Init("")

            _AllShoesVisible = True
            _CurrentRow = 0

            ShoesGeoData.Obj.WithDataViewRefresh = False
            RefreshView(ShoesGeoData.Obj.ShoesName(_CurrentRow))
            ShoesGeoData.Obj.WithDataViewRefresh = True
        Else
            ShoesGeoData.Obj.Init("-")
        End If
        ' The view's filter changed above; Mono's grid neither recounts nor repaints its rows for it.
        CType(DataGrid1.BindingContext(ShoesGeoData.Obj.Dv), CurrencyManager).Refresh()
        DataGrid1.Invalidate()
    End Sub

    Private Sub ContextMenu_ViewBox_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenu_ViewBox.Popup
        ' Every item is disabled when nothing is drawn. The print item is then set again, so
        ' printer validity decides that one item whenever a printer is assigned.
        Dim HasData As Boolean = (_Graphic.Graphic.Count() <> 0)

        For Each mnu As MenuItem In ContextMenu_ViewBox.MenuItems
            mnu.Enabled = HasData
        Next

        ''Aktivieren
        If _Printer IsNot Nothing Then
            mnuPicPrint.Enabled = Not _Printer.InvalidPrinterException
        End If
    End Sub

    Private Sub mnuDataEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDataEdit.Click
        mnuDataEdit.Checked = Not mnuDataEdit.Checked
        ' Edit permission applies to the DataView the grid is bound to, not to the table.
        CType(DataGrid1.DataSource, DataView).AllowEdit = mnuDataEdit.Checked
    End Sub

    Private Sub mnuDataLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDataLoad.Click
        Dim Dlg As New OpenFileDialog

        Dlg.Filter = "XML - Files (*.XML)|*.XML"
        Dlg.DefaultExt = "XML"

        If Dlg.ShowDialog() = DialogResult.OK Then
            ' After loading, the grid is rebound and the root node selected. When that changes the
            ' selection, AfterSelect runs and clears the drawing.
            ShoesGeoData.Obj.Load(Dlg.FileName)

            DataGrid1.DataSource = ShoesGeoData.Obj.Dv
            TreeView1.SelectedNode = TreeView1.Nodes(0)

            ' Reapplies the edit check state to whichever view is now bound.
            CType(DataGrid1.DataSource, DataView).AllowEdit = mnuDataEdit.Checked
        End If
    End Sub
    Private Sub mnuDataSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDataSave.Click
        Dim Dlg As New SaveFileDialog()

        Dlg.Filter = "XML - Files (*.XML)|*.XML"
        Dlg.DefaultExt = "XML"

        If Dlg.ShowDialog() = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            ShoesGeoData.Obj.Save(Dlg.FileName)
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub mnuData_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuData_Default.Click
        ' Loads with the "-" argument instead of a chosen file, then resets the grid and tree the
        ' same way mnuDataLoad does.
        ShoesGeoData.Obj.Load("-")
        DataGrid1.DataSource = ShoesGeoData.Obj.Dv
        TreeView1.SelectedNode = TreeView1.Nodes(0)

        CType(DataGrid1.DataSource, DataView).AllowEdit = mnuDataEdit.Checked
    End Sub

    Private Sub RefreshTreeView()

        ' Numbers appended to the leaf captions. H and S share aHabH and MH and MS share aHabM, so
        ' each group gets five leaves.
        Dim aHabH() As Byte = {16, 20, 24, 30, 39}
        Dim aHabM() As Byte = {30, 36, 39, 45, 52}

        Dim RootNode As TreeNode
        Dim HNode As TreeNode
        Dim BoltNode As TreeNode

        With TreeView1
            ' BeginUpdate and EndUpdate stop the tree from repainting while all nodes are cleared
            ' and rebuilt.
            .BeginUpdate()
            .Nodes.Clear()

            RootNode = .Nodes.Add("HCC-Shoes")
            RootNode.ImageIndex = 0
            RootNode.SelectedImageIndex = 0

            '''' H
            HNode = RootNode.Nodes.Add("H")
            HNode.ImageIndex = 1
            HNode.SelectedImageIndex = 1

            For Each numH As Byte In aHabH
                ' CType turns the Byte into its decimal text, so 24 gives "HAB H24". The "Bolt"
                ' tag is what AfterSelect matches to draw a shoe.
                BoltNode = HNode.Nodes.Add((("HAB H") + CType(numH, String)))
                BoltNode.Tag = "Bolt"
                BoltNode.ImageIndex = 2
                BoltNode.SelectedImageIndex = 2
            Next

            '''' S
            HNode = RootNode.Nodes.Add("S")
            HNode.ImageIndex = 1
            HNode.SelectedImageIndex = 1

            For Each numH As Byte In aHabH
                BoltNode = HNode.Nodes.Add((("HAB S") + CType(numH, String)))
                BoltNode.Tag = "Bolt"
                BoltNode.ImageIndex = 2
                BoltNode.SelectedImageIndex = 2
            Next

            '''' Variante H-M  (Kleine MAB)
            HNode = RootNode.Nodes.Add("MH")
            HNode.ImageIndex = 1
            HNode.SelectedImageIndex = 1

            For Each numM As Byte In aHabM
                BoltNode = HNode.Nodes.Add((("HAB MH") + CType(numM, String)))
                BoltNode.Tag = "Bolt"
                BoltNode.ImageIndex = 2
                BoltNode.SelectedImageIndex = 2
            Next

            HNode = RootNode.Nodes.Add("MS")
            HNode.ImageIndex = 1
            HNode.SelectedImageIndex = 1

            For Each numM As Byte In aHabM
                BoltNode = HNode.Nodes.Add(("HAB MS" + CType(numM, String)))
                BoltNode.Tag = "Bolt"
                BoltNode.ImageIndex = 2
                BoltNode.SelectedImageIndex = 2
            Next

            ' The ALL node uses the group icon, and AfterSelect recognises it only by its "ALL"
            ' tag.
            If HCCPlus.Obj.Active Then
                BoltNode = RootNode.Nodes.Add("ALL (PLUS)")
                BoltNode.ImageIndex = 1
                BoltNode.SelectedImageIndex = 1
                BoltNode.Tag = "ALL"
            End If

            .ExpandAll()
            RootNode.EnsureVisible()
            .EndUpdate()
        End With       'TREEVIEW
    End Sub

    ''' <summary>
    ''' Allows clearing before Load has created _Graphic.
    ''' </summary>
    Private Sub ClearViews()
        If _Graphic IsNot Nothing Then
            _Graphic.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Any exception from Init is discarded, so a caption Graphic_Shoes cannot draw leaves the view
    ''' as ClearViews left it.
    ''' </summary>
    Private Sub RefreshView(ByVal Caption As String)

        Try
            _Graphic.Init(Caption)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Acts only in ALL mode, and only when the row number changes. Moving between cells of the
    ''' same row does not redraw.
    ''' </summary>
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        If _AllShoesVisible Then
            If CType(sender, DataGrid).CurrentCell.RowNumber <> _CurrentRow Then
                _CurrentRow = CType(sender, DataGrid).CurrentCell.RowNumber

                ShoesGeoData.Obj.WithDataViewRefresh = False
                RefreshView(ShoesGeoData.Obj.ShoesName(_CurrentRow))
                ShoesGeoData.Obj.WithDataViewRefresh = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redraws the shoe at _CurrentRow after any cell edit, so the picture follows the changed
    ''' geometry.
    ''' </summary>
    Private Sub _DataTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles _DataTable.ColumnChanged
        ShoesGeoData.Obj.WithDataViewRefresh = False
        RefreshView(ShoesGeoData.Obj.ShoesName(_CurrentRow))
        ShoesGeoData.Obj.WithDataViewRefresh = True
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        ''Clipboard
        _Graphic.Graphic.CopyToClipboard()
    End Sub

    ''' <summary>
    ''' Exports the current drawing as DXF to the chosen file.
    ''' </summary>
    Private Sub mnuDXF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDXF.Click
        Dim Dlg As New SaveFileDialog()

        Dlg.Filter = "DXF-Format (*.DXF)|*.DXF"
        Dlg.FileName = ""

        If Dlg.ShowDialog() = DialogResult.OK Then
            _Graphic.Graphic.DXF(Dlg.FileName)
        End If
    End Sub

    Private Sub mnuPicSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicSave.Click
        Dim Dlg As New SaveFileDialog()
        Dlg.Filter = "GIF-(Graphics Interchange Format) (*.gif)|*.gif"
        Dlg.FileName = ""

        If Dlg.ShowDialog() = DialogResult.OK Then
            ' Saves the drawing as a GIF image.
            _Graphic.Graphic.Save(Dlg.FileName, System.Drawing.Imaging.ImageFormat.Gif)
        End If
    End Sub

    Private Sub mnuZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom.Click
        ' Only switches the viewport into zoom window mode; the zoom itself is left to the
        ' viewport.
        _Graphic.Graphic.Viewport.ZoomWindow = True
    End Sub

    Private Sub mnuZoomALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomALL.Click
        _Graphic.Graphic.Viewport.ZoomAll()
    End Sub

    Private Sub mnuZoomPLUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomPLUS.Click
        _Graphic.Graphic.Viewport.ZoomPlus()
    End Sub

    Private Sub mnuZoomMINUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomMINUS.Click
        _Graphic.Graphic.Viewport.ZoomMinus()
    End Sub

    Private Sub mnuPicPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPicPrint.Click
        ' The page is printed only when the scale dialog returns OK.
        If Show_ScaleWindow() Then
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the scale dialog closes with OK. The margins are applied to PrintDocument1
    ''' first, so the dialog works with this form's page.
    ''' </summary>
    Private Function Show_ScaleWindow() As Boolean
        Dim frmScale As ViewGraphic.frmPrintScale = New ViewGraphic.frmPrintScale()

        With _PrinterMargins
            _Printer.SetMarginBounds(Me.PrintDocument1, .Left, .Right, .Top, .Bottom)
        End With

        ' As in frmViewEdit: the dialog sets the orientation of this form's page, not of the
        ' printer's own document.
        Dim hstp As Printing.PrintDocument = _Printer.PrintDocument
        ' The printer's own document is swapped out only for the dialog and put back right after
        ' it.
        _Printer.PrintDocument = Me.PrintDocument1
        Show_ScaleWindow = (frmScale.Display(_Graphic.Graphic, _Printer) = DialogResult.OK)
        _Printer.PrintDocument = hstp

    End Function

    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Sets the document name the print job is given.
        Me.PrintDocument1.DocumentName = "HCC (DALNONO)"
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Graphic.Print works through _Printer, so the printer gets this form's document for the
        ' page and has its own restored afterwards.
        Dim hstp As Printing.PrintDocument = _Printer.PrintDocument
        _Printer.PrintDocument = Me.PrintDocument1
        _Graphic.Graphic.Print(_Printer, e.Graphics)
        _Printer.PrintDocument = hstp
    End Sub
End Class
