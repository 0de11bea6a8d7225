''' <summary>
''' Declares the units of a distributed load as public shared fields of MeasurementUnit(Of
''' Distributedload). MeasurementBase.GetUnits collects them by reflection, so each symbol here is
''' one that Parse accepts.
''' </summary>
<Serializable()> _
Public Class Distributedload
    Inherits MeasurementBase(Of Distributedload, MeasurementUnit(Of Distributedload))

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' kN/m² is the base unit; one N/mm² is 1000 kN/m², one kN/m² is about 20.885 psf.
    ''' </summary>
    Public Shared ReadOnly kN_m2 As New MeasurementUnit(Of Distributedload)("kN/m²", "Kilonewton pro Quadratmeter", 1)
    Public Shared ReadOnly N_m2 As New MeasurementUnit(Of Distributedload)("N/m²", "Newton pro Quadratmeter", 1000)
    Public Shared ReadOnly N_mm2 As New MeasurementUnit(Of Distributedload)("N/mm²", "Newton pro Quadratmillimeter", 0.001)
    ''' <summary>
    ''' Each factor is how many of the unit make one kN/m²: 1 kN spread over 10000 cm² gives 0.0001
    ''' kN/cm².
    ''' </summary>
    Public Shared ReadOnly kN_cm2 As New MeasurementUnit(Of Distributedload)("kN/cm²", "Kilonewton pro Quadratzentimeter", 0.0001)
    Public Shared ReadOnly psf As New MeasurementUnit(Of Distributedload)("psf", "Pounds per square foot", 20.885434273039)
    Public Shared ReadOnly ksf As New MeasurementUnit(Of Distributedload)("ksf", "Kilopounds per square foot", 0.020885434273039)

#End Region 'PUBLIC SECTION

End Class
