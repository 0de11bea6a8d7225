''' <summary>
''' Defines mass units relative to the kilogram, where each factor is how many of that unit make one
''' kilogram, such as 1000 grams.
''' </summary>
<Serializable()> _
Public Class Mass
    Inherits MeasurementBase(Of Mass, MeasurementUnit(Of Mass))

#Region " PUBLIC SECTION "

    Public Shared ReadOnly kg As New MeasurementUnit(Of Mass)("kg", "Kilogramm", 1)
    Public Shared ReadOnly g As New MeasurementUnit(Of Mass)("g", "Gramm", 1000)
    Public Shared ReadOnly t As New MeasurementUnit(Of Mass)("t", "Tonne", 0.001)

#End Region 'PUBLIC SECTION

End Class
