Namespace ExceptionHandling

    ''' <summary>
    ''' What frmExceptionInfo shows of an exception: its message, and for 'Erweitert' the program,
    ''' system and time followed by type, message and stack trace of the exception and each inner one.
    ''' </summary>
    Public Class ExceptionInfo
        Public ReadOnly Property Message As String
        Public ReadOnly Property Details As String

        Public Sub New(ByVal ex As Exception)
            Message = ex.Message
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine(String.Format("{0} {1}", Application.ProductName, Application.ProductVersion))
            sb.AppendLine(String.Format("{0:G}", Date.Now))
            sb.AppendLine(String.Format("{0}, CLR {1}", Environment.OSVersion, Environment.Version))
            Do While ex IsNot Nothing
                sb.AppendLine()
                sb.AppendLine(ex.GetType().FullName)
                sb.AppendLine(ex.Message)
                sb.AppendLine(ex.StackTrace)
                ex = ex.InnerException
            Loop
            Details = sb.ToString()
        End Sub
    End Class

End Namespace
