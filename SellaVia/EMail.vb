' Opens the default mail client through a mailto URI passed to Process.Start, built from an
' address plus an optional subject and body. The shorter overloads forward empty strings to the
' full one. A Win32Exception from the launch shows a localized three-paragraph message naming the
' product, and any other exception shows its own message.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Windows.Forms

Public Class EMail

	Private Shared Sub Msg_NoEmailClient()
		Dim nl As String = Environment.NewLine
		Dim p1 As String = My.Resources.Msg_NoEmailClient_1
		Dim p2 As String = My.Resources.Msg_NoEmailClient_2
		Dim p3 As String = My.Resources.Msg_NoEmailClient_3
		Dim caption As String = String.Format(My.Resources.Msg_NoEmailClient_0, Application.ProductName)

		Try
			MessageBox.Show(String.Format("{1}{0}{2}{0}{3}", nl, p1, p2, p3), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Catch ex As Exception
			If Debugger.IsAttached Then Debug.WriteLine("Msg_NoEmailClient()" & nl & ex.Message)
		End Try
	End Sub

	Public Shared Sub Start(emailAddress As String)
		Start(emailAddress, String.Empty, String.Empty)
	End Sub

	Public Shared Sub Start(emailAddress As String, subject As String)
		Start(emailAddress, subject, String.Empty)
	End Sub

	Public Shared Sub Start(emailAddress As String, subject As String, body As String)
		Try
			' Nothing becomes empty, then subject and body are escaped so that, for example, "A&B"
			' becomes "A%26B" and cannot split the query. The address is inserted unescaped.
			Process.Start(String.Format("mailto:{0}?subject={1}&Body={2}", emailAddress, Uri.EscapeDataString(If(subject, String.Empty)), Uri.EscapeDataString(If(body, String.Empty))))
		Catch e As Win32Exception
			Msg_NoEmailClient()
		Catch ex As Exception
			MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

End Class
