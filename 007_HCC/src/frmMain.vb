''' <summary>
''' The main window. Only what Global.Main needs is here so far: the form Application.Run starts
''' and the message filter that is registered before it exists.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Shared WithEvents MainMessageFilter As New MessageFilter

    Public Sub New()
        MyBase.New()
    End Sub

End Class
