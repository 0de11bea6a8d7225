''' <summary>
''' Inspects key-down window messages before dispatch and raises KeyDown only for F5, never
''' consuming any message.
''' </summary>
Public Class MessageFilter
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100

    Public Event KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Then
            Select Case m.WParam.ToInt32()
                Case Keys.F5
                    RaiseEvent KeyDown(Me, New KeyEventArgs(Keys.F5))
            End Select
        End If
        ' Returning False lets every message, F5 included, still reach its target control after
        ' the event fires.
        Return False
    End Function
End Class
