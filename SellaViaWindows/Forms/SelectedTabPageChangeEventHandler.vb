' Defines the handler signature that takes a sender and a TabPageChangeEventArgs.
Imports System.Windows.Forms

Namespace Forms
    Public Delegate Sub SelectedTabPageChangeEventHandler(ByVal sender As Object, ByVal e As TabPageChangeEventArgs)

End Namespace
