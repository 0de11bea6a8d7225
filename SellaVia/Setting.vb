Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' The settings store of a program: one XML file per program in the current user's application
''' data folder, named after the main assembly with the extension ".xml". Entries are kept by
''' section and key, optionally with a sub-key; (section, key) and (section, key, subKey) are
''' different entries. A missing or unreadable file loads as an empty store, and neither Load nor
''' Save throws.
''' </summary>
Public NotInheritable Class Setting

    ''' <summary>
    ''' Path of the loaded file; Save("") writes here.
    ''' </summary>
    Public Shared m_FileName As String

    Private Shared _Doc As XmlDocument

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Loads the settings of a program. "" is the main program (entry assembly, or "HCC" when
    ''' there is none); any other name loads that program's file.
    ''' </summary>
    Public Shared Sub Load(ByVal programName As String)
        If String.IsNullOrEmpty(programName) Then
            Dim asm As Assembly = Assembly.GetEntryAssembly()
            programName = If(asm Is Nothing, "HCC", asm.GetName().Name)
        End If
        m_FileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), programName & ".xml")
        _Doc = New XmlDocument
        Try
            If File.Exists(m_FileName) Then _Doc.Load(m_FileName)
        Catch ex As Exception
            _Doc = New XmlDocument
        End Try
        If _Doc.DocumentElement Is Nothing Then _Doc.AppendChild(_Doc.CreateElement("Settings"))
    End Sub

    Public Shared Function GetValue(ByVal section As String, ByVal key As String, ByVal [default] As Object) As Object
        Return GetValue(section, key, Nothing, [default])
    End Function

    Public Shared Function GetValue(ByVal section As String, ByVal key As String, ByVal subKey As String, ByVal [default] As Object) As Object
        Dim node As XmlElement = FindKey(section, key, subKey, False)
        If node Is Nothing Then Return [default]
        Return node.InnerText
    End Function

    Public Shared Sub SetValue(ByVal section As String, ByVal key As String, ByVal value As String)
        SetValue(section, key, Nothing, value)
    End Sub

    Public Shared Sub SetValue(ByVal section As String, ByVal key As String, ByVal subKey As String, ByVal value As String)
        FindKey(section, key, subKey, True).InnerText = value
    End Sub

    ''' <summary>
    ''' Removes the entry (section, key) without sub-key; entries with a sub-key stay.
    ''' </summary>
    Public Shared Sub Delete(ByVal section As String, ByVal key As String)
        Dim node As XmlElement = FindKey(section, key, Nothing, False)
        If node IsNot Nothing Then node.ParentNode.RemoveChild(node)
    End Sub

    Public Shared Sub Save()
        Save("")
    End Sub

    ''' <summary>
    ''' Writes the store to fileName, or to m_FileName for "". A bare name goes into the
    ''' application data folder.
    ''' </summary>
    Public Shared Sub Save(ByVal fileName As String)
        If _Doc Is Nothing Then Load("")
        If String.IsNullOrEmpty(fileName) Then fileName = m_FileName
        Try
            If Not Path.IsPathRooted(fileName) Then fileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), fileName)
            Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            _Doc.Save(fileName)
        Catch ex As Exception
            Debug.WriteLine("Setting.Save: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' &lt;Settings&gt;&lt;Section name=".."&gt;&lt;Key name=".." [subKey=".."]&gt;value&lt;/Key&gt;
    ''' </summary>
    Private Shared Function FindKey(ByVal section As String, ByVal key As String, ByVal subKey As String, ByVal create As Boolean) As XmlElement
        If _Doc Is Nothing Then Load("")
        Dim sec As XmlElement = Nothing
        For Each n As XmlElement In _Doc.DocumentElement.GetElementsByTagName("Section")
            If n.GetAttribute("name") = section Then sec = n : Exit For
        Next
        If sec Is Nothing Then
            If Not create Then Return Nothing
            sec = _Doc.CreateElement("Section")
            sec.SetAttribute("name", section)
            _Doc.DocumentElement.AppendChild(sec)
        End If
        For Each n As XmlElement In sec.GetElementsByTagName("Key")
            If n.GetAttribute("name") = key AndAlso n.HasAttribute("subKey") = (subKey IsNot Nothing) AndAlso n.GetAttribute("subKey") = If(subKey, "") Then Return n
        Next
        If Not create Then Return Nothing
        Dim k As XmlElement = _Doc.CreateElement("Key")
        k.SetAttribute("name", key)
        If subKey IsNot Nothing Then k.SetAttribute("subKey", subKey)
        sec.AppendChild(k)
        Return k
    End Function

End Class
