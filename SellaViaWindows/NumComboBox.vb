' A ComboBox for numeric entry. Keystrokes are filtered according to RangeOfValue, and on
' validation the text is evaluated as a formula by the shared ADFormularParser.Obj and checked
' against Min and Max. The text present on Enter or Click is kept in _PreText. When validation
' passes and the text differs from _PreText, AfterChanged is raised; Escape restores _PreText and
' raises Cancel. Up, Down and Enter move focus with SendKeys, so leaving the box triggers
' validation. The shared Changed flag marks any keypress in any instance.
Imports System.ComponentModel
Imports System.Globalization

Public Class NumComboBox
    Inherits System.Windows.Forms.ComboBox

    Delegate Sub AfterChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Delegate Sub CancelEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Event AfterChanged As AfterChangedEventHandler
    Event Cancel As CancelEventHandler
    ''' <summary>
    ''' Shared by all instances. It is set True on every keypress that reaches the KeyPress handler
    ''' and is not reset in this class.
    ''' </summary>
    Public Shared Changed As Boolean

    Private _RangeOfValue As NumEdit.RangeValue
    Private _Min As Double = 0
    Private _Max As Double = 100
    ''' <summary>
    ''' 0 means no error. Validated sets 110 when the value is below Min, 120 when above Max, and
    ''' 130 when the parser reports an error.
    ''' </summary>
    Private _Error As Integer
    ''' <summary>
    ''' Text snapshot taken on Enter and Click. It is used to detect a change and as the value
    ''' restored by Escape.
    ''' </summary>
    Private _PreText As String
    ''' <summary>
    ''' Taken once per instance from the current culture. For example, it is ',' under a comma
    ''' culture.
    ''' </summary>
    Private _NumberDecimalSeparator As Char = CChar(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)

    <Description("zulässiger Zahlenbereich"), Category("Wertebereich")> _
    Public Property RangeOfValue() As NumEdit.RangeValue
        Get
            Return Me._RangeOfValue
        End Get
        Set(ByVal value As NumEdit.RangeValue)
            Me._RangeOfValue = value
        End Set
    End Property

    <Description("untere Grenze für den Wertebereich"), Category("Wertebereich")> _
    Public Property Min() As Double
        Get
            Return Me._Min
        End Get
        Set(ByVal value As Double)
            Me._Min = value
        End Set
    End Property
    <Description("obere Grenze für den Wertebereich"), Category("Wertebereich")> _
    Public Property Max() As Double
        Get
            Return Me._Max
        End Get
        Set(ByVal value As Double)
            Me._Max = value
        End Set
    End Property

    <Description("aktueller Wert"), Category("Wertebereich")> _
    Public Property Value() As String
        Get
            ' Empty or unparseable text yields "0" for the numeric ranges and "" for Text. For
            ' example, "3,7" under a comma culture with Num_Integer goes through CInt and returns
            ' "4".
            Try
                If Me.Text <> "" Then
                    Select Case Me._RangeOfValue
                        Case NumEdit.RangeValue.Num_Integer, NumEdit.RangeValue.Num_IntegerPlus
                            Return CInt(Me.Text).ToString
                        Case NumEdit.RangeValue.Num_Real, NumEdit.RangeValue.Num_RealPlus
                            Return CDbl(Me.Text).ToString
                        Case Else
                            Return Me.Text
                    End Select
                Else
                    If Me._RangeOfValue = NumEdit.RangeValue.Text Then
                        Return ""
                    Else
                        Return "0"
                    End If
                End If
            Catch ex As Exception
                If Me._RangeOfValue = NumEdit.RangeValue.Text Then
                    Return ""
                Else
                    Return "0"
                End If
            End Try
        End Get
        Set(ByVal value As String)
            Me.Text = value
            ' Clears the selection so the assigned value is not left highlighted.
            Me.SelectionStart = 0
            Me.SelectionLength = 0
            Me.SelectedValue = Nothing
        End Set
    End Property

    Public ReadOnly Property NotError() As Boolean
        Get
            Return Me._Error = 0
        End Get
    End Property

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Select Case AscW(e.KeyChar)
            ' Enter and Escape are swallowed here and handled in KeyDown. Because
            ' MyBase.OnKeyPress is skipped, NumComboBox_KeyPress does not run for these two keys.
            Case Keys.Return, Keys.Escape
                e.Handled = True
            Case Else
                MyBase.OnKeyPress(e)
        End Select

    End Sub


    Private Sub NumComboBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Selects all the text on entry, clears any earlier error and snapshots the text for
        ' change detection.
        Me.Select(0, Me.Text.Length)
        Me._Error = 0
        Me._PreText = Me.Text

    End Sub
    Private Sub NumComboBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

        Me._Error = 0
        Me._PreText = Me.Text

    End Sub
    Private Sub NumComboBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated

        If Me.Visible = False Then Exit Sub
        Try

            ' Only the numeric ranges are validated. An empty box becomes "0" if Min <= 0,
            ' otherwise Min; for example, Min = 5 gives "5".
            If Me._RangeOfValue <> NumEdit.RangeValue.Text Then

                If Me.Text = "" Then

                    If Me._Min <= 0 Then Me.Text = "0"
                    If Me._Min > 0 Then Me.Text = Me._Min.ToString

                End If

            Else
                Exit Sub
            End If
            ' The text is evaluated as a formula. If evaluation fails, focus returns to the box
            ' with error 130 and no bounds check runs.
            ADFormularParser.Obj.Formular = Me.Text
            Dim dblResult As Double = ADFormularParser.Obj.Result

            If ADFormularParser.Obj.IsError Then
                Me.Focus()
                Me._Error = 130
                Exit Sub
            End If

            ' A computed expression replaces the text with its result. For example, "2+3.6" with
            ' Num_Integer becomes Round(5.6) = "6", while Num_Real shows 5.6.
            If Not ADFormularParser.Obj.IsOneValue Then
                Select Case Me._RangeOfValue
                    Case NumEdit.RangeValue.Num_Integer, NumEdit.RangeValue.Num_IntegerPlus
                        Me.Text = Math.Round(dblResult).ToString("0")
                    Case NumEdit.RangeValue.Num_Real, NumEdit.RangeValue.Num_RealPlus
                        Me.Text = dblResult.ToString
                End Select
            End If

            ' CDbl throws on non-numeric text; the Catch below then shows the message and
            ' refocuses the box.
            If CDbl(Me.Text) < Me._Min Then
                MsgBox(Me.Text & " < " & Me._Min.ToString & " !", vbCritical, "Eingabefehler")
                Me._Error = 110
            End If

            If CDbl(Me.Text) > Me._Max Then
                MsgBox(Me.Text & " > " & Me._Max.ToString & " !", vbCritical, "Eingabefehler")
                Me._Error = 120
            End If
            ' Focus is held on error. AfterChanged fires only for a valid value whose text differs
            ' from the snapshot.
            If Me._Error <> 0 Then
                Me.Focus()
            Else
                If Me.Text <> Me._PreText Then
                    RaiseEvent AfterChanged(Me, EventArgs.Empty)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Focus()
        End Try

    End Sub
    Private Sub NumComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Set before the range check, so keys typed in Text mode also count as a change.
        NumComboBox.Changed = True

        If Me.RangeOfValue = NumEdit.RangeValue.Text Then
            Exit Sub
        End If

        Select Case Asc(e.KeyChar)

            Case 8 'Backspace

            ' Comma (44) and period (46) are blocked in the integer ranges. In the real ranges,
            ' the key that is not the culture separator is suppressed and the separator is
            ' appended instead, unless one is present. Under ',' typing '.' on "3" gives "3,".
            ' Other characters are left unhandled and reach the box.
            Case 44, 46 'Komma, Punkt
                If RangeOfValue = NumEdit.RangeValue.Num_Integer Or RangeOfValue = NumEdit.RangeValue.Num_IntegerPlus Then
                    e.Handled = True

                Else
                    If e.KeyChar <> Me._NumberDecimalSeparator Then
                        ' Nur einmal ein Komma
                        e.Handled = True
                        If Me.Text.IndexOf(Me._NumberDecimalSeparator) >= 0 And Me.Text.IndexOf(Me._NumberDecimalSeparator) < Me.Text.Length Then
                            e.Handled = True
                        Else
                            Me.Text = Me.Text & CStr(Me._NumberDecimalSeparator)
                            Me.SelectionStart = Me.Text.Length

                        End If

                    Else


                    End If

                End If

            Case 45 'Minus
                Exit Sub

            Case 48 To 57 'Zahl
                Exit Sub
        End Select

    End Sub
    Private Sub NumComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Up
                ' Shift+Tab moves focus back and Tab moves it forward; leaving the box runs
                ' Validated.
                SendKeys.Send("+{TAB}")
            Case Keys.Down
                SendKeys.Send("{TAB}")

            Case Keys.Enter, Keys.Return
                SendKeys.Send("{TAB}")

            Case Keys.Escape
                ' Restores the snapshot taken on Enter or Click and lets listeners undo dependent
                ' changes.
                Me.Text = Me._PreText
                RaiseEvent Cancel(Me, EventArgs.Empty)

        End Select

    End Sub
    ''' <summary>
    ''' Both overrides have empty bodies, so calls that reach them do nothing here.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
    End Sub
    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
    End Sub

End Class
