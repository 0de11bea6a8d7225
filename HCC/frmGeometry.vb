' Shows the results of a CalHCC calculation: two tree views, one per tab, list each geometry of
' the MON and END sets and their load cases. Selecting a load case draws it through Graphic_Geom
' and writes its forces and stresses as text. The trees are rebuilt when the form loads and
' whenever the calculation raises IsCalculated, and emptied on DoClear. Calculation must be
' assigned before the form loads, because Load builds both trees from it. Closing only hides the
' form unless DoClose is set; a real close saves its layout in Setting.
Imports System.Windows.Forms
Imports ViewGraphic
Imports SellaVia
Public Class frmGeometry

    Private WithEvents _Calculation As CalHCC

    ''' <summary>
    ''' When False, closing the window only hides it, so the same instance and its trees can be
    ''' shown again.
    ''' </summary>
    Private _DoClose As Boolean = False              'Formular nur verstecken 
    Public Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
    End Property

    Public Property Calculation() As CalHCC
        Get
            Return _Calculation
        End Get
        Set(ByVal Value As CalHCC)
            _Calculation = Value
        End Set
    End Property

#Region "Daten für Print und Klasse Graphic_geom"
    Private _Graphic As Graphic_Geom
    Private graphicMenu1 As New SellaVia.Windows.MsdnMag.GraphicMenu
    Private _Printer As New Print_PHYSICAL

    Private _PrinterMargins As Printing.Margins
    Private _RTF As New RTFText

    Public Property Printer() As Print_PHYSICAL
        Get
            Return _Printer
        End Get
        Set(ByVal Value As Print_PHYSICAL)
            _Printer = Value
            ' The margins are kept apart from the printer object so Show_ScaleWindow can apply
            ' them to PrintDocument1 before each print.
            _PrinterMargins = Value.Margins
            If _Printer IsNot Nothing Then
                ' Printing is switched off when the printer reports an invalid printer.
                mnuPicPrint.Enabled = Not _Printer.InvalidPrinterException
            End If
        End Set
    End Property
