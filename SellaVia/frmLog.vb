Imports System.IO

''' <summary>
''' Shows a text file (the program's log) read-only.
''' </summary>
Public Class frmLog

    Public Sub Display(ByVal path As String)
        Me.Text = IO.Path.GetFileName(path)
        Try
            txtLog.Text = File.ReadAllText(path)
        Catch ex As Exception
            txtLog.Text = ex.Message
        End Try
        txtLog.Select(0, 0)
        Me.ShowDialog()
    End Sub

End Class
