''' <summary>
''' Writes report lines into a RichTextBox; fOutText understands the inline markup (see Markup).
''' </summary>
Public Class RTFText

    Public Const cCrLf As String = vbCrLf

    Private _RTFBox As RichTextBox

    Public Sub New()
    End Sub

    Public Property RTFBox As RichTextBox
        Get
            Return _RTFBox
        End Get
        Set(ByVal value As RichTextBox)
            _RTFBox = value
        End Set
    End Property

    Public Sub Clear()
        _RTFBox.Clear()
    End Sub

    ''' <summary>
    ''' Appends text as it is, then a line break when crLf is set.
    ''' </summary>
    Public Sub OutText(ByVal text As String, ByVal crLf As Boolean)
        Append(text, FontStyle.Regular, False)
        If crLf Then Append(vbLf, FontStyle.Regular, False)
    End Sub

    ''' <summary>
    ''' Appends text with its markup: bold, italic, underline, subscript, Greek letters; a tab
    ''' stop becomes a tab character.
    ''' </summary>
    Public Sub fOutText(ByVal text As String, ByVal crLf As Boolean)
        For Each r As Markup.Run In Markup.Parse(text)
            If Not Single.IsNaN(r.Tab) Then Append(vbTab, FontStyle.Regular, False)
            Append(r.Text, r.Style, r.Subscript)
        Next
        If crLf Then Append(vbLf, FontStyle.Regular, False)
    End Sub

    Private Sub Append(ByVal text As String, ByVal style As FontStyle, ByVal subscript As Boolean)
        If text.Length = 0 Then Return
        Dim f As Font = _RTFBox.Font
        With _RTFBox
            ' Inserted first and then formatted, which every RichTextBox keeps.
            Dim start As Integer = .TextLength
            .Select(start, 0)
            .SelectedText = text
            .Select(start, .TextLength - start)
            If subscript Then .SelectionCharOffset = -CInt(f.Height * 0.2)
            .SelectionFont = New Font(f.FontFamily, If(subscript, f.Size * 0.7F, f.Size), f.Style Or style, f.Unit)
            .Select(.TextLength, 0)
        End With
    End Sub

End Class
