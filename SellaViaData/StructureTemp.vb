' Defines a holder that raises TextChanged on demand and a typed StructureElement list. The
' holder's serialization members store nothing, so a copy has no subscribers. The list deep-copies
' itself by serializing to memory and reading the result back.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

<Serializable()> Public Class TextEvents
    Implements Runtime.Serialization.ISerializable


    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Lets outside code fire TextChanged with this instance as sender and empty arguments.
    ''' </summary>
    Public Sub RaiseEventTextChanged()
        RaiseEvent TextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Needed for ISerializable deserialization; it reads nothing, so no handlers are restored.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

    End Sub

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

    End Sub


End Class

<Serializable()> Public Class StructureCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As StructureElement
        Get
            Return CType(List(index), StructureElement)
        End Get
        Set(ByVal value As StructureElement)
            List(index) = value
        End Set
    End Property
    Public ReadOnly Property IndexOf(ByVal obj As Object) As Integer
        Get
            ' Returns -1 when the object is not in the list.
            Return List.IndexOf(obj)
        End Get
    End Property
    Public Overloads Sub Add(ByVal objViewBase As StructureElement)
        List.Add(objViewBase)
    End Sub
    Public Sub Insert(ByVal Index As Integer, ByVal Obj As StructureElement)
        List.Insert(Index, Obj)
    End Sub
    Public Overloads Sub Remove(ByVal value As Object)
        List.Remove(value)
        Try
        Catch
        End Try
    End Sub

    Public Function Clone() As StructureCollection
        Dim memStream As New MemoryStream()
        Dim binaryFormatter As New BinaryFormatter()
        ' Every element and everything it references must be serializable, or this throws.
        binaryFormatter.Serialize(memStream, Me)
        ' Rewind so that Deserialize reads from the start of the written data.
        memStream.Seek(0, SeekOrigin.Begin)
        Dim obj As StructureCollection = CType(binaryFormatter.Deserialize(memStream), StructureCollection)
        memStream.Close()
        Return obj
    End Function

End Class
