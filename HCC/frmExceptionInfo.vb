Namespace ExceptionHandling

    ''' <summary>
    ''' Shows an error to the user. With UnhandledException set the program ends once the dialog is
    ''' closed, restarted first if the user ticked the restart box.
    ''' </summary>
    Public Class frmExceptionInfo
        ''' <summary>
        ''' Kept after the constructor, so the report link can reuse the same message and details
        ''' text.
        ''' </summary>
        Private _Info As ExceptionInfo

        ''' <summary>
        ''' Read only when the form closes: True ends the process with exit code 1.
        ''' </summary>
        Public Property UnhandledException As Boolean
        ''' <summary>
        ''' These three flags are applied once in the Load handler, so they must be set before the
        ''' form is shown.
        ''' </summary>
        Public Property ShowAppRestartCheckBox As Boolean
        Public Property ShowReportErrorLabel As Boolean
        Public Property ShowDebugButton As Boolean

        ''' <summary>
        ''' InitializeComponent must run first, because it creates the text boxes that are filled
        ''' here.
        ''' </summary>
        Public Sub New(ByVal info As ExceptionInfo)
            InitializeComponent()
            _Info = info
            txtMessage.Text = info.Message
            txtDetails.Text = info.Details
        End Sub

        Public Property TitleText As String
            Get
                Return lblTitle.Text
            End Get
            Set(ByVal value As String)
                lblTitle.Text = value
            End Set
        End Property

        Private Sub frmExceptionInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            picIcon.Image = SystemIcons.Error.ToBitmap()
            chkRestart.Visible = ShowAppRestartCheckBox
            lnkReport.Visible = ShowReportErrorLabel
            btnDebug.Visible = ShowDebugButton
        End Sub

        Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdvanced.Click
            txtDetails.Visible = Not txtDetails.Visible
            ' The client height follows the toggle. Shown, the form ends 12 pixels below the
            ' details box; hidden, it ends at the box's top. For example, Top 100 and Bottom 300
            ' give heights 312 and 100.
            Me.ClientSize = New Size(Me.ClientSize.Width, If(txtDetails.Visible, txtDetails.Bottom + 12, txtDetails.Top))
        End Sub

        Private Sub lnkReport_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkReport.LinkClicked
            ' The subject is built as "<product>: <message>", and the full details text is passed
            ' as the third argument.
            SellaVia.EMail.Start(String.Empty, String.Format("{0}: {1}", Application.ProductName, _Info.Message), _Info.Details)
        End Sub

        Private Sub btnDebug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDebug.Click
            ' With a debugger attached it stops here; otherwise Launch asks to attach one.
            If Debugger.IsAttached Then
                Debugger.Break()
            Else
                Debugger.Launch()
            End If
        End Sub

        Private Sub frmExceptionInfo_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
            ' The restart check runs before the exit check, so a ticked box restarts even after a
            ' handled error.
            If chkRestart.Checked Then Application.Restart()
            If UnhandledException Then Environment.Exit(1)
        End Sub
    End Class

End Namespace
