''' <summary>
''' Defines units for fourth-power lengths relative to m^4; each factor is the matching length
''' factor raised to the fourth power, e.g. 100⁴ = 100000000 for cm^4.
''' </summary>
<Serializable()> _
Public Class Inertia
    Inherits MeasurementBase(Of Inertia, MeasurementUnit(Of Inertia))

#Region " PUBLIC SECTION "

    Public Shared ReadOnly m4 As New MeasurementUnit(Of Inertia)("m4", "m^4", 1)
    Public Shared ReadOnly dm4 As New MeasurementUnit(Of Inertia)("dm4", "dm^4", 1000 * 10)
    Public Shared ReadOnly cm4 As New MeasurementUnit(Of Inertia)("cm4", "cm^4", 100000000)
    Public Shared ReadOnly mm4 As New MeasurementUnit(Of Inertia)("mm4", "mm^4", 1000000000000.0)

#End Region 'PUBLIC SECTION

End Class
