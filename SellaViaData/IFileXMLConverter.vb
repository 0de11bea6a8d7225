''' <summary>
''' Loads a file by name, reports success as a Boolean, and exposes the resulting XML text.
''' </summary>
Public Interface IFileXMLConverter
    ReadOnly Property OuterXml() As String
    Function Load(
        ByVal fileName As String) As Boolean
End Interface
