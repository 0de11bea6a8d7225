Public Module StringExtensionMethods
    ''' <summary>
    ''' Replaces first occurence of a string in another string with a third string
    ''' </summary>
    ''' <param name="text">The text that is analysed</param>
    ''' <param name="search">The text that is searched within the text</param>
    ''' <param name="replace">The text that replaces the search text</param>
    ''' <returns>The string result</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ReplaceFirst(ByVal text As String, ByVal search As String, ByVal replace As String) As String
        ' Only the first occurrence is replaced. When search is not found, the text comes back
        ' unchanged.
        Dim pos As Integer = text.IndexOf(search)
        If pos < 0 Then
            Return text
        End If
        ' For example, ReplaceFirst("1 1/2", "1", "") gives " 1/2", because the later "1" is kept.
        Return text.Substring(0, pos) & replace & text.Substring(pos + search.Length)
    End Function
End Module
