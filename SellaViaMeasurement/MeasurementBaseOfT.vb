''' <summary>
''' Measurement T with its units TUnit: reads and writes the SI value through a unit, parses
''' "number unit" texts and converts values between units.
''' </summary>
<Serializable()> _
Public MustInherit Class MeasurementBase(Of T As {MeasurementBase(Of T, TUnit), New}, TUnit As MeasurementUnit(Of T))
    Inherits MeasurementBase

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' Value of the object in the given unit.
    ''' </summary>
    Default Public Property Item(ByVal unit As TUnit) As Double
        Get
            Return unit.FromBaseunit(mValueSI)
        End Get
        Set(ByVal value As Double)
            mValueSI = unit.ToBaseunit(value)
        End Set
    End Property

    ''' <summary>
    ''' Value in the given unit, with or without the unit symbol.
    ''' </summary>
    Public Overridable Overloads Function ToString(ByVal unit As TUnit, ByVal showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Return String.Format("{0} {1}", Me(unit), unit.Symbol)
        Else
            Return String.Format("{0}", Me(unit))
        End If
    End Function

    ''' <summary>
    ''' All units of the measurement: the public shared unit fields of T.
    ''' </summary>
    Public Shared Function GetUnits() As TUnit()
        Dim units As New List(Of TUnit)
        For Each field As Reflection.FieldInfo In GetType(T).GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            If GetType(TUnit).IsAssignableFrom(field.FieldType) Then units.Add(CType(field.GetValue(Nothing), TUnit))
        Next
        Return units.ToArray()
    End Function

    ''' <summary>
    ''' Converts a value from one unit into another, e.g. 2.5 m into 250 cm.
    ''' </summary>
    Public Shared Function Convert(ByVal value As Double, ByVal fromUnit As TUnit, ByVal toUnit As TUnit) As Double
        Return toUnit.FromBaseunit(fromUnit.ToBaseunit(value))
    End Function

    ''' <summary>
    ''' Reads a number (current culture) followed by an optional unit symbol, e.g. "25 cm" or
    ''' "2,5m". A number without a symbol is taken as the SI value.
    ''' </summary>
    Public Shared Function Parse(ByVal text As String) As T
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(text.Trim(), "^([-+]?(?:\d+(?:[.,]\d*)?|[.,]\d+)(?:[eE][-+]?\d+)?)\s*(.*)$")
        Dim value As Double
        If Not m.Success OrElse Not Double.TryParse(m.Groups(1).Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, value) Then
            Throw New FormatException(String.Format("The text <{0}> is not a number.", text.Trim()))
        End If
        Dim result As New T()
        Dim symbol As String = m.Groups(2).Value.Trim()
        If symbol.Length = 0 Then
            result.ValueSI = value
            Return result
        End If
        Dim units As TUnit() = GetUnits()
        Dim unit As TUnit = Array.Find(units, Function(u) u.Symbol = symbol)
        If unit Is Nothing Then unit = Array.Find(units, Function(u) String.Equals(u.Symbol, symbol, StringComparison.OrdinalIgnoreCase))
        If unit Is Nothing Then
            Throw New FormatException(String.Format("<{0}> is no unit of {1}.", symbol, GetType(T).Name))
        End If
        result(unit) = value
        Return result
    End Function

    ''' <summary>
    ''' Like Parse, but returns False (and result Nothing) for a text that cannot be read.
    ''' </summary>
    Public Shared Function TryParse(ByVal text As String, ByRef result As T) As Boolean
        Try
            result = Parse(text)
            Return True
        Catch ex As Exception
            result = Nothing
            Return False
        End Try
    End Function

#End Region 'PUBLIC SECTION

End Class
