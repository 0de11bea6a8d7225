<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashRegistration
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
    Friend WithEvents UnLockButton As System.Windows.Forms.Button
    Friend WithEvents AnswerKeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RequestKeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblRegKey1 As System.Windows.Forms.Label
    Friend WithEvents lblRegKey2 As System.Windows.Forms.Label
    Friend WithEvents lblWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegKey3 As System.Windows.Forms.Label
    Friend WithEvents EMailLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegKey5 As System.Windows.Forms.Label
    Friend WithEvents lblRegKey4 As System.Windows.Forms.Label
    Friend WithEvents lblRegDate As System.Windows.Forms.Label
    Friend WithEvents lblRegKey2_1 As System.Windows.Forms.Label
    Friend WithEvents lblRegKey6 As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRegKey1 = New System.Windows.Forms.Label
        Me.lblRegKey2 = New System.Windows.Forms.Label
        Me.lblWeb = New System.Windows.Forms.LinkLabel
        Me.lblRegKey3 = New System.Windows.Forms.Label
        Me.EMailLabel = New System.Windows.Forms.LinkLabel
        Me.UnLockButton = New System.Windows.Forms.Button
        Me.AnswerKeyTextBox = New System.Windows.Forms.TextBox
        Me.lblRegKey5 = New System.Windows.Forms.Label
        Me.RequestKeyTextBox = New System.Windows.Forms.TextBox
        Me.lblRegKey4 = New System.Windows.Forms.Label
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.lblRegDate = New System.Windows.Forms.Label
        Me.lblRegKey2_1 = New System.Windows.Forms.Label
        Me.lblRegKey6 = New System.Windows.Forms.Label
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblRegKey2_2 = New System.Windows.Forms.Label
        Me.lblRegKey3_1 = New System.Windows.Forms.Label
        Me.StartButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblRegKey1
        '
        Me.lblRegKey1.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey1.Location = New System.Drawing.Point(26, 18)
        Me.lblRegKey1.Name = "lblRegKey1"
        Me.lblRegKey1.Size = New System.Drawing.Size(460, 32)
        Me.lblRegKey1.TabIndex = 0
        Me.lblRegKey1.Text = "Für die Benutzung des Programms benötigen Sie einen gültigen Registrierungsschlüssel."
        '
        'lblRegKey2
        '
        Me.lblRegKey2.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey2.Location = New System.Drawing.Point(26, 44)
        Me.lblRegKey2.Name = "lblRegKey2"
        Me.lblRegKey2.Size = New System.Drawing.Size(460, 14)
        Me.lblRegKey2.TabIndex = 1
        Me.lblRegKey2.Text = "Diesen erhalten Sie kostenlos im Internet unter folgender Adresse"
        '
        'lblWeb
        '
        Me.lblWeb.AutoSize = True
        Me.lblWeb.Location = New System.Drawing.Point(272, 59)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.Size = New System.Drawing.Size(108, 16)
        Me.lblWeb.TabIndex = 3
        Me.lblWeb.TabStop = True
        Me.lblWeb.Text = "www.vendor.example"
        '
        'lblRegKey3
        '
        Me.lblRegKey3.AutoSize = True
        Me.lblRegKey3.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey3.Location = New System.Drawing.Point(26, 100)
        Me.lblRegKey3.Name = "lblRegKey3"
        Me.lblRegKey3.Size = New System.Drawing.Size(266, 16)
        Me.lblRegKey3.TabIndex = 4
        Me.lblRegKey3.Text = "Alternativ können Sie ihn auch per E-Mail anfordern:"
        '
        'EMailLabel
        '
        Me.EMailLabel.AutoSize = True
        Me.EMailLabel.Location = New System.Drawing.Point(26, 113)
        Me.EMailLabel.Name = "EMailLabel"
        Me.EMailLabel.Size = New System.Drawing.Size(171, 16)
        Me.EMailLabel.TabIndex = 5
        Me.EMailLabel.TabStop = True
        Me.EMailLabel.Text = "Software-Registration@vendor.example"
        Me.EMailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UnLockButton
        '
        Me.UnLockButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UnLockButton.Location = New System.Drawing.Point(264, 264)
        Me.UnLockButton.Name = "UnLockButton"
        Me.UnLockButton.Size = New System.Drawing.Size(152, 24)
        Me.UnLockButton.TabIndex = 15
        Me.UnLockButton.Text = "freischalten"
        '
        'AnswerKeyTextBox
        '
        Me.AnswerKeyTextBox.Location = New System.Drawing.Point(264, 240)
        Me.AnswerKeyTextBox.Name = "AnswerKeyTextBox"
        Me.AnswerKeyTextBox.Size = New System.Drawing.Size(152, 20)
        Me.AnswerKeyTextBox.TabIndex = 14
        Me.AnswerKeyTextBox.Text = ""
        '
        'lblRegKey5
        '
        Me.lblRegKey5.AutoSize = True
        Me.lblRegKey5.Location = New System.Drawing.Point(264, 216)
        Me.lblRegKey5.Name = "lblRegKey5"
        Me.lblRegKey5.Size = New System.Drawing.Size(124, 16)
        Me.lblRegKey5.TabIndex = 13
        Me.lblRegKey5.Text = "Registrierungsschlüssel"
        '
        'RequestKeyTextBox
        '
        Me.RequestKeyTextBox.Location = New System.Drawing.Point(96, 240)
        Me.RequestKeyTextBox.Name = "RequestKeyTextBox"
        Me.RequestKeyTextBox.ReadOnly = True
        Me.RequestKeyTextBox.Size = New System.Drawing.Size(152, 20)
        Me.RequestKeyTextBox.TabIndex = 12
        Me.RequestKeyTextBox.Text = ""
        '
        'lblRegKey4
        '
        Me.lblRegKey4.AutoSize = True
        Me.lblRegKey4.Location = New System.Drawing.Point(96, 216)
        Me.lblRegKey4.Name = "lblRegKey4"
        Me.lblRegKey4.Size = New System.Drawing.Size(90, 16)
        Me.lblRegKey4.TabIndex = 11
        Me.lblRegKey4.Text = "Produktschlüssel"
        '
        'CancelBtn
        '
        Me.CancelBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelBtn.Location = New System.Drawing.Point(96, 264)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(152, 24)
        Me.CancelBtn.TabIndex = 16
        Me.CancelBtn.Text = "Abbrechen"
        '
        'lblRegDate
        '
        Me.lblRegDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRegDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegDate.Location = New System.Drawing.Point(22, 272)
        Me.lblRegDate.Name = "lblRegDate"
        Me.lblRegDate.Size = New System.Drawing.Size(460, 32)
        Me.lblRegDate.TabIndex = 17
        Me.lblRegDate.Text = "Die gültige Laufzeit des Programms ist abgelaufen, Sie benötigen einen neuen gültigen Registrierungsschlüssel."
        '
        'lblRegKey2_1
        '
        Me.lblRegKey2_1.AutoSize = True
        Me.lblRegKey2_1.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey2_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey2_1.Location = New System.Drawing.Point(26, 59)
        Me.lblRegKey2_1.Name = "lblRegKey2_1"
        Me.lblRegKey2_1.Size = New System.Drawing.Size(249, 16)
        Me.lblRegKey2_1.TabIndex = 18
        Me.lblRegKey2_1.Text = " (im Menü ""Software -> Software-Registrierung"")."
        '
        'lblRegKey6
        '
        Me.lblRegKey6.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey6.Location = New System.Drawing.Point(26, 153)
        Me.lblRegKey6.Name = "lblRegKey6"
        Me.lblRegKey6.Size = New System.Drawing.Size(460, 32)
        Me.lblRegKey6.TabIndex = 19
        Me.lblRegKey6.Text = "Wenn Sie über keinen Internet-Zugang verfügen, können Sie den Registrierungsschlüssel auch telefonisch erfragen unter:"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Blue
        Me.lblPhone.Location = New System.Drawing.Point(26, 182)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(196, 16)
        Me.lblPhone.TabIndex = 20
        Me.lblPhone.Text = "01234 / 555 010 oder 01234 / 555 020"
        '
        'lblRegKey2_2
        '
        Me.lblRegKey2_2.AutoSize = True
        Me.lblRegKey2_2.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey2_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey2_2.Location = New System.Drawing.Point(26, 74)
        Me.lblRegKey2_2.Name = "lblRegKey2_2"
        Me.lblRegKey2_2.Size = New System.Drawing.Size(355, 16)
        Me.lblRegKey2_2.TabIndex = 21
        Me.lblRegKey2_2.Text = "The registration key will be sent to you immediately after your request."
        '
        'lblRegKey3_1
        '
        Me.lblRegKey3_1.AutoSize = True
        Me.lblRegKey3_1.BackColor = System.Drawing.Color.Transparent
        Me.lblRegKey3_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey3_1.Location = New System.Drawing.Point(24, 129)
        Me.lblRegKey3_1.Name = "lblRegKey3_1"
        Me.lblRegKey3_1.Size = New System.Drawing.Size(401, 16)
        Me.lblRegKey3_1.TabIndex = 22
        Me.lblRegKey3_1.Text = "The registration key will be send to you not later than the following working day."
        '
        'StartButton
        '
        Me.StartButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StartButton.Location = New System.Drawing.Point(424, 264)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(72, 24)
        Me.StartButton.TabIndex = 23
        Me.StartButton.Text = "Start"
        '
        'frmSplashRegistration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(512, 304)
        Me.Controls.Add(Me.lblRegKey3_1)
        Me.Controls.Add(Me.lblRegKey2_2)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.lblRegKey2_1)
        Me.Controls.Add(Me.AnswerKeyTextBox)
        Me.Controls.Add(Me.lblRegKey5)
        Me.Controls.Add(Me.RequestKeyTextBox)
        Me.Controls.Add(Me.lblRegKey4)
        Me.Controls.Add(Me.EMailLabel)
        Me.Controls.Add(Me.lblRegKey3)
        Me.Controls.Add(Me.lblWeb)
        Me.Controls.Add(Me.lblRegKey6)
        Me.Controls.Add(Me.lblRegKey2)
        Me.Controls.Add(Me.lblRegDate)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.UnLockButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.lblRegKey1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplashRegistration"
        Me.Text = "frmSplashRegistration"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents lblRegKey2_2 As System.Windows.Forms.Label
    Friend WithEvents lblRegKey3_1 As System.Windows.Forms.Label
    Friend WithEvents StartButton As System.Windows.Forms.Button
End Class
