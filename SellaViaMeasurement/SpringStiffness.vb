''' <summary>
''' Defines stiffness units relative to kilonewtons per metre per metre, plus one imperial unit
''' whose factor turns one kN/m/m into kip/ft/ft.
''' </summary>
<Serializable()> _
Public Class SpringStiffness
    Inherits MeasurementBase(Of SpringStiffness, MeasurementUnit(Of SpringStiffness))

#Region " PUBLIC SECTION "

    Public Shared ReadOnly kN_m_m As New MeasurementUnit(Of SpringStiffness)("kN/m/m", "Kilonewton pro Meter pro Meter", 1)
    Public Shared ReadOnly kip_ft_ft As New MeasurementUnit(Of SpringStiffness)("kip/ft/ft", "Kilopounds per Feed per Feed", 0.020885432426708917)

#End Region 'PUBLIC SECTION

End Class