#End Region

    Private WithEvents _Language As Language = Language.Obj

    ''' <summary>
    ''' Slot 0 holds the root node text and slot 1 the prefix for load-case nodes; both are set in
    ''' SetLanguage.
    ''' </summary>
    Private _spv(2) As String '<Lastfall>, <Geometrie>
    ''' <summary>
    ''' Holds the labels for the text output, filled from keys txt_1 to txt_7 into slots 0 to 6.
    ''' </summary>
    Private _txt(7) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        _spv(0) = "Lastfall"
        With _Language
            ' This form's strings are loaded by its name and looked up by key; Clear is called
            ' only after every string has been read.
            .Load(Me.Name)
            Me.Text = .GetString("Caption")
            TabPage_END.Text = .GetString("TabPage_END")
            TabPage_MON.Text = .GetString("TabPage_MON")

            _spv(0) = .GetString("TVNode_Geo")
            _spv(1) = .GetString("TVNode_LoadCase")

            ' The key number is one higher than the slot, so txt_1 goes into _txt(0).
            For ii As Integer = 1 To _txt.GetUpperBound(0)
                _txt(ii - 1) = .GetString("txt_" & ii.ToString)
            Next

            .Clear()
        End With
    End Sub

    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        RefreshALLTreeView()
    End Sub

    Private Sub RefreshALLTreeView()
        RefreshTreeView(TreeView_MON, _Calculation.Geometry_MON)
        RefreshTreeView(TreeView_END, _Calculation.Geometry_END)
    End Sub

    ''' <summary>
    ''' Builds three levels: a root labelled _spv(0), one child per geometry with its caption, and
    ''' one leaf per load case numbered from 1. The leaves are marked with the tag "LoadCase". The
    ''' selection handlers map a leaf back to its data through its parent's index and its own index,
    ''' so node order must match the order of the geometry collections.
    ''' </summary>
    Private Sub RefreshTreeView(ByVal TrV As TreeView, ByVal St As Geometry)
        Dim Node0 As TreeNode 'Geometrie
        Dim Node1 As TreeNode 'IG 1-4
        Dim Node2 As TreeNode 'Anzahl pro Lastfall

        With TrV
            ' BeginUpdate and EndUpdate stop the control from redrawing for each added node.
            .BeginUpdate()
            .Nodes.Clear()

            Node0 = .Nodes.Add(_spv(0))
            Node0.ImageIndex = 0
            Node0.SelectedImageIndex = 0

            For ig As Integer = 0 To St.Count - 1
                Node1 = Node0.Nodes.Add(St(ig).Caption)
                Node1.ImageIndex = 1
                Node1.SelectedImageIndex = 1

                For lc As Integer = 0 To St(ig).Count - 1
                    ' Numbered from 1 for display; for the third load case (lc = 2) the node reads
                    ' "<prefix> 3".
                    Node2 = Node1.Nodes.Add(_spv(1) & " " & CStr(lc + 1))
                    Node2.Tag = "LoadCase" 'wird für Abfrage benötigt
                    Node2.ImageIndex = 2
                    Node2.SelectedImageIndex = 2
                Next
            Next
            .ExpandAll()

            Node0.EnsureVisible()

            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Draws the load case, then writes its tension and compression, concrete stresses and anchor
    ''' forces into the text box. If an exception is thrown, the output simply stops where it
    ''' occurred.
    ''' </summary>
    Private Sub RefreshView(ByVal Caption As String, ByVal LC As LoadCase_Geometry)

        Try
            _Graphic.Init(Caption, LC, False)

            'RTF-Ausgabe--------------------------------------------------------
            _RTF.OutText(_txt(0), True)
            _RTF.OutText("     " & _txt(1) & " : " & LC.TensileCompression(0).ToString("0.00") & " kN", True)
            _RTF.OutText("     " & _txt(2) & " : " & LC.TensileCompression(1).ToString("0.00") & " kN", True)
            _RTF.OutText("", True)
            _RTF.OutText(_txt(3), True)

            For ii As Integer = 0 To LC.ConcreteStress.Count - 1
                ' Concrete stresses get letters: ii = 0 gives char 97, "a", padded to "  a"; ii =
                ' 1 gives "b".
                _RTF.OutText("     " & _txt(4) & " : " & Convert.ToChar(97 + ii).ToString.PadLeft(3) & "  " & _
                                                         LC.ConcreteStress(ii).ToString("0.00") & " N/mm²", True)
            Next

            _RTF.OutText("", True)
            _RTF.OutText(_txt(5), True)

            For ii As Integer = 0 To LC.AnchorForce.Count - 1
                ' Anchor forces are numbered from 1, right-aligned in three characters.
                _RTF.OutText("     " & _txt(6) & " : " & CStr(ii + 1).PadLeft(3) & "  " & _
                                      LC.AnchorForce(ii).ToString("0.00") & " kN", True)
            Next
        Catch
        End Try

    End Sub

    Private Sub ClearViews()
        RichTextBox1.Clear()
        ' _Graphic is created only in Load, so it can still be Nothing here.
        If _Graphic IsNot Nothing Then _Graphic.Clear()
    End Sub

    Private Sub Clear()
        ClearViews()
        TreeView_MON.Nodes.Clear()
        TreeView_END.Nodes.Clear()
    End Sub

    Private Sub frmGeometry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Position und Größe Formular
        Me.Left = CInt(Setting.GetValue(Me.Name, "Left", Me.Left))
        Me.Top = CInt(Setting.GetValue(Me.Name, "Top", Me.Top))
        Me.Height = CInt(Setting.GetValue(Me.Name, "Height", Me.Size.Height))
        Me.Width = CInt(Setting.GetValue(Me.Name, "Width", Me.Size.Width))

        _RTF.RTFBox = RichTextBox1
        ' The text writer and the drawing are tied to this form's controls here, so RefreshView
        ' can only work after Load.
        _Graphic = New Graphic_Geom(PictureBox1)

        TabControl1.Width = CInt(Setting.GetValue(Me.Name, "Splitter_V", TabControl1.Width))
        PictureBox1.Height = CInt(Setting.GetValue(Me.Name, "Splitter_H", PictureBox1.Height + 10))

        graphicMenu1.Init(ContextMenu_ViewBox)
        graphicMenu1.ImageList = ImgMnuList

        graphicMenu1.AddIcon(mnuCopy, 0)
        graphicMenu1.AddIcon(mnuDXF, 1)
        graphicMenu1.AddIcon(mnuPicPrint, 2)
        graphicMenu1.AddIcon(mnuPicSave, 3)
        graphicMenu1.AddIcon(mnuZoom, 6)
        graphicMenu1.AddIcon(mnuZoomALL, 7)
        graphicMenu1.AddIcon(mnuZoomPLUS, 8)
        graphicMenu1.AddIcon(mnuZoomMINUS, 9)

        RefreshALLTreeView()
    End Sub

    Private Sub TreeView_MON_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_MON.AfterSelect, TreeView_END.AfterSelect
        ClearViews()

        If Convert.ToString(e.Node.Tag) = "LoadCase" Then
            ' Only load-case leaves are handled; the parent's index selects the geometry and the
            ' leaf's index selects the load case within it, e.g. the third leaf under the second
            ' geometry gives GeoInd 1, LCInd 2.
            Dim GeoInd As Integer = e.Node.Parent.Index
            Dim LCInd As Integer = e.Node.Index

            ' One handler serves both trees, so the sender decides which geometry set to read.
            If sender Is TreeView_MON Then
                RefreshView(_Calculation.Geometry_MON(GeoInd).Caption, _Calculation.Geometry_MON(GeoInd)(LCInd))
            Else
                RefreshView(_Calculation.Geometry_END(GeoInd).Caption, _Calculation.Geometry_END(GeoInd)(LCInd))
            End If
        End If
    End Sub

    Private Sub frmGeometry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not _DoClose Then
            ' Cancelling the close keeps the form alive; it is only hidden.
            e.Cancel = True
            Me.Hide()
        Else

            ' Layout is saved only in the normal state, so a maximized or minimized size never
            ' becomes the stored size.
            If Me.WindowState = FormWindowState.Normal Then
                Setting.SetValue(Me.Name, "Left", Me.Left.ToString)       ' Position und Größe Fenster
                Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
                Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                Setting.SetValue(Me.Name, "Width", Me.Width.ToString)

                Setting.SetValue(Me.Name, "Splitter_V", TabControl1.Size.Width.ToString)
                Setting.SetValue(Me.Name, "Splitter_H", PictureBox1.Size.Height.ToString)

            End If

        End If
    End Sub

    Private Sub ContextMenu_ViewBox_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu_ViewBox.Popup
        ' All menu items depend on a load case being shown, which is the case exactly when the
        ' text box holds text.
        Dim EnableMenu As Boolean = (RichTextBox1.Text.Length <> 0)

        For Each aMenuItem As MenuItem In ContextMenu_ViewBox.MenuItems
            aMenuItem.Enabled = EnableMenu
        Next

        If _Printer IsNot Nothing Then
            ' After that general rule, printing is also disabled when the printer is invalid.
            mnuPicPrint.Enabled = Not _Printer.InvalidPrinterException
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ClearViews()
        Dim TrV As TreeView

        ' Tab 0 holds the MON tree; any other index uses the END tree.
        If TabControl1.SelectedIndex = 0 Then
            TrV = TreeView_MON
        Else
            TrV = TreeView_END
        End If

        ' Switching tabs shows the load case still selected in that tab's tree, if one is
        ' selected.
        If TrV.SelectedNode Is Nothing Then Exit Sub

        If Convert.ToString(TrV.SelectedNode.Tag) = "LoadCase" Then
            Dim GeoInd As Integer = TrV.SelectedNode.Parent.Index
            Dim LCInd As Integer = TrV.SelectedNode.Index

            If TrV Is TreeView_MON Then
                RefreshView(_Calculation.Geometry_MON(GeoInd).Caption, _Calculation.Geometry_MON(GeoInd)(LCInd))
            Else
                RefreshView(_Calculation.Geometry_END(GeoInd).Caption, _Calculation.Geometry_END(GeoInd)(LCInd))
            End If
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        _Graphic.Graphic.CopyToClipboard()
    End Sub

    Private Sub mnuDXF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDXF.Click
        Dim FileDialog As New SaveFileDialog
        FileDialog.Filter = "DXF-Format (*.DXF)|*.DXF"
        FileDialog.FileName = ""
        If FileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            _Graphic.Graphic.DXF(FileDialog.FileName)
        End If
    End Sub

    Private Sub mnuPicSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicSave.Click
        Dim FileDialog As New SaveFileDialog
        FileDialog.Filter = "GIF-(Graphics Interchange Format) (*.gif)|*.gif"
        FileDialog.FileName = ""
        If FileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            _Graphic.Graphic.Save(FileDialog.FileName, System.Drawing.Imaging.ImageFormat.Gif)
        End If
    End Sub

    Private Sub mnuZoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoom.Click
        _Graphic.Graphic.Viewport.ZoomWindow = True
    End Sub

    Private Sub mnuZoomALL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomALL.Click
        _Graphic.Graphic.Viewport.ZoomAll()
    End Sub

    Private Sub mnuZoomPLUS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomPLUS.Click
        _Graphic.Graphic.Viewport.ZoomPlus()
    End Sub

    Private Sub mnuZoomMINUS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomMINUS.Click
        _Graphic.Graphic.Viewport.ZoomMinus()
    End Sub

    Private Sub mnuPicPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPicPrint.Click
        ' Printing starts only when the scale dialog is confirmed with OK.
        If Show_ScaleWindow() Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Function Show_ScaleWindow() As Boolean
        Dim ScaleWindow As New frmPrintScale

        ' Margins are applied to PrintDocument1 before each scale dialog, so the page uses the
        ' values taken from the Printer property.
        With _PrinterMargins
            _Printer.SetMarginBounds(PrintDocument1, .Left, .Right, .Top, .Bottom)
        End With

        ' As in frmViewEdit: the dialog sets the orientation of this form's page, not of the
        ' printer's own document.
        Dim hstp As Printing.PrintDocument = _Printer.PrintDocument
        _Printer.PrintDocument = PrintDocument1
        ' The result is True only for OK; the printer's own document is put back whether or not
        ' the dialog was confirmed.
        Show_ScaleWindow = (ScaleWindow.Display(_Graphic.Graphic, _Printer) = System.Windows.Forms.DialogResult.OK)
        _Printer.PrintDocument = hstp
    End Function


    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        PrintDocument1.DocumentName = "HCC (DALNONO)"
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The printer object is pointed at this form's document only while the page is drawn, so
        ' the drawing uses this form's page settings. The printer's own document is restored
        ' afterwards.
        Dim hstp As Printing.PrintDocument = _Printer.PrintDocument
        _Printer.PrintDocument = PrintDocument1
        _Graphic.Graphic.Print(_Printer, e.Graphics)
        _Printer.PrintDocument = hstp
    End Sub

    Private Sub _Calculation_DoClear(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        ' Raised by the calculation, this empties both trees and both views, since the old results
        ' no longer apply.
        Clear()
    End Sub
End Class
