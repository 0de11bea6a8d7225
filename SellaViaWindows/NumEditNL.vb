''' <summary>
''' A TextBox for a float, integer, text or varia value that blocks keystrokes that would make the
''' text unparsable for its kind, moves focus with Up, Down and Enter, and refuses to lose focus
''' while a numeric kind's text does not parse as a Double.
''' </summary>
Public Class NumEditNL
    Inherits Textbox
    Public Enum EditType
        [float]
        [int]
        [text]
        [varia]
    End Enum

    Private _ValueType As EditType = EditType.[float]
    Property ValueType() As EditType
        Get
            Return _ValueType
        End Get
        Set(value As EditType)
            _ValueType = value
        End Set
    End Property

    Private _NumberDecimalSeparator As Char = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    ''' <summary>
    ''' Reads the text as Decimal and falls back to 0; writing keeps up to five decimals, e.g.
    ''' 3.14159265 shows "3.14159" and 2.0 shows "2".
    ''' </summary>
    Property Value() As Double
        Get
            Dim ret As [Decimal] = 0
            Dim b As Boolean = [Decimal].TryParse(Text, ret)
            If b Then
                Return ret
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            Text = value.ToString("0.#####")
        End Set
    End Property

    Private Sub NumEditNL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Char.IsControl(e.KeyChar) Then
            Return
        ElseIf (e.KeyChar = " " AndAlso Not ValueType = EditType.text) And Not ValueType = EditType.varia Then
            e.Handled = True
            Return
        End If

        Select Case _ValueType
            Case EditType.[float]
                Select Case Asc(e.KeyChar)
                    Case 44, 46
                        ' Either '.' or ',' is turned into the culture's separator before the
                        ' check.
                        If Not e.KeyChar.Equals(_NumberDecimalSeparator) Then e.KeyChar = _NumberDecimalSeparator ' Or 46 with textinfo.numbergroupseparator (comma) & textInfo.NumberDecimalSeparator (Dot)
                End Select

                ' When all text is selected, or the field is empty, the key replaces the text, so
                ' only the key alone is tested, which lets a leading '-' or separator through;
                ' otherwise the key is tested as if appended at the end, e.g. "12" plus "a" is
                ' refused.
                If Me.SelectedText = Text Then
                    If e.KeyChar <> "-" And Not e.KeyChar = _NumberDecimalSeparator Then e.Handled = Not [Decimal].TryParse(e.KeyChar, New [Decimal])
                Else
                    e.Handled = Not [Decimal].TryParse(Text + e.KeyChar, New [Decimal])
                End If
            Case EditType.[int]
                If Me.SelectedText = Text Then
                    e.Handled = Not Integer.TryParse(e.KeyChar, New Integer)
                Else
                    e.Handled = Not Integer.TryParse(Text + e.KeyChar, New Integer)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Convert.ChangeType uses the current culture and throws when the text does not convert to T.
    ''' </summary>
    Public Function [GetValue](Of T)() As T
        Return CType(Convert.ChangeType(Text, GetType(T)), T)
    End Function

    Private Sub NumEditNL_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                SendKeys.Send("+{TAB}")
            Case Keys.Down
                SendKeys.Send("{TAB}")
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub NumEditNL_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        Try
            ' Both numeric kinds need only text that parses as a Double to let the focus leave.
            If _ValueType = EditType.[int] Or _ValueType = EditType.[float] Then
                Dim dbl As Double = 0
                If Not Double.TryParse(Me.Text, dbl) Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
