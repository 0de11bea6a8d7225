Namespace Forms
    ''' <summary>
    ''' Tab page before and after a change of the selected tab page; Cancel keeps the previous one.
    ''' </summary>
    Public Class TabPageChangeEventArgs
        Inherits EventArgs

        Public Sub New(ByVal previousTabPage As TabPage, ByVal newTabPage As TabPage)
            _PreviousTabPage = previousTabPage
            _NewTabPage = newTabPage
        End Sub

        Public ReadOnly Property PreviousTabPage As TabPage
        Public ReadOnly Property NewTabPage As TabPage
        Public Property Cancel As Boolean
    End Class
End Namespace
