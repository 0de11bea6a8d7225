<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewShoes
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu_ViewBox As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomALL As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomPLUS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomMINUS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDXF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPicPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPicSave As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ContextMenu_TreeView As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents mnuDataEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataLoad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuData_Default As System.Windows.Forms.MenuItem
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmViewShoes))
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ContextMenu_ViewBox = New System.Windows.Forms.ContextMenu
        Me.mnuZoom = New System.Windows.Forms.MenuItem
        Me.mnuZoomALL = New System.Windows.Forms.MenuItem
        Me.mnuZoomPLUS = New System.Windows.Forms.MenuItem
        Me.mnuZoomMINUS = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuDXF = New System.Windows.Forms.MenuItem
        Me.mnuPicPrint = New System.Windows.Forms.MenuItem
        Me.mnuPicSave = New System.Windows.Forms.MenuItem
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.ContextMenu_TreeView = New System.Windows.Forms.ContextMenu
        Me.mnuDataEdit = New System.Windows.Forms.MenuItem
        Me.mnuDataLoad = New System.Windows.Forms.MenuItem
        Me.mnuDataSave = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuData_Default = New System.Windows.Forms.MenuItem
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(168, 397)
        Me.TreeView1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(168, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 397)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.ContextMenu = Me.ContextMenu_ViewBox
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(172, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(372, 250)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'ContextMenu_ViewBox
        '
        Me.ContextMenu_ViewBox.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoom, Me.mnuZoomALL, Me.mnuZoomPLUS, Me.mnuZoomMINUS, Me.MenuItem1, Me.mnuCopy, Me.mnuDXF, Me.mnuPicPrint, Me.mnuPicSave})
        '
        'mnuZoom
        '
        Me.mnuZoom.Index = 0
        Me.mnuZoom.Text = "Zoom"
        '
        'mnuZoomALL
        '
        Me.mnuZoomALL.Index = 1
        Me.mnuZoomALL.Text = "Zoom Alles"
        '
        'mnuZoomPLUS
        '
        Me.mnuZoomPLUS.Index = 2
        Me.mnuZoomPLUS.Text = "Zoom +"
        '
        'mnuZoomMINUS
        '
        Me.mnuZoomMINUS.Index = 3
        Me.mnuZoomMINUS.Text = "Zoom -"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 5
        Me.mnuCopy.OwnerDraw = True
        Me.mnuCopy.Text = "Kopieren"
        '
        'mnuDXF
        '
        Me.mnuDXF.Index = 6
        Me.mnuDXF.OwnerDraw = True
        Me.mnuDXF.Text = "DXF-Ausgabe"
        '
        'mnuPicPrint
        '
        Me.mnuPicPrint.Index = 7
        Me.mnuPicPrint.OwnerDraw = True
        Me.mnuPicPrint.Text = "Drucken"
        '
        'mnuPicSave
        '
        Me.mnuPicSave.Index = 8
        Me.mnuPicSave.OwnerDraw = True
        Me.mnuPicSave.Text = "Speichern"
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(172, 250)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(372, 4)
        Me.Splitter2.TabIndex = 6
        Me.Splitter2.TabStop = False
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Lavender
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(172, 254)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(372, 143)
        Me.DataGrid1.TabIndex = 7
        '
        'ContextMenu_TreeView
        '
        Me.ContextMenu_TreeView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDataEdit, Me.mnuDataLoad, Me.mnuDataSave, Me.MenuItem2, Me.mnuData_Default})
        '
        'mnuDataEdit
        '
        Me.mnuDataEdit.Index = 0
        Me.mnuDataEdit.Text = "Edit"
        '
        'mnuDataLoad
        '
        Me.mnuDataLoad.Index = 1
        Me.mnuDataLoad.Text = "Load"
        '
        'mnuDataSave
        '
        Me.mnuDataSave.Index = 2
        Me.mnuDataSave.Text = "Save"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'mnuData_Default
        '
        Me.mnuData_Default.Index = 4
        Me.mnuData_Default.Text = "Default"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmViewShoes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 397)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TreeView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmViewShoes"
        Me.ShowInTaskbar = False
        Me.Text = "ViewShoes"
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
