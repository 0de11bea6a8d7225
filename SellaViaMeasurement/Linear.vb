' Defines length units relative to the metre, where each factor is how many of that unit make one
' metre. It also adds parsing of feet-and-inch notation and formatting per unit. Parse handles
' text containing apostrophes itself, adding up each feet or inch part in centimetres, and passes
' all other text to the inherited parser. TryParse wraps Parse, and ToString picks a number format
' from the unit's Name.
Imports System.Text.RegularExpressions

<Serializable()> _
Public Class Linear
    Inherits MeasurementBase(Of Linear, MeasurementUnit(Of Linear))

#Region " PUBLIC SECTION "

    Public Shared ReadOnly m As New MeasurementUnit(Of Linear)("m", "Meter", 1)
    Public Shared ReadOnly cm As New MeasurementUnit(Of Linear)("cm", "Zentimeter", 100)
    Public Shared ReadOnly mm As New MeasurementUnit(Of Linear)("mm", "Millimeter", 1000)
    Public Shared ReadOnly km As New MeasurementUnit(Of Linear)("km", "Kilometer", 0.001)
    Public Shared ReadOnly µm As New MeasurementUnit(Of Linear)("µm", "Mikrometer", 1000000)
    Public Shared ReadOnly Inch As New MeasurementUnit(Of Linear)("in.", "Zoll", 39.37007874015748)
    Public Shared ReadOnly Feet As New MeasurementUnit(Of Linear)("ft", "Fuß", 3.2808398950131235)
    Public Shared ReadOnly Yard As New MeasurementUnit(Of Linear)("yard", "Yard", 1.0936132983377078)
    Public Shared ReadOnly Mile As New MeasurementUnit(Of Linear)("mi", "Landmeile", 0.000621371192237334)
    Public Shared ReadOnly NauticalMile As New MeasurementUnit(Of Linear)("nm", "Nautische Meile", 0.000539956803455724)
    Public Shared ReadOnly Point As New MeasurementUnit(Of Linear)("pt", "Punkt", 2834.645669291339)

#End Region 'PUBLIC SECTION

#Region " Functions "

    ''' <summary>
    ''' A single apostrophe marks feet and a doubled one marks inches. Each part may be a whole or
    ''' decimal number, a fraction, or a whole number followed by a fraction. For example, "3' 4''"
    ''' gives 3 × 30.48 + 4 × 2.54 = 101.6 cm. Because of Shadows, this runs only when called
    ''' through the Linear type.
    ''' </summary>
    Public Shared Shadows Function Parse(ByVal text As String) As Linear
        If (text.Contains("'")) Then
            Try
                ' unparsedText tracks what has not been consumed yet.
                Dim unparsedText As String = text
                ' The alternatives, in order, are decimal feet, fractional feet, decimal inches
                ' and fractional inches. The (?!') lookahead stops a feet alternative from taking
                ' the first mark of an inch pair.
                Dim measureRegex As New System.Text.RegularExpressions.Regex("(\d+[,|\.]?\d*'(?!'))|(\d*\s*\(*\d+\/\d+\)*'(?!'))|(\d+[,|\.]?\d*'')|(\d*\s*\(*\d+\/\d+\)*'')")
                Dim totalCm = 0.0
                For Each partMatch As Match In measureRegex.Matches(text)
                    Dim partText As String = partMatch.Value
                    Dim factor As Double = 2.54
                    ' Uses 2.54 cm per inch, or 30.48 cm per foot when the part has no doubled
                    ' mark.
                    If (Not partText.Contains("''")) Then factor = 12 * 2.54
                    ' Fractions
                    Dim fracpattern As String = "\(*\d+\/\d+\)*"
                    Dim partValue As Double = 0.0
                    Dim match1 As Match = Regex.Match(partText, fracpattern)
                    ' The fraction is read first and cut out of partText, so the decimal pattern
                    ' below finds only the whole-number part. For example, "5 1/2''" yields 0.5
                    ' and then 5, giving 5.5 in = 13.97 cm.
                    If (match1.Success) Then
                        unparsedText = unparsedText.ReplaceFirst(match1.Value, "")
                        partText = partText.ReplaceFirst(match1.Value, "")
                        Dim part1 As String = match1.Value.Replace("(", "").Replace(")", "").Trim()
                        Dim values = part1.Split("/"c)
                        If values.Length = 2 Then partValue = CDbl(values(0)) / CDbl(values(1))
                    End If
                    ' Decimals
                    Dim decpattern As String = "\d+[,|\.]?\d*"
                    Dim match2 As Match = Regex.Match(partText, decpattern)
                    If (match2.Success) Then
                        ' Consumed text is removed from unparsedText so that only unparsed characters
                        ' remain.
                        unparsedText = unparsedText.ReplaceFirst(match2.Value, "")
                        partValue += CDbl(match2.Value)
                    End If
                    ' Build together
                    partValue *= factor : totalCm += partValue
                Next
                ' Anything left after removing marks and spaces was not consumed by any pattern,
                ' such as letters. Any leftover makes the parse fail rather than being ignored.
                unparsedText = unparsedText.Replace("'", "").Replace(" ", "")
                If unparsedText.Length = 0 Then
                    Dim result As New Linear()
                    result(cm) = totalCm

                    Return result
                Else
                    Throw New ApplicationException(String.Format("The expression <{0}> could not be fully evaluated.", text.Trim()))
                End If
            Catch ex As Exception
                ' Every failure is rewrapped here, including the exception thrown just above, so
                ' callers see this message with the first error as InnerException.
                Throw New ApplicationException(String.Format("Conversion of the strings <{0}> is not possible.", text.Trim()), ex)
            End Try
        Else
            Return MeasurementBase(Of Linear, MeasurementUnit(Of Linear)).Parse(text)
        End If
    End Function

    ''' <summary>
    ''' Returns False and sets result to Nothing for any exception from Parse, including input
    ''' rejected by the inherited parser.
    ''' </summary>
    Public Shared Shadows Function TryParse(ByVal text As String, ByRef result As Linear) As Boolean
        Try
            result = Parse(text)
            Return True
        Catch ex As Exception
            result = Nothing : Return False
        End Try
    End Function

    ''' <summary>
    ''' Formats are keyed on the unit's Name string, so any other name falls to the default Case
    ''' Else. Millimetres show no decimals, centimetres up to one, metres up to two and inches
    ''' exactly three; e.g. 0.0254 m shown in inches gives "1.000 in.".
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of Linear), ByVal showUnitSymbol As Boolean) As String
        Select Case unit.Name
            Case "Millimeter"
                If showUnitSymbol Then
                    Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Else
                    Return String.Format("{0:f0}", Me(unit))
                End If
            Case "Zentimeter"
                If showUnitSymbol Then
                    Return String.Format("{0:0.#} {1}", Me(unit), unit.Symbol)
                Else
                    Return String.Format("{0:0.#}", Me(unit))
                End If
            Case "Meter"
                If showUnitSymbol Then
                    Return String.Format("{0:0.##} {1}", Me(unit), unit.Symbol)
                Else
                    Return String.Format("{0:0.##}", Me(unit))
                End If
            Case Inch.Name
                If showUnitSymbol Then
                    Return String.Format("{0:0.000} {1}", Me(unit), unit.Symbol)
                Else
                    Return String.Format("{0:0.000}", Me(unit))
                End If
            Case Else
                If showUnitSymbol Then
                    Return String.Format("{0} {1}", Me(unit), unit.Symbol)
                Else
                    Return String.Format("{0}", Me(unit))
                End If
        End Select
    End Function

#End Region 'Functions

End Class
