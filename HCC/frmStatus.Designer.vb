<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_MON As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_END As System.Windows.Forms.TabPage
    Friend WithEvents TreeView_MON As System.Windows.Forms.TreeView
    Friend WithEvents TreeView_END As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStatus))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_MON = New System.Windows.Forms.TabPage()
        Me.TreeView_MON = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage_END = New System.Windows.Forms.TabPage()
        Me.TreeView_END = New System.Windows.Forms.TreeView()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_MON.SuspendLayout()
        Me.TabPage_END.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_MON)
        Me.TabControl1.Controls.Add(Me.TabPage_END)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(292, 273)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage_MON
        '
        Me.TabPage_MON.Controls.Add(Me.TreeView_MON)
        Me.TabPage_MON.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MON.Name = "TabPage_MON"
        Me.TabPage_MON.Size = New System.Drawing.Size(284, 247)
        Me.TabPage_MON.TabIndex = 0
        Me.TabPage_MON.Text = "LF: Montage"
        '
        'TreeView_MON
        '
        Me.TreeView_MON.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_MON.ImageList = Me.ImageList1
        Me.TreeView_MON.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_MON.Name = "TreeView_MON"
        Me.TreeView_MON.Size = New System.Drawing.Size(284, 247)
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
        Me.TabPage_END.Size = New System.Drawing.Size(284, 247)
        Me.TabPage_END.TabIndex = 1
        Me.TabPage_END.Text = "LF: Endzustand"
        '
        'TreeView_END
        '
        Me.TreeView_END.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_END.ImageList = Me.ImageList1
        Me.TreeView_END.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_END.Name = "TreeView_END"
        Me.TreeView_END.Size = New System.Drawing.Size(284, 247)
        Me.TreeView_END.TabIndex = 1
        '
        'frmStatus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmStatus"
        Me.ShowInTaskbar = False
        Me.Text = "Status"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_MON.ResumeLayout(False)
        Me.TabPage_END.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
