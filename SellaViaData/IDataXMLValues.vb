Imports System.Xml
''' <summary>
''' Values leave as an XML string but arrive as an already parsed XmlNode.
''' </summary>
Public Interface IDataXMLValues
    'Summary:
    '   Retrieve the value of the interface in XML format
    Function GetXMLValues() As String
    'Summary:
    '   Sets value for the interface
    'Example:
    '   [FindField]Emp_Id[/FindField]
    '   [Where]E.Emp_Id = [FindValue]Emp_Id[/FindValue][/Where]
    Sub SetXMLValues(ByVal xmlNode As XmlNode)
End Interface
