''' <summary>
''' Defines area units relative to the square metre, where each factor is how many of that unit make
''' one square metre.
''' </summary>
<Serializable()> _
Public Class Surface
    Inherits MeasurementBase(Of Surface, MeasurementUnit(Of Surface))

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' Factors are units per square metre and are the squares of the linear factors: cm² is 100² =
    ''' 10000, and in² is 39.3701² ≈ 1550.0.
    ''' </summary>
    Public Shared ReadOnly m2 As New MeasurementUnit(Of Surface)("m²", "Quadratmeter", 1)
    Public Shared ReadOnly cm2 As New MeasurementUnit(Of Surface)("cm²", "Quadratzentimeter", 10000)
    Public Shared ReadOnly mm2 As New MeasurementUnit(Of Surface)("mm²", "Quadratmillimeter", 1000000)
    Public Shared ReadOnly km2 As New MeasurementUnit(Of Surface)("km²", "Quadratkilometer", 0.000001)
    ''' <summary>
    ''' A hectare is 10000 m² and an are is 100 m², which gives factors of 0.0001 and 0.01;
    ''' converting from hectares to ares multiplies by 100.
    ''' </summary>
    Public Shared ReadOnly ha As New MeasurementUnit(Of Surface)("ha", "Hektar", 0.0001)
    Public Shared ReadOnly ar As New MeasurementUnit(Of Surface)("ar", "Ar", 0.01)
    Public Shared ReadOnly inch2 As New MeasurementUnit(Of Surface)("in²", "Quadratzoll", 1550.0031000062002)
    Public Shared ReadOnly ft2 As New MeasurementUnit(Of Surface)("ft²", "Quadratfuß", 10.763910416709722)
    Public Shared ReadOnly yard2 As New MeasurementUnit(Of Surface)("yard²", "Quadratyard", 1.1959900463010802)
    ''' <summary>
    ''' Because this factor is so small, one square metre reads about 3.86E-07 in this unit.
    ''' </summary>
    Public Shared ReadOnly mile2 As New MeasurementUnit(Of Surface)("mile²", "Quadratmeile", 3.861021585424458E-07)
    Public Shared ReadOnly acre2 As New MeasurementUnit(Of Surface)("acre²", "Acre", 0.00024710538146716534)

#End Region 'PUBLIC SECTION

End Class
