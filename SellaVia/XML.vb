Imports System.Text

''' <summary>
''' Helpers for the project files, which are written as text.
''' </summary>
Public Class XML

    ''' <summary>
    ''' The element &lt;name value='…'/&gt;; the value is escaped, so it may hold ' " &amp; &lt; &gt;.
    ''' </summary>
    Public Shared Function ValueString(ByVal name As String, ByVal value As String) As String
        Return String.Format("<{0} value='{1}'/>", name, RemoveNotAllowXMLChars(value))
    End Function

    ''' <summary>
    ''' Makes text safe inside a quoted attribute value: the five markup characters become
    ''' entities and characters XML does not allow are dropped.
    ''' </summary>
    Public Shared Function RemoveNotAllowXMLChars(ByVal text As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In If(text, "")
            Select Case c
                Case "&"c : sb.Append("&amp;")
                Case "<"c : sb.Append("&lt;")
                Case ">"c : sb.Append("&gt;")
                Case """"c : sb.Append("&quot;")
                Case "'"c : sb.Append("&apos;")
                Case Else
                    If Global.System.Xml.XmlConvert.IsXmlChar(c) OrElse Char.IsSurrogate(c) Then sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

End Class
