''' <summary>
''' The forms' Help.ShowHelp calls land here: a class in the program's own namespace comes before
''' the imported System.Windows.Forms.Help. On .NET every call goes on to System.Windows.Forms.Help.
''' Mono's Help.ShowHelp does nothing for a HelpNavigator, so there a topic id (F1) starts the help
''' viewer named by MONO_HELP_VIEWER (default xchm) as "viewer -c id file", xchm's form for opening
''' a help file at a context id ([MAP] of Help\&lt;ext&gt;\HCC.hhp). Like the one window of Windows'
''' HTML Help, a topic still open is not opened a second time (in a wizard's load table both the
''' cell and the form answer F1).
''' </summary>
Public NotInheritable Class Help

    Private Shared _Viewer As Process

    Private Sub New()
    End Sub

    Public Shared Sub ShowHelp(ByVal parent As Control, ByVal url As String)
        System.Windows.Forms.Help.ShowHelp(parent, url)
    End Sub

    Public Shared Sub ShowHelp(ByVal parent As Control, ByVal url As String, ByVal command As HelpNavigator, ByVal parameter As Object)
        If Type.GetType("Mono.Runtime") Is Nothing OrElse command <> HelpNavigator.TopicId Then
            System.Windows.Forms.Help.ShowHelp(parent, url, command, parameter)
            Return
        End If
        Dim Viewer As String = If(Environment.GetEnvironmentVariable("MONO_HELP_VIEWER"), "xchm")
        Dim Arguments As String = String.Format("-c {0} ""{1}""", parameter, url)
        If _Viewer IsNot Nothing AndAlso Not _Viewer.HasExited AndAlso _Viewer.StartInfo.Arguments = Arguments Then Return
        Try
            _Viewer = Process.Start(New ProcessStartInfo(Viewer, Arguments) With {.UseShellExecute = False})
        Catch ex As System.ComponentModel.Win32Exception
            ' No such viewer: Mono's own call shows its message naming the viewer to install.
            System.Windows.Forms.Help.ShowHelp(parent, url)
        End Try
    End Sub

End Class
