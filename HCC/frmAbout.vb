' About dialog whose texts come from the shared Language object and are reapplied whenever that
' object raises Changed. On load it fills the release label from the entry assembly's version,
' shows the product name and loads a picture from an embedded resource. Link labels pass their own
' text to the shell, as is or prefixed with mailto:. Holding Control and Alt while double-clicking
' the picture opens frmPlusFree, and a separate button opens the log viewer.
Imports SellaVia

Public Class frmAbout
  Public Sub New()
    MyBase.New()

    ' Dieser Aufruf ist für den Windows-Formular-Designer erforderlich.
    InitializeComponent()
    SetLanguage()
  End Sub
#Region " Language "
  ''' <summary>
  ''' WithEvents lets _Language_Changed rerun SetLanguage on a language switch, so an open dialog
  ''' updates without being reopened.
  ''' </summary>
  Private WithEvents _Language As Language = Language.Obj
  Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
    SetLanguage()
  End Sub
  Private Sub SetLanguage()
    With _Language
      ' Loading by the form's Name selects this form's strings before the GetString lookups below;
      ' the web and mail label pairs share one key each.
      .Load(Name)
      Text = .GetString("Caption")
      lblDesigner.Text = .GetString("lblDesigner")
      lblCooperate.Text = .GetString("lblCooperate")
      lblWebLeft.Text = .GetString("lblWeb")
      lblWebRight.Text = .GetString("lblWeb")
      lblMailLeft.Text = .GetString("lblMail")
      lblMailRight.Text = .GetString("lblMail")
      BtnInfo.Text = .GetString("btnInfo")
    End With
  End Sub
#End Region

  Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetLanguage()
    Label17.Text = String.Format("Release {0} - 25.02.2019", Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString)

    lbl_Version.Text = [Global].ProductName()
    ' The resource name is built from Application.ProductName, so it must match the name the image
    ' was embedded under.
    PictureBox2.Image = New Bitmap(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".HCC-D.jpg"))
  End Sub

  Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
    Close()
  End Sub

  Private Sub LinkLabel_Web_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Web.LinkClicked, AsLinkLabel_Web.LinkClicked
    ' The label text goes to the shell's default handler; unlike the mail handler, a failure here
    ' is not caught.
    Diagnostics.Process.Start(CType(sender, LinkLabel).Text)
  End Sub

  Private Sub LinkLabel_Mail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Mail.LinkClicked, AsLinkLabel_Mail.LinkClicked
    Try
      Diagnostics.Process.Start(String.Format("mailto:{0}", CType(sender, LinkLabel).Text))
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}{2}", Environment.NewLine, ex.Message, Environment.NewLine), String.Format("{0}", ex.GetType), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub BtnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInfo.Click
    Using frmLinked As New frmLinkedAssemblies
      frmLinked.ShowDialog()
    End Using
  End Sub

  Private Sub PictureBox2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox2.DoubleClick
    ' The flag is only true while Control and Alt are held, and it is cleared here so one key
    ' press opens frmPlusFree at most once.
    If Key_ShiftAlt_Press Then
      Key_ShiftAlt_Press = False
      Dim frmPlusFree As New frmPlusFree
      If frmPlusFree.ShowDialog = System.Windows.Forms.DialogResult.OK Then
      End If
    End If
  End Sub

  Dim Key_ShiftAlt_Press As Boolean = False
  Private Sub frmAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    Key_ShiftAlt_Press = e.Control And e.Alt
  End Sub

  Private Sub frmAbout_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
    Key_ShiftAlt_Press = False
  End Sub

  Private Sub BtnLog_Click(sender As System.Object, e As System.EventArgs) Handles BtnLog.Click
    Dim frmLog As New SellaVia.frmLog
    ' The log file is StartupPath\Log\Log-HCC followed by the language object's file extension.
    frmLog.Display(Application.StartupPath & "\Log\Log-HCC" & Global.SellaVia.Language.Obj.FileExtension)
  End Sub
End Class
