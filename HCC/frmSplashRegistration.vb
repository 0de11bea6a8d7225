' A registration form that shows the request key from the registration object and checks the
' answer key the user types. When the check passes, it saves the key, raises UnLock and closes.
' The factory instance in the field is replaced by the constructor argument. SetLanguage fills the
' label texts and the failure message, so until it is called that message stays Nothing. Cancel
' raises OnRegistrationCancelled and then ends the process, and Start is raised only while IsOk
' holds.
Imports System.Windows.Forms
Imports SellaVia.SoftReg
Imports SellaVia


Public Class frmSplashRegistration
    Implements SoftRegAuto.ISoftRegAuto_frmRegistrationEx
    ''' <summary>
    ''' The initializer runs before the constructor body, so this factory object is overwritten at
    ''' once by the softReg argument.
    ''' </summary>
    Private _SoftReg As IHDSoftReg = SRFactory.SoftReg

    Public Event UnLock(ByVal sender As Object, ByVal e As System.EventArgs) Implements SoftRegAuto.ISoftRegAuto_frmRegistration.UnLock
    Public Event Start As EventHandler Implements SoftRegAuto.ISoftRegAuto_frmRegistration.Start
    Public Event OnRegistrationCancelled As EventHandler Implements SoftRegAuto.ISoftRegAuto_frmRegistrationEx.OnRegistrationCancelled
    ''' <summary>
    ''' Holds two messages, at indices 0 and 1, loaded by SetLanguage. Only index 1, the failure
    ''' text, is read in this form.
    ''' </summary>
    Private _msgText(1) As String

    Public Sub New(ByVal softReg As IHDSoftReg)
        InitializeComponent()
        _SoftReg = softReg
    End Sub

    Public Sub SetLanguage()
        Dim L As SellaVia.Language = SellaVia.Language.Obj
        L.Load("Registration")
        Me.lblRegKey1.Text = L.GetString("lblRegKey1")
        Me.lblRegKey2.Text = L.GetString("lblRegKey2")
        Me.lblRegKey2_1.Text = L.GetString("lblRegKey2_1")
        Me.lblRegKey2_2.Text = L.GetString("lblRegKey2_2")
        Me.lblRegKey3.Text = L.GetString("lblRegKey3")
        Me.lblRegKey3_1.Text = L.GetString("lblRegKey3_1")
        Me.lblRegKey4.Text = L.GetString("lblRegKey4")
        Me.lblRegKey5.Text = L.GetString("lblRegKey5")
        Me.lblRegKey6.Text = L.GetString("lblRegKey6")
        Me.lblWeb.Text = L.GetString("lblWeb")
        Me.lblRegDate.Text = L.GetString("lblRegDate")
        Me.lblPhone.Text = L.GetString("lblPhone")
        Me.EMailLabel.Text = L.GetString("EMailLabel")
        Me.UnLockButton.Text = L.GetString("UnLock")
        Me.CancelBtn.Text = L.Btn_Cancel
        _msgText(0) = L.GetString("msg_KeyOK")
        _msgText(1) = L.GetString("msg_KeyNotOK")

        ' Puts the web link straight after lblRegKey2_1, using that label's width after its
        ' localized text is set.
        lblWeb.Left = lblRegKey2_1.Left + lblRegKey2_1.Width
        L.Clear()
        L = Nothing
    End Sub

    Private Sub frmSplashRegistration_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Draws a 2-pixel red border, inset by 1 pixel so the pen stays inside the client area.
        e.Graphics.DrawRectangle( _
          New Pen(System.Drawing.Color.Red, 2), _
          New Rectangle(1, 1, Me.ClientSize.Width - 2, Me.ClientSize.Height - 2))
    End Sub
    Private Sub frmSplashRegistration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RequestKeyTextBox.Text = _SoftReg.Requestkey
        ' Start is offered only while the licence is valid (the demo included).
        StartButton.Visible = _SoftReg.IsOk
        ' The date label takes the key label's position, and only one of the two is shown.
        lblRegDate.Location = lblRegKey1.Location
        ' Valid keys with a remaining term below 1, for example 0, show the date label instead of
        ' the key text.
        If _SoftReg.IsKeysOk And _SoftReg.RemainingTerm < 1 Then
            lblRegKey1.Visible = False
            lblRegDate.Visible = True
        Else
            lblRegKey1.Visible = True
            lblRegDate.Visible = False
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        RaiseEvent OnRegistrationCancelled(Me, EventArgs.Empty)
        Application.Exit()
        ' Environment.Exit ends the process with exit code 0 right away, without waiting for the
        ' message loop to unwind.
        Environment.Exit(0)
    End Sub

    Private Sub UnLockButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnLockButton.Click
        If _SoftReg.Check(AnswerKeyTextBox.Text) Then
            _SoftReg.Save()
            OnUnLock()
            Me.Close()
        Else
            ' Start's visibility is refreshed from IsOk after the failed check.
            StartButton.Visible = _SoftReg.IsOk
            MessageBox.Show(_msgText(1))
        End If
    End Sub

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        ' IsOk is tested again here, so Start is never raised once the licence is no longer valid.
        If _SoftReg.IsOk Then RaiseEvent Start(Me, EventArgs.Empty)
    End Sub

    Protected Sub OnUnLock()
        RaiseEvent UnLock(Me, EventArgs.Empty)
    End Sub

    Private Sub AnswerKeyTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerKeyTextBox.KeyDown
        ' Enter submits the answer key through the same handler as clicking Unlock.
        If e.KeyCode = Keys.Enter Then UnLockButton.PerformClick()
    End Sub

    Private Sub lblWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWeb.LinkClicked
        ' The link label's own text is passed to the shell as the target to open.
        System.Diagnostics.Process.Start(CType(sender, LinkLabel).Text)
    End Sub

    Private Sub EMailLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EMailLabel.LinkClicked
        ' The request key is passed along so it goes into the e-mail.
        EMail.Start(EMailLabel.Text, Application.ProductName, Me.RequestKeyTextBox.Text)
    End Sub

End Class
