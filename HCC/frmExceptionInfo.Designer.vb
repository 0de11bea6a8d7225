Namespace ExceptionHandling

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmExceptionInfo
        Inherits System.Windows.Forms.Form

        'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.picIcon = New System.Windows.Forms.PictureBox()
            Me.lblTitle = New System.Windows.Forms.Label()
            Me.txtMessage = New System.Windows.Forms.TextBox()
            Me.chkRestart = New System.Windows.Forms.CheckBox()
            Me.lnkReport = New System.Windows.Forms.LinkLabel()
            Me.btnDebug = New System.Windows.Forms.Button()
            Me.btnAdvanced = New System.Windows.Forms.Button()
            Me.btnClose = New System.Windows.Forms.Button()
            Me.txtDetails = New System.Windows.Forms.TextBox()
            Me.SuspendLayout()
            '
            'picIcon
            '
            Me.picIcon.Location = New System.Drawing.Point(12, 12)
            Me.picIcon.Name = "picIcon"
            Me.picIcon.Size = New System.Drawing.Size(32, 32)
            Me.picIcon.TabStop = False
            '
            'lblTitle
            '
            Me.lblTitle.Location = New System.Drawing.Point(56, 12)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(412, 48)
            '
            'txtMessage
            '
            Me.txtMessage.Location = New System.Drawing.Point(12, 66)
            Me.txtMessage.Multiline = True
            Me.txtMessage.Name = "txtMessage"
            Me.txtMessage.ReadOnly = True
            Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Me.txtMessage.Size = New System.Drawing.Size(456, 48)
            Me.txtMessage.TabIndex = 0
            '
            'chkRestart
            '
            Me.chkRestart.AutoSize = True
            Me.chkRestart.Location = New System.Drawing.Point(12, 122)
            Me.chkRestart.Name = "chkRestart"
            Me.chkRestart.TabIndex = 1
            Me.chkRestart.Text = "Anwendung neu starten"
            '
            'lnkReport
            '
            Me.lnkReport.AutoSize = True
            Me.lnkReport.Location = New System.Drawing.Point(250, 124)
            Me.lnkReport.Name = "lnkReport"
            Me.lnkReport.TabIndex = 2
            Me.lnkReport.TabStop = True
            Me.lnkReport.Text = "Fehler melden"
            '
            'btnDebug
            '
            Me.btnDebug.Location = New System.Drawing.Point(12, 150)
            Me.btnDebug.Name = "btnDebug"
            Me.btnDebug.Size = New System.Drawing.Size(88, 24)
            Me.btnDebug.TabIndex = 3
            Me.btnDebug.Text = "Debug"
            '
            'btnAdvanced
            '
            Me.btnAdvanced.Location = New System.Drawing.Point(286, 150)
            Me.btnAdvanced.Name = "btnAdvanced"
            Me.btnAdvanced.Size = New System.Drawing.Size(88, 24)
            Me.btnAdvanced.TabIndex = 4
            Me.btnAdvanced.Text = "Erweitert"
            '
            'btnClose
            '
            Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.btnClose.Location = New System.Drawing.Point(380, 150)
            Me.btnClose.Name = "btnClose"
            Me.btnClose.Size = New System.Drawing.Size(88, 24)
            Me.btnClose.TabIndex = 5
            Me.btnClose.Text = "Schließen"
            '
            'txtDetails
            '
            Me.txtDetails.Font = New System.Drawing.Font("Courier New", 8.25!)
            Me.txtDetails.Location = New System.Drawing.Point(12, 186)
            Me.txtDetails.Multiline = True
            Me.txtDetails.Name = "txtDetails"
            Me.txtDetails.ReadOnly = True
            Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.txtDetails.Size = New System.Drawing.Size(456, 240)
            Me.txtDetails.TabIndex = 6
            Me.txtDetails.Visible = False
            Me.txtDetails.WordWrap = False
            '
            'frmExceptionInfo
            '
            Me.AcceptButton = Me.btnClose
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.CancelButton = Me.btnClose
            Me.ClientSize = New System.Drawing.Size(480, 186)
            Me.Controls.Add(Me.picIcon)
            Me.Controls.Add(Me.lblTitle)
            Me.Controls.Add(Me.txtMessage)
            Me.Controls.Add(Me.chkRestart)
            Me.Controls.Add(Me.lnkReport)
            Me.Controls.Add(Me.btnDebug)
            Me.Controls.Add(Me.btnAdvanced)
            Me.Controls.Add(Me.btnClose)
            Me.Controls.Add(Me.txtDetails)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmExceptionInfo"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Fehler"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents picIcon As System.Windows.Forms.PictureBox
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents txtMessage As System.Windows.Forms.TextBox
        Friend WithEvents chkRestart As System.Windows.Forms.CheckBox
        Friend WithEvents lnkReport As System.Windows.Forms.LinkLabel
        Friend WithEvents btnDebug As System.Windows.Forms.Button
        Friend WithEvents btnAdvanced As System.Windows.Forms.Button
        Friend WithEvents btnClose As System.Windows.Forms.Button
        Friend WithEvents txtDetails As System.Windows.Forms.TextBox
    End Class

End Namespace
