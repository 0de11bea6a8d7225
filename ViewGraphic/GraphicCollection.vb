' Keeps the shapes as a typed list of vp_ViewBase, with a clear that disposes each shape before
' emptying the list and a sort by a caller's comparer.
Option Explicit On
Option Strict On
<Serializable()> Public Class GraphicCollection
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As vp_ViewBase
        Get
            Return CType(List.Item(index), vp_ViewBase)
        End Get
    End Property

    Public Sub ClearList()
        Dim cnt As Integer
        For cnt = 0 To Me.Count - 1
            Me.Item(cnt).Dispose()
        Next
        Me.Clear()
    End Sub

    Public Overloads Sub Add(ByVal objViewBase As vp_ViewBase)
        List.Add(objViewBase)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        Try
            ' An index outside the list is ignored, because any exception from RemoveAt is
            ' swallowed.
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

    Public Sub Sort(ByVal comparer As IComparer)
        InnerList.Sort(comparer)
    End Sub
End Class
