<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlus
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Line3D1 = New SellaVia.Windows.Line3D()
        Me.CBoxPrintAlwaysAllowed = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RBtn_NotLinear = New System.Windows.Forms.RadioButton()
        Me.RBtn_linear = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RBtn_PEIKKO = New System.Windows.Forms.RadioButton()
        Me.RBtn_HCC = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CB_CalWithDesignValues = New System.Windows.Forms.ComboBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Cancel.Location = New System.Drawing.Point(476, 296)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(98, 28)
        Me.Btn_Cancel.TabIndex = 4
        Me.Btn_Cancel.Text = "Abbrechen"
        '
        'Btn_OK
        '
        Me.Btn_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_OK.Location = New System.Drawing.Point(360, 296)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(98, 28)
        Me.Btn_OK.TabIndex = 3
        Me.Btn_OK.Text = "OK"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 288)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Line3D1)
        Me.TabPage1.Controls.Add(Me.CBoxPrintAlwaysAllowed)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.CB_CalWithDesignValues)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(576, 262)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Calculation"
        '
        'Line3D1
        '
        Me.Line3D1.Color1 = System.Drawing.Color.Gray
        Me.Line3D1.Color2 = System.Drawing.Color.White
        Me.Line3D1.Location = New System.Drawing.Point(16, 148)
        Me.Line3D1.Name = "Line3D1"
        Me.Line3D1.Size = New System.Drawing.Size(544, 10)
        Me.Line3D1.TabIndex = 52
        '
        'CBoxPrintAlwaysAllowed
        '
        Me.CBoxPrintAlwaysAllowed.Location = New System.Drawing.Point(16, 164)
        Me.CBoxPrintAlwaysAllowed.Name = "CBoxPrintAlwaysAllowed"
        Me.CBoxPrintAlwaysAllowed.Size = New System.Drawing.Size(172, 24)
        Me.CBoxPrintAlwaysAllowed.TabIndex = 51
        Me.CBoxPrintAlwaysAllowed.Text = "Ausdruck immer zulassen"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RBtn_NotLinear)
        Me.Panel2.Controls.Add(Me.RBtn_linear)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(13, 95)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(412, 35)
        Me.Panel2.TabIndex = 50
        '
        'RBtn_NotLinear
        '
        Me.RBtn_NotLinear.Location = New System.Drawing.Point(268, 11)
        Me.RBtn_NotLinear.Name = "RBtn_NotLinear"
        Me.RBtn_NotLinear.Size = New System.Drawing.Size(96, 16)
        Me.RBtn_NotLinear.TabIndex = 47
        Me.RBtn_NotLinear.Text = "nicht linear"
        '
        'RBtn_linear
        '
        Me.RBtn_linear.Location = New System.Drawing.Point(192, 11)
        Me.RBtn_linear.Name = "RBtn_linear"
        Me.RBtn_linear.Size = New System.Drawing.Size(56, 16)
        Me.RBtn_linear.TabIndex = 46
        Me.RBtn_linear.Text = "linear"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 15)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Schnittkraftermittlung"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RBtn_PEIKKO)
        Me.Panel1.Controls.Add(Me.RBtn_HCC)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(13, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(412, 35)
        Me.Panel1.TabIndex = 49
        '
        'RBtn_PEIKKO
        '
        Me.RBtn_PEIKKO.Location = New System.Drawing.Point(268, 11)
        Me.RBtn_PEIKKO.Name = "RBtn_PEIKKO"
        Me.RBtn_PEIKKO.Size = New System.Drawing.Size(64, 16)
        Me.RBtn_PEIKKO.TabIndex = 44
        Me.RBtn_PEIKKO.Text = "PEIKKO"
        '
        'RBtn_HCC
        '
        Me.RBtn_HCC.Location = New System.Drawing.Point(192, 11)
        Me.RBtn_HCC.Name = "RBtn_HCC"
        Me.RBtn_HCC.Size = New System.Drawing.Size(56, 16)
        Me.RBtn_HCC.TabIndex = 43
        Me.RBtn_HCC.Text = "HCC"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 15)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Berechnung nach"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 15)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Ermittlung der Ankerlasten mit"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_CalWithDesignValues
        '
        Me.CB_CalWithDesignValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_CalWithDesignValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CB_CalWithDesignValues.Items.AddRange(New Object() {"Designwerten", "charakteristischen Werten"})
        Me.CB_CalWithDesignValues.Location = New System.Drawing.Point(208, 28)
        Me.CB_CalWithDesignValues.Name = "CB_CalWithDesignValues"
        Me.CB_CalWithDesignValues.Size = New System.Drawing.Size(224, 21)
        Me.CB_CalWithDesignValues.TabIndex = 40
        '
        'frmPlus
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(584, 329)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "HCC-PLUS"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CB_CalWithDesignValues As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RBtn_HCC As System.Windows.Forms.RadioButton
    Friend WithEvents RBtn_PEIKKO As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RBtn_NotLinear As System.Windows.Forms.RadioButton
    Friend WithEvents RBtn_linear As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Line3D1 As SellaVia.Windows.Line3D
    Friend WithEvents CBoxPrintAlwaysAllowed As System.Windows.Forms.CheckBox
End Class
