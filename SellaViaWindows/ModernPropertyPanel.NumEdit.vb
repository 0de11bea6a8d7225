' A TextBox that filters keystrokes, then checks and normalises its text according to a chosen
' value kind, and reports the outcome to its owner. Keys are filtered per kind, and Up, Down and
' Enter move the focus. On Validating, the text is evaluated as a formula, rounded or reformatted,
' parsed (with the measurement unit for Varia) and checked against Min and Max. Entering or
' clicking records the text as the baseline that Escape restores and that decides whether
' AfterChanged is raised. Changing Unit rescales Min and Max from the previous unit to the new
' one.
Imports System.ComponentModel
Public Class NumEdit
    Inherits TextBox

    ''' <summary>
    ''' Shared by every instance, it is set on any key press that reaches the KeyPress handler, and
    ''' nothing in this class clears it.
    ''' </summary>
    Public Shared Changed As Boolean
    Private _PreText As String
    ''' <summary>
    ''' Only the first character of the culture's separator is kept, and it is read once when the
    ''' control is created.
    ''' </summary>
    Private _NumberDecimalSeparator As Char = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

    ''' <summary>
    ''' The kind selects the keystroke filter, how Validating converts and checks the text, and how
    ''' Value converts it; Text and GermanText skip all checks, and Varia accepts any key and is
    ''' parsed with Unit.
    ''' </summary>
    Public Enum RangeValue
        Num_Real
        Num_Integer
        Num_RealPlus
        Num_IntegerPlus
        Text
        Varia
        ' Used by the forms: integers, reals (Decimal, Both signs, Positive, Between Min and Max,
        ' Scale1 geometry values) and free text, each checked like its Num_/Text counterpart.
        [Integer]
        [Decimal]
        Positive
        Both
        Between
        Scale1
        GermanText
    End Enum

    Public Event AfterChanged(sender As Object, e As EventArgs)
    Public Event Cancel(sender As Object, e As EventArgs)

    Private _RangeOfValue As RangeValue
    <Category("Wertebereich"), Description("zulässiger Zahlenbereich")>
    Public Property RangeOfValue As RangeValue
        Get
            Return _RangeOfValue
        End Get
        Set(value As RangeValue)
            _RangeOfValue = value
        End Set
    End Property

    ''' <summary>
    ''' Min and Max bound the parsed value in Validating, in the current Unit when one is set, and
    ''' an empty field is filled with Min when Min is above zero.
    ''' </summary>
    Private _Min As Double = 0
    <Category("Wertebereich"), Description("untere Grenze für den Wertebereich")>
    Public Property Min As Double
        Get
            Return _Min
        End Get
        Set(value As Double)
            _Min = value
        End Set
    End Property

    Private _Max As Double = 100
    <Category("Wertebereich"), Description("obere Grenze für den Wertebereich")>
    Public Property Max As Double
        Get
            Return _Max
        End Get
        Set(value As Double)
            _Max = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the text normalised for the kind; e.g. with a dot separator, "2.5" in an integer
    ''' kind gives "2" because CInt rounds halves to even. Empty or unconvertible text yields "" for
    ''' the text kinds and "0" for all others.
    ''' </summary>
    <Category("Wertebereich"), Description("aktueller Wert")>
    Public Overloads Property Value As String
        Get
            Try
                If Me.Text <> "" Then
                    Select Case _RangeOfValue
                        Case RangeValue.Num_Integer, RangeValue.Num_IntegerPlus, RangeValue.Integer
                            Return (CInt(Me.Text)).ToString
                        Case RangeValue.Num_Real, RangeValue.Num_RealPlus, RangeValue.Decimal, RangeValue.Positive, RangeValue.Both, RangeValue.Between, RangeValue.Scale1
                            Return (CDbl(Me.Text)).ToString
                        Case RangeValue.Varia
                            ' Varia returns the number in the unit's terms when the text parses
                            ' with Unit, and the raw text otherwise.
                            If _unit IsNot Nothing Then
                                Dim v As Double
                                If Measurement.MeasurementConverter.TryParse(Me.Text, _unit, v) Then
                                    Return v.ToString
                                Else
                                    Return Me.Text
                                End If
                            Else
                                Return Me.Text
                            End If
                        Case Else
                            Return Me.Text
                    End Select
                Else
                    If _RangeOfValue = RangeValue.Text OrElse _RangeOfValue = RangeValue.GermanText Then
                        Return ""
                    Else
                        Return "0"
                    End If
                End If
            Catch
                If _RangeOfValue = RangeValue.Text OrElse _RangeOfValue = RangeValue.GermanText Then
                    Return ""
                Else
                    Return "0"
                End If
            End Try
        End Get
        Set(value As String)
            Me.Text = value

        End Set
    End Property

    Private _Error As Integer
    ''' <summary>
    ''' True while no validation error is recorded; Enter, Click and each visible validation reset
    ''' the code, and 110, 120 and 130 are set for below Min, above Max and a formula that does not
    ''' evaluate.
    ''' </summary>
    Public ReadOnly Property NotError As Boolean
        Get
            Return _Error = 0
        End Get
    End Property
    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)

        ' Swallowing Enter and Escape here means the KeyPress event never fires for them, so the
        ' handler below neither sees them nor sets Changed; KeyDown still handles both.
        Select Case Convert.ToInt32(e.KeyChar)
            Case 13, 27 ' Disable beep on enter (13) and escape (27)
                e.Handled = True
            Case Else
                MyBase.OnKeyPress(e)
        End Select

    End Sub
    Private _unit As Measurement.MeasurementUnit = Nothing
    Private _oldUnit As Measurement.MeasurementUnit = Nothing
    Public Property Unit As Measurement.MeasurementUnit
        Get
            Return _unit
        End Get
        Set(value As Measurement.MeasurementUnit)
            ' Reassigning an equal unit does nothing, so Min and Max are not converted twice.
            If _unit Is Nothing OrElse _unit.Equals(value) = False Then
                _unit = value
                SetMinMax()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Converts Min and Max from the previously set unit to the new one; on the first assignment
    ''' there is no previous unit, so the unit is only recorded.
    ''' </summary>
    Private Sub SetMinMax()
        If _oldUnit IsNot Nothing And _unit IsNot Nothing Then
            'unterschiedliche Einheiten
            Dim t As Type = _unit.GetType.GetGenericArguments()(0)
            Dim obj As Object = Activator.CreateInstance(t)

            Dim c As System.Reflection.MethodInfo = obj.GetType().GetMethod("Convert", Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.FlattenHierarchy Or Reflection.BindingFlags.InvokeMethod)

            Dim conversionArgs(2) As Object
            conversionArgs(0) = _Min
            conversionArgs(1) = _oldUnit
            conversionArgs(2) = _unit
            _Min = c.Invoke(obj, conversionArgs)
            conversionArgs(0) = _Max
            _Max = c.Invoke(obj, conversionArgs)
        End If
        ' Remembering the unit here is what lets the next change convert from it.
        _oldUnit = _unit
    End Sub
    Private Sub NumEdit_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ' Selecting everything on entry lets the first keystroke replace the old value.
        Me.Select(0, Me.Text.Length)
        _Error = 0
        ' Baseline for Escape and for deciding whether AfterChanged fires.
        _PreText = Me.Text
    End Sub
    Private Sub NumEdit_Click(sender As Object, e As EventArgs) Handles Me.Click
        _Error = 0
        _PreText = Me.Text
    End Sub
    Private Sub NumEdit_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        ' Hidden controls are not validated, so their text and error code stay as they are.
        If Me.Visible = False Then Exit Sub
        ' Each validation judges the text anew, so an error from an earlier attempt does not keep
        ' the focus once the text is valid.
        _Error = 0
        Try
            ' Free-text kinds are accepted unchanged.
            If _RangeOfValue = RangeValue.Text OrElse _RangeOfValue = RangeValue.GermanText Then Exit Sub

            ' An empty numeric field becomes 0, or Min when Min is positive (e.g. Min 5 gives
            ' "5"), so the range check below passes.
            If Me.Text = "" Then
                If _Min <= 0 Then Me.Text = "0"
                If _Min > 0 Then Me.Text = _Min.ToString
            End If

            ' Text that already parses as one of the measurement types is left to the unit parser
            ' below instead of the formula parser.
            If _RangeOfValue = RangeValue.Varia AndAlso Me.IsMeasurementUnit Then
                'do nothing
            Else
                ' The formula parser is one shared object, so Formular must be set before Result,
                ' IsError and IsOneValue are read.
                ADFormularParser.Obj.Formular = Me.Text
                Dim V As Double = ADFormularParser.Obj.Result

                If ADFormularParser.Obj.IsError Then ' interpretation of value as formula
                    e.Cancel = True
                    _Error = 130
                    Exit Sub
                End If

                ' Only a real expression rewrites the text; e.g. with a dot separator, "2*1.25"
                ' gives 2.5, shown as "2" in integer kinds because Math.Round rounds halves to
                ' even, and as "2.5" otherwise.
                If ADFormularParser.Obj.IsOneValue = False Then
                    Select Case _RangeOfValue
                        Case RangeValue.Num_Integer, RangeValue.Num_IntegerPlus, RangeValue.Integer
                            Me.Text = Math.Round(V).ToString("0")
                        Case RangeValue.Num_Real, RangeValue.Num_RealPlus, RangeValue.Varia, RangeValue.Decimal, RangeValue.Positive, RangeValue.Both, RangeValue.Between, RangeValue.Scale1
                            Me.Text = V.ToString
                    End Select
                End If
            End If


            Dim d As Double
            ' Varia without a unit stops here, with no range check and no AfterChanged.
            If _RangeOfValue = RangeValue.Varia Then
                If _unit Is Nothing Then Exit Sub
                d = SellaVia.Measurement.MeasurementConverter.Parse(Me.Text, _unit)
            Else
                d = CType(Me.Text, Double)
            End If
            ' Both bounds are checked separately, and any nonzero code cancels so the focus stays
            ' in the field.
            If d < _Min Then
                MsgBox(Me.Text + " < " + _Min.ToString + " !", MsgBoxStyle.Critical, "Eingabefehler")
                _Error = 110
            End If
            If d > _Max Then
                MsgBox(Me.Text + " > " + _Max.ToString + " !", MsgBoxStyle.Critical, "Eingabefehler")
                _Error = 120
            End If
            If _Error <> 0 Then
                e.Cancel = True
            Else
                ' Only text that differs from the text recorded on Enter or Click raises
                ' AfterChanged, so tabbing through unchanged fields raises nothing.
                If Not Me.Text = _PreText Then RaiseEvent AfterChanged(Me, System.EventArgs.Empty)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End Try
    End Sub
    Private Sub NumEdit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Changed = True
        If RangeOfValue = RangeValue.Text Or _
            RangeOfValue = RangeValue.GermanText Or _
            RangeOfValue = RangeValue.Varia Then
            ' Do nothing
        Else
            Select Case Asc(e.KeyChar)
                Case 8 ' Backspace
                ' A dot or comma that is not the culture's separator is suppressed, and the
                ' separator is appended at the end instead if the text has none yet; e.g. with
                ' separator ',' typing '.' into "12" gives "12,". Integer kinds reject both.
                Case 44, 46 ' , , .
                    If RangeOfValue = RangeValue.Num_Integer Or _
                        RangeOfValue = RangeValue.Num_IntegerPlus Or _
                        RangeOfValue = RangeValue.Integer Then
                        e.Handled = True
                    Else
                        If Not e.KeyChar = _NumberDecimalSeparator Then
                            e.Handled = True
                            If Not (Me.Text.IndexOf(_NumberDecimalSeparator) >= 0 And _
                                    Me.Text.IndexOf(_NumberDecimalSeparator) < Me.Text.Length) Then
                                Me.AppendText(_NumberDecimalSeparator)
                            End If
                        Else
                            ' ok
                        End If
                    End If
                Case 45 ' -
                ' Backspace, minus and digits pass, and other keys are not suppressed either,
                ' which leaves letters to Validating.
                Case 48 To 57 ' numeric keys
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Up and Down move to the previous or next control and Enter to the next, each leaving this
    ''' one and so running Validating; Escape restores the baseline text and raises Cancel.
    ''' </summary>
    Private Sub NumEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                SendKeys.Send("+{TAB}")
            Case Keys.Down
                SendKeys.Send("{TAB}")
            Case Keys.Enter
                SendKeys.Send("{TAB}")
            Case Keys.Escape
                Me.Text = _PreText
                RaiseEvent Cancel(Me, System.EventArgs.Empty)
        End Select
    End Sub
    ''' <summary>
    ''' Stops at the first of the seven measurement types whose TryParse accepts the text.
    ''' </summary>
    Private Function IsMeasurementUnit() As Boolean
        Dim f1 As SellaVia.Measurement.Linear = Nothing
        If SellaVia.Measurement.Linear.TryParse(Me.Text, f1) Then Return True

        Dim f2 As SellaVia.Measurement.Surface = Nothing
        If SellaVia.Measurement.Surface.TryParse(Me.Text, f2) Then Return True

        Dim f3 As SellaVia.Measurement.Lineload = Nothing
        If SellaVia.Measurement.Lineload.TryParse(Me.Text, f3) Then Return True

        Dim f4 As SellaVia.Measurement.Pointload = Nothing
        If SellaVia.Measurement.Pointload.TryParse(Me.Text, f4) Then Return True

        Dim f5 As SellaVia.Measurement.Distributedload = Nothing
        If SellaVia.Measurement.Distributedload.TryParse(Me.Text, f5) Then Return True

        Dim f6 As SellaVia.Measurement.LineMoment = Nothing
        If SellaVia.Measurement.LineMoment.TryParse(Me.Text, f6) Then Return True

        Dim f7 As SellaVia.Measurement.PointMoment = Nothing
        If SellaVia.Measurement.PointMoment.TryParse(Me.Text, f7) Then Return True

        Return False
    End Function
End Class
