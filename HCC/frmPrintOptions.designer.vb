<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintOptions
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents CBInput As System.Windows.Forms.CheckBox
    Friend WithEvents CBStatics As System.Windows.Forms.CheckBox
    Friend WithEvents RBDeterminantLoadCase As System.Windows.Forms.RadioButton
    Friend WithEvents RBAllLoadCases As System.Windows.Forms.RadioButton
    Friend WithEvents CBGraphic As System.Windows.Forms.CheckBox
    Friend WithEvents CBRegularDrawing As System.Windows.Forms.CheckBox
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents cbOptimizedForFax As System.Windows.Forms.CheckBox
    Friend WithEvents Line3D1 As SellaVia.Windows.Line3D
    Friend WithEvents cbColorBlackWhite As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrintOptions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Line3D1 = New SellaVia.Windows.Line3D()
        Me.cbColorBlackWhite = New System.Windows.Forms.CheckBox()
        Me.cbOptimizedForFax = New System.Windows.Forms.CheckBox()
        Me.CBRegularDrawing = New System.Windows.Forms.CheckBox()
        Me.CBGraphic = New System.Windows.Forms.CheckBox()
        Me.RBAllLoadCases = New System.Windows.Forms.RadioButton()
        Me.RBDeterminantLoadCase = New System.Windows.Forms.RadioButton()
        Me.CBStatics = New System.Windows.Forms.CheckBox()
        Me.CBInput = New System.Windows.Forms.CheckBox()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Line3D1)
        Me.GroupBox1.Controls.Add(Me.cbColorBlackWhite)
        Me.GroupBox1.Controls.Add(Me.cbOptimizedForFax)
        Me.GroupBox1.Controls.Add(Me.CBRegularDrawing)
        Me.GroupBox1.Controls.Add(Me.CBGraphic)
        Me.GroupBox1.Controls.Add(Me.RBAllLoadCases)
        Me.GroupBox1.Controls.Add(Me.RBDeterminantLoadCase)
        Me.GroupBox1.Controls.Add(Me.CBStatics)
        Me.GroupBox1.Controls.Add(Me.CBInput)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 260)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Line3D1
        '
        Me.Line3D1.Color1 = System.Drawing.Color.Gray
        Me.Line3D1.Color2 = System.Drawing.Color.White
        Me.Line3D1.Location = New System.Drawing.Point(22, 182)
        Me.Line3D1.Name = "Line3D1"
        Me.Line3D1.Size = New System.Drawing.Size(216, 10)
        Me.Line3D1.TabIndex = 14
        '
        'cbColorBlackWhite
        '
        Me.cbColorBlackWhite.Location = New System.Drawing.Point(25, 222)
        Me.cbColorBlackWhite.Name = "cbColorBlackWhite"
        Me.cbColorBlackWhite.Size = New System.Drawing.Size(216, 24)
        Me.cbColorBlackWhite.TabIndex = 13
        Me.cbColorBlackWhite.Text = "Ausgabe in Schwarz-Weiß"
        '
        'cbOptimizedForFax
        '
        Me.cbOptimizedForFax.Location = New System.Drawing.Point(25, 195)
        Me.cbOptimizedForFax.Name = "cbOptimizedForFax"
        Me.cbOptimizedForFax.Size = New System.Drawing.Size(104, 16)
        Me.cbOptimizedForFax.TabIndex = 11
        Me.cbOptimizedForFax.Text = "Fax optimiert"
        '
        'CBRegularDrawing
        '
        Me.CBRegularDrawing.Location = New System.Drawing.Point(25, 249)
        Me.CBRegularDrawing.Name = "CBRegularDrawing"
        Me.CBRegularDrawing.Size = New System.Drawing.Size(216, 24)
        Me.CBRegularDrawing.TabIndex = 5
        Me.CBRegularDrawing.Text = "Regelzeichnungen"
        Me.CBRegularDrawing.Visible = False
        '
        'CBGraphic
        '
        Me.CBGraphic.Location = New System.Drawing.Point(25, 152)
        Me.CBGraphic.Name = "CBGraphic"
        Me.CBGraphic.Size = New System.Drawing.Size(216, 24)
        Me.CBGraphic.TabIndex = 4
        Me.CBGraphic.Text = "Grafik"
        '
        'RBAllLoadCases
        '
        Me.RBAllLoadCases.Location = New System.Drawing.Point(51, 114)
        Me.RBAllLoadCases.Name = "RBAllLoadCases"
        Me.RBAllLoadCases.Size = New System.Drawing.Size(190, 24)
        Me.RBAllLoadCases.TabIndex = 3
        Me.RBAllLoadCases.Text = "Alle Lastfälle"
        '
        'RBDeterminantLoadCase
        '
        Me.RBDeterminantLoadCase.Location = New System.Drawing.Point(51, 88)
        Me.RBDeterminantLoadCase.Name = "RBDeterminantLoadCase"
        Me.RBDeterminantLoadCase.Size = New System.Drawing.Size(190, 24)
        Me.RBDeterminantLoadCase.TabIndex = 2
        Me.RBDeterminantLoadCase.Text = "maßgebender Lastfall"
        '
        'CBStatics
        '
        Me.CBStatics.Location = New System.Drawing.Point(25, 56)
        Me.CBStatics.Name = "CBStatics"
        Me.CBStatics.Size = New System.Drawing.Size(216, 24)
        Me.CBStatics.TabIndex = 1
        Me.CBStatics.Text = "Statik"
        '
        'CBInput
        '
        Me.CBInput.Location = New System.Drawing.Point(25, 24)
        Me.CBInput.Name = "CBInput"
        Me.CBInput.Size = New System.Drawing.Size(216, 24)
        Me.CBInput.TabIndex = 0
        Me.CBInput.Text = "Eingabe"
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.Location = New System.Drawing.Point(11, 275)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(112, 25)
        Me.OkBtn.TabIndex = 1
        Me.OkBtn.Text = "OK"
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(159, 275)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(112, 25)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Abbrechen"
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.BackColor = System.Drawing.SystemColors.Control
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(137, 283)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(8, 8)
        Me.PrintPreviewControl1.TabIndex = 6
        Me.PrintPreviewControl1.Visible = False
        Me.PrintPreviewControl1.Zoom = 0.30000001192092896R
        '
        'frmPrintOptions
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(282, 307)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drucken"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
