''' <summary>
''' Parses a text into a value of a unit given only as the non-generic MeasurementUnit.
''' </summary>
Public NotInheritable Class MeasurementConverter

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Value of the text in the given unit. A plain number is taken as already in that unit;
    ''' other texts are parsed by the measurement the unit belongs to (e.g. "25 cm" for m gives 0.25).
    ''' </summary>
    Public Shared Function Parse(ByVal text As String, ByVal unit As MeasurementUnit) As Double
        Dim value As Double
        If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, value) Then Return value
        Dim t As Type = unit.GetType.GetGenericArguments()(0)
        Dim parser As Reflection.MethodInfo = t.GetMethod("Parse", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.FlattenHierarchy, Nothing, New Type() {GetType(String)}, Nothing)
        Dim measure As MeasurementBase
        Try
            measure = CType(parser.Invoke(Nothing, New Object() {text}), MeasurementBase)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
        Return unit.FromBaseunit(measure.ValueSI)
    End Function

    ''' <summary>
    ''' Like Parse, but returns False for a text that cannot be read.
    ''' </summary>
    Public Shared Function TryParse(ByVal text As String, ByVal unit As MeasurementUnit, ByRef value As Double) As Boolean
        Try
            value = Parse(text, unit)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
