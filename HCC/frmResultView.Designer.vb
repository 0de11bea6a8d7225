<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResultView
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_MON As System.Windows.Forms.TabPage
    Friend WithEvents TreeView_MON As System.Windows.Forms.TreeView
    Friend WithEvents TabPage_END As System.Windows.Forms.TabPage
    Friend WithEvents TreeView_END As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmResultView))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage_MON = New System.Windows.Forms.TabPage
        Me.TreeView_MON = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage_END = New System.Windows.Forms.TabPage
        Me.TreeView_END = New System.Windows.Forms.TreeView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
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
        Me.TabControl1.Size = New System.Drawing.Size(200, 461)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage_MON
        '
        Me.TabPage_MON.Controls.Add(Me.TreeView_MON)
        Me.TabPage_MON.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MON.Name = "TabPage_MON"
        Me.TabPage_MON.Size = New System.Drawing.Size(192, 435)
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
        Me.TreeView_MON.Size = New System.Drawing.Size(192, 435)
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
        Me.TabPage_END.Size = New System.Drawing.Size(192, 435)
        Me.TabPage_END.TabIndex = 1
        Me.TabPage_END.Text = "LF : Endzustand"
        Me.TabPage_END.Visible = False
        '
        'TreeView_END
        '
        Me.TreeView_END.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_END.HideSelection = False
        Me.TreeView_END.ImageList = Me.ImageList1
        Me.TreeView_END.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_END.Name = "TreeView_END"
        Me.TreeView_END.Size = New System.Drawing.Size(192, 435)
        Me.TreeView_END.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(200, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 461)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(204, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(444, 461)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.WordWrap = False
        '
        'frmResultView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 461)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmResultView"
        Me.ShowInTaskbar = False
        Me.Text = "ResultView"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_MON.ResumeLayout(False)
        Me.TabPage_END.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
