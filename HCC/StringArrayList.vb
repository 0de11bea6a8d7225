''' <summary>
''' A typed list of string arrays, one for each parsed text row, as ClipboardTable.Parse fills it.
''' Remove ignores an index that is out of range instead of raising an error.
''' </summary>
<Serializable()> Public Class StringArrayList
  Inherits Collections.CollectionBase

  Default Public Property Item(ByVal index As Integer) As String()
    Get
      Return DirectCast(List.Item(index), String())
    End Get
    Set(ByVal Value As String())
      List.Item(index) = Value
    End Set
  End Property


  Public Sub Add(ByVal objStringArray As String())
    List.Add(objStringArray)
  End Sub

  Public Sub Insert(ByVal Index As Integer, ByVal Obj As String())
    List.Insert(Index, Obj)
  End Sub

  Public Sub Remove(ByVal Index As Integer)
    Try
      List.RemoveAt(Index)
    Catch
    End Try
  End Sub
End Class
