' Lets code raise a toolbar button's click event as though the user had clicked it.
Imports System.Windows.Forms

Public Class MyToolBar
    Inherits ToolBar

    Public Sub PerformClick(ByVal button As ToolBarButton)
        OnButtonClick(New ToolBarButtonClickEventArgs(button))
    End Sub
End Class
