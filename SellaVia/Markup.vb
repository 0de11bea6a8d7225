Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Reads the inline markup of the report texts into runs. A tag is "&lt;/NAME/content/&gt;"
''' (NAME case-insensitive: BOLD or B, ITA or I, UNL or U underline, BOT subscript, SYM Greek
''' letters written with the Latin letters of the Symbol font) or a tab stop "&lt;/tab[x]/&gt;"
''' (also "&lt;/TAB/x/&gt;"), x being the position measured from the start of the line.
''' Used by FString (drawn lines) and RTFText (rich text).
''' </summary>
Friend Class Markup

    Friend Class Run
        Public Text As String = ""
        Public Style As FontStyle = FontStyle.Regular
        Public Subscript As Boolean
        ''' <summary>
        ''' Tab stop before the text, or NaN for none.
        ''' </summary>
        Public Tab As Single = Single.NaN
    End Class

    Private Shared ReadOnly _Tag As New Regex("</\s*(?<name>\w+)\s*(?:\[(?<pos>[^\]]*)\]\s*/>|/(?<text>.*?)/>)", RegexOptions.Singleline)
    Private Const cLatin As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Private Const cGreek As String = "αβχδεφγηιϕκλμνοπθρστυϖωξψζΑΒΧΔΕΦΓΗΙϑΚΛΜΝΟΠΘΡΣΤΥςΩΞΨΖ"

    Friend Shared Function Parse(ByVal text As String) As List(Of Run)
        Dim runs As New List(Of Run)
        Dim last As Integer = 0
        For Each m As Match In _Tag.Matches(If(text, ""))
            If m.Index > last Then runs.Add(New Run With {.Text = text.Substring(last, m.Index - last)})
            last = m.Index + m.Length
            Dim r As New Run With {.Text = m.Groups("text").Value}
            Select Case m.Groups("name").Value.ToUpperInvariant()
                Case "BOLD", "B" : r.Style = FontStyle.Bold
                Case "ITA", "I" : r.Style = FontStyle.Italic
                Case "UNL", "U" : r.Style = FontStyle.Underline
                Case "BOT" : r.Subscript = True
                Case "SYM"
                    Dim chars() As Char = r.Text.ToCharArray()
                    For i As Integer = 0 To chars.Length - 1
                        If cLatin.IndexOf(chars(i)) >= 0 Then chars(i) = cGreek(cLatin.IndexOf(chars(i)))
                    Next
                    r.Text = New String(chars)
                Case "TAB"
                    Dim pos As String = If(m.Groups("pos").Success, m.Groups("pos").Value, r.Text)
                    r.Text = ""
                    Single.TryParse(pos, NumberStyles.Float, CultureInfo.InvariantCulture, r.Tab)
            End Select
            runs.Add(r)
        Next
        If last < If(text, "").Length Then runs.Add(New Run With {.Text = text.Substring(last)})
        Return runs
    End Function

End Class
