' Carries data for a view click event: Value holds a string payload, and Cancel starts false so a
' handler can set it for the code that raised the event to read.
Option Strict On

Public Class ViewClickEventArgs
    Inherits System.EventArgs
    Private _Cancel As Boolean
    Private _Value As String

    Public Sub New()
        _Cancel = False
    End Sub
    Public Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal Value As Boolean)
            _Cancel = Value
        End Set
    End Property


    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal Value As String)
            _Value = Value
        End Set
    End Property
End Class
