Partial Class frmGeometry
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TabPage_MON As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_END As System.Windows.Forms.TabPage
    Friend WithEvents TreeView_MON As System.Windows.Forms.TreeView
    Friend WithEvents TreeView_END As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenu_ViewBox As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDXF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPicPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPicSave As System.Windows.Forms.MenuItem
    Friend WithEvents ImgMnuList As System.Windows.Forms.ImageList
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomALL As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomPLUS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomMINUS As System.Windows.Forms.MenuItem
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGeometry))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage_MON = New System.Windows.Forms.TabPage
        Me.TreeView_MON = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage_END = New System.Windows.Forms.TabPage
        Me.TreeView_END = New System.Windows.Forms.TreeView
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
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.ImgMnuList = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.TabControl1.SuspendLayout()
        Me.TabPage_MON.SuspendLayout()
        Me.TabPage_END.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_MON)
        Me.TabControl1.Controls.Add(Me.TabPage_END)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(200, 349)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage_MON
        '
        Me.TabPage_MON.Controls.Add(Me.TreeView_MON)
        Me.TabPage_MON.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MON.Name = "TabPage_MON"
        Me.TabPage_MON.Size = New System.Drawing.Size(192, 323)
        Me.TabPage_MON.TabIndex = 0
        Me.TabPage_MON.Text = "LF : Montage"
        '
        'TreeView_MON
        '
        Me.TreeView_MON.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_MON.HideSelection = False
        Me.TreeView_MON.ImageList = Me.ImageList1
        Me.TreeView_MON.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_MON.Name = "TreeView_MON"
        Me.TreeView_MON.Size = New System.Drawing.Size(192, 323)
        Me.TreeView_MON.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabPage_END
        '
        Me.TabPage_END.Controls.Add(Me.TreeView_END)
        Me.TabPage_END.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_END.Name = "TabPage_END"
        Me.TabPage_END.Size = New System.Drawing.Size(192, 323)
        Me.TabPage_END.TabIndex = 1
        Me.TabPage_END.Text = "LF : Endzustand"
        '
        'TreeView_END
        '
        Me.TreeView_END.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_END.HideSelection = False
        Me.TreeView_END.ImageList = Me.ImageList1
        Me.TreeView_END.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_END.Name = "TreeView_END"
        Me.TreeView_END.Size = New System.Drawing.Size(192, 323)
        Me.TreeView_END.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.ContextMenu = Me.ContextMenu_ViewBox
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(204, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(348, 168)
        Me.PictureBox1.TabIndex = 4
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
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(200, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 349)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(204, 168)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(348, 4)
        Me.Splitter2.TabIndex = 5
        Me.Splitter2.TabStop = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(204, 172)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(348, 177)
        Me.RichTextBox1.TabIndex = 6
        Me.RichTextBox1.Text = ""
        '
        'ImgMnuList
        '
        Me.ImgMnuList.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImgMnuList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgMnuList.ImageStream = CType(resources.GetObject("ImgMnuList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgMnuList.TransparentColor = System.Drawing.Color.Silver
        '
        'PrintDocument1
        '
        '
        'frmGeometry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 349)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGeometry"
        Me.ShowInTaskbar = False
        Me.Text = "Geometrie"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_MON.ResumeLayout(False)
        Me.TabPage_END.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
