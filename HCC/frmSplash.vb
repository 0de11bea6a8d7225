' Shows a startup window with the version, a language picker and, when the license check fails or
' is close to expiring, an embedded registration form that must be unlocked before the Start
' button is shown again. Choosing a language reloads the captions and swaps the background
' picture. Start, cancel and closing all set _warten, which releases the message-pumping wait in
' close_Form. _IsCanceled stays True unless Start is clicked, and closing in that state ends the
' whole process. The borderless window can be dragged with the left mouse button.
Imports SellaVia
Imports SellaVia.SoftReg
Imports SellaVia.SoftRegAuto
Imports System.Windows.Forms.ProgressBar
Imports System.Reflection
Imports HCC.HDConvert

Public Class frmSplash

#Region " Private Fields "
    Private _ticks As Integer
    ''' <summary>
    ''' Wait flag for close_Form: 0 while the window waits for the user, 1 once Start, cancel or
    ''' closing has been triggered.
    ''' </summary>
    Private _warten As Integer
    Private _Msg1 As String
    Private _Msg2 As String
    Private _Limit As String
    ''' <summary>
    ''' Registration object created once with fixed arguments; CheckVersionLimit_New reads its
    ''' status and hands it to the embedded registration form.
    ''' </summary>
    Private _SoftReg As SoftReg.IHDSoftReg = SoftReg.SRFactory.SoftReg("1C1", "Bologna")
    ''' <summary>
    ''' Starts as True so that any close other than Start counts as a cancel and exits the
    ''' application in frmSplash_Closing.
    ''' </summary>
    Private _IsCanceled As Boolean = True
    Private wSplashRegistration As frmSplashRegistration = Nothing
    Private _MsgBoxTitle As String = "Dalnono Software Registration"
    Private _LimitRemainingDays As Integer = 30
    ''' <summary>
    ''' Offset of the mouse inside the window at button-down, used while dragging.
    ''' </summary>
    Private _CurrentPosition As New Point
    Private _MouseButton As MouseButtons = MouseButtons.None
    Private _CloseApplicationQuestion As String
    Private _NoteCalculationBasedOn As String
    ''' <summary>
    ''' Kept with _RemoveEventhandler so OnClosed can detach the handlers attached in
    ''' CheckVersionLimit_New.
    ''' </summary>
    Private _Ref_frmRegistrationEx As ISoftRegAuto_frmRegistrationEx
    Private _RemoveEventhandler As Boolean
#End Region

    Public Sub New()
        InitializeComponent()
        ' Runs before Load so _NoteCalculationBasedOn is filled when frmSplash_Load writes it to
        ' the label.
        SetLanguage()
    End Sub

#Region " Mouse Event Handlers "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub OnMouseDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        _MouseButton = e.Button
        Me.Update()
        With _CurrentPosition
            .X = e.X
            .Y = e.Y
        End With
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub OnMouseMove(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Select Case (_MouseButton)
            Case MouseButtons.Left
                ' New position is the screen cursor minus the grab offset; a click at (20,10)
                ' followed by the cursor at screen (500,300) puts the window's Left at 480 and Top
                ' at 290.
                Me.Top = Cursor.Position.Y - _CurrentPosition.Y
                Me.Left = Cursor.Position.X - _CurrentPosition.X
                Me.Update()
            Case MouseButtons.None
                Me.Update()
            Case Else

        End Select
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub OnMouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        _MouseButton = MouseButtons.None
    End Sub
#End Region

    Public ReadOnly Property IsCanceled() As Boolean
        Get
            Return _IsCanceled
        End Get
    End Property

    Private Sub Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs)
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        With SellaVia.Language.Obj
            .Load(Me.Name)
            _Msg1 = .GetString("Msg1")
            _Msg2 = .GetString("Msg2")
            _Limit = .GetString("Limit")
            _CloseApplicationQuestion = .GetString("CloseApplicationQuestion")

            _NoteCalculationBasedOn = .GetString("NoteCalculationBasedOn")

            'frmSplashRegistration
            .Clear()
            .Load("Registration")
            .Clear()
            If wSplashRegistration IsNot Nothing Then
                wSplashRegistration.SetLanguage()
            End If
        End With

        ' Resource texts mark line breaks with a literal backslash-n, which is turned into a real
        ' CR LF here.
        lblDIN1045_1.Text = _NoteCalculationBasedOn.Replace("\n", RTFText.cCrLf)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _ticks += 1
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.KeyCode = Keys.Escape Then
            ' Escape asks for confirmation; OK ends the process at once through End.
            Dim wResult As DialogResult = MessageBox.Show(String.Format("{0}", _CloseApplicationQuestion), Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If wResult = System.Windows.Forms.DialogResult.OK Then
                End
                _warten = 1
                close_Form()
            End If
        End If
    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the form see Escape even while a child control has focus.
        Me.KeyPreview = True

        _IsCanceled = True
        Me.Text = [Global].ProductName()

        _warten = 0
        _ticks = 0
        Timer1.Enabled = True

        ' Product name followed by the four parts of the assembly version joined with dots.
        lblVersion.Text = String.Format("{0} {1}.{2}.{3}.{4}", Application.ProductName, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
        lblVersion.ForeColor = Color.DarkGray
        lblDIN1045_1.Text = _NoteCalculationBasedOn.Replace("\n", RTFText.cCrLf)

        CheckVersionLimit_New()

        'ImageCombo1
        Dim wUpperBound As Integer = [Enum].GetNames(GetType(SellaVia.Language.eLanguage)).GetUpperBound(0)
        For i As Integer = 0 To wUpperBound - 1
            If Language.Obj.IsAvailabl(i) Then
                ImageCombo1.Items.Add(New ImageComboItem(Language.Obj.GetLanguageName(i), i, i + 1))
                ' The national language value is one higher than the loop index, so index 0
                ' matches value 1 and that entry becomes the preselected item.
                If Language.Obj.NationalLanguage = i + 1 Then
                    ImageCombo1.SelectedIndex = ImageCombo1.Items.Count - 1
                End If
            End If
        Next

        ' Set after the registration check, which may already have hidden this button.
        Button1.Text = "Start"
        Button1.Invalidate()
    End Sub

    Private Sub DockWinInControl(ByVal wForm As Form, ByVal Cont As Control)
        wForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        wForm.TopLevel = False
        wForm.Dock = DockStyle.Fill

        Cont.Controls.Add(wForm)
        ' Mono hides a shown form when TopLevel is cleared, so it is shown again inside the panel.
        wForm.Visible = True
    End Sub

    Private Sub CheckVersionLimit_New()
        Try
            ' The registration form is shown when the stored settings check fails or fewer than
            ' _LimitRemainingDays days remain, e.g. 12 remaining days against the limit of 30
            ' triggers it.
            If Not _SoftReg.CheckFromSettings Or _SoftReg.RemainingTerm < _LimitRemainingDays Then

                ' Start stays hidden until the registration form raises UnLock.
                Button1.Visible = False
                Me.SuspendLayout()
                If _SoftReg IsNot Nothing Then
                    Dim wFRE As New frmRegistration(_SoftReg, True, False, True, False, "")
                    If wFRE IsNot Nothing Then
                        If Not wFRE.Visible Then
                            wFRE.Show()
                        End If
                        _Ref_frmRegistrationEx = wFRE
                        wSplashRegistration = wFRE
                    End If

                    RegistrationPanel.Size = New System.Drawing.Size(wFRE.Width, wFRE.Height)
                    ' Centres the panel horizontally at a fixed top of 45; a 600-pixel window and
                    ' a 400-pixel form give X = 100, and an odd difference such as 201 / 2 = 100.5
                    ' is rounded by CInt to 100.
                    RegistrationPanel.Location = New System.Drawing.Point(CInt((Me.Width - wFRE.Width) / 2), 45)
                    DockWinInControl(wFRE, RegistrationPanel)
                    ' UnLock hides the panel, Start acts like Button1, and cancel ends the
                    ' process; the flag tells OnClosed to detach these.
                    AddHandler wFRE.UnLock, AddressOf wSplashRegistration_UnLock
                    RegistrationPanel.Visible = True
                    RegistrationPanel.BringToFront()

                    AddHandler wFRE.Start, AddressOf Button1_Click
                    AddHandler wFRE.OnRegistrationCancelled, AddressOf RegistrationCancelled
                    _RemoveEventhandler = True
                End If

                Me.ResumeLayout()
            End If

        Catch ex As TypeLoadException
            ' A missing type is reported with only its message; other errors also show the stack
            ' trace, and in both cases the splash stays open.
            MessageBox.Show(String.Format("{0}{1}{2}{3}{4}", ex.GetType(), Environment.NewLine, Environment.NewLine, ex.Message, Environment.NewLine), _MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}{2}{3}", Environment.NewLine, ex.Message, Environment.NewLine, ex.StackTrace), String.Format("{0}", ex.GetType()), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Update()
        End Try
    End Sub
    Private Sub wSplashRegistration_UnLock(ByVal sender As Object, ByVal e As System.EventArgs)
        RegistrationPanel.Visible = False
        Button1.Visible = True
        ' Cleared so SetLanguage no longer forwards language changes to the detached registration
        ' form.
        wSplashRegistration = Nothing
        Me.Invalidate()
    End Sub

    Private Sub RegistrationCancelled(ByVal sender As Object, ByVal e As System.EventArgs)
        _warten = 1
        End
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)
        If _RemoveEventhandler Then
            Try
                If _Ref_frmRegistrationEx IsNot Nothing Then
                    ' UnLock and Start are reached through the ISoftRegAuto_frmRegistration view
                    ' of the stored reference, OnRegistrationCancelled directly.
                    RemoveHandler CType(_Ref_frmRegistrationEx, ISoftRegAuto_frmRegistration).UnLock, AddressOf wSplashRegistration_UnLock
                    RemoveHandler CType(_Ref_frmRegistrationEx, ISoftRegAuto_frmRegistration).Start, AddressOf Button1_Click
                    RemoveHandler _Ref_frmRegistrationEx.OnRegistrationCancelled, AddressOf RegistrationCancelled
                End If
            Catch Ex As Exception
                ' Failures while detaching are only reported when a debugger is attached.
                If Debugger.IsAttached Then
                    MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, Ex.Message, Environment.NewLine), String.Format("{0}", Ex.GetType()), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
        End If
    End Sub

    Public Sub close_Form()
        ' Pumps the message loop until a click, cancel or close sets _warten, so the caller blocks
        ' here while the window stays responsive.
        Do While _warten = 0
            Application.DoEvents()
        Loop
        Timer1.Enabled = False
        Close()
    End Sub

    Private Sub frmSplash_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Draws a rectangle 2 pixels thick.
        Using wPen As New Pen(Color.Black, 2)
            ' The 2-pixel pen is centred on the outline, so starting at (1,1) with Width - 2 and
            ' Height - 2 keeps the whole border inside the window.
            e.Graphics.DrawRectangle(wPen, 1, 1, Me.Width - 2, Me.Height - 2)
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Marks a real start, releases the wait in close_Form and applies the chosen language with
        ' True, unlike the preview in ImageCombo1_SelectedIndexChanged, which passes False.
        _IsCanceled = False
        _warten = 1
        Language.Obj.SetLanguage(CType(DirectCast(ImageCombo1.SelectedItem, ImageComboItem).Tag, SellaVia.Language.eLanguage), True)
    End Sub


    Private Sub ImageCombo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageCombo1.SelectedIndexChanged
        Dim wLanguage As SellaVia.Language.eLanguage = CType(DirectCast(ImageCombo1.SelectedItem, ImageComboItem).Tag, SellaVia.Language.eLanguage)
        ' Applies the language with False so the captions and picture can be previewed before
        ' Start.
        SellaVia.Language.Obj.SetLanguage(wLanguage, False)

        SetLanguage()

        ' The previous picture is disposed after the swap to release its bitmap; the identity
        ' check keeps the new one from being disposed.
        Dim wOldImage As Image = Me.BackgroundImage
        Select Case wLanguage
            Case SellaVia.Language.eLanguage.Deutsch
                ' Picture resources are named from the product name plus a per-language suffix.
                Me.BackgroundImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("{0}{1}", Application.ProductName, ".HCC-D.jpg")))

            Case SellaVia.Language.eLanguage.English
                Me.BackgroundImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("{0}{1}", Application.ProductName, ".HCC-Engl.jpg")))

            Case SellaVia.Language.eLanguage.Czech
                Me.BackgroundImage = New Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("{0}{1}", Application.ProductName, ".HCC-CZ.jpg")))

            Case SellaVia.Language.eLanguage.Italiano
                Me.BackgroundImage = New Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("{0}{1}", Application.ProductName, ".HCC-I.jpg")))

            Case SellaVia.Language.eLanguage.Polish
                Me.BackgroundImage = New Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("{0}{1}", Application.ProductName, ".HCC-PL.jpg")))

            ' Any other language falls back to the English picture.
            Case Else
                Me.BackgroundImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(String.Format("{0}{1}", Application.ProductName, ".HCC-Engl.jpg")))
        End Select
        If wOldImage IsNot Nothing AndAlso wOldImage IsNot Me.BackgroundImage Then
            wOldImage.Dispose()
        End If

    End Sub

    Private Sub Logo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Logo.Click
        Dim wFrmAbout As New frmAbout
        wFrmAbout.ShowDialog()
    End Sub

    Private Sub HCCLinkLabel_Web_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HCCLinkLabel_Web.LinkClicked
        ' The link label's own text is passed to Process.Start.
        System.Diagnostics.Process.Start(CType(sender, LinkLabel).Text)
    End Sub

    Private Sub frmSplash_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing without Start still applies the selected language, the same way Start does.
        If _warten <> 1 Then
            _warten = 1
            Language.Obj.SetLanguage(CType(DirectCast(ImageCombo1.SelectedItem, ImageComboItem).Tag, SellaVia.Language.eLanguage), True)
        End If
        If _IsCanceled Then
            ' After Application.Exit, Environment.Exit(0) ends the process with exit code 0.
            Application.Exit()
            System.Environment.Exit(0)
        End If
    End Sub

    Private Sub PictureBoxDALNONO_MELTETIX_Logo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxDALNONO_MELTETIX_Logo.Click
        System.Diagnostics.Process.Start("www.dalnono.com")
    End Sub

End Class
