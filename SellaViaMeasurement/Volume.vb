''' <summary>
''' Defines volume units relative to the cubic metre, where each factor is how many of that unit
''' make one m³.
''' </summary>
<Serializable()> _
Public Class Volume
    Inherits MeasurementBase(Of Volume, MeasurementUnit(Of Volume))

#Region " PUBLIC SECTION "

    Public Shared ReadOnly m3 As New MeasurementUnit(Of Volume)("m³", "Kubikmeter", 1)
    Public Shared ReadOnly dm3 As New MeasurementUnit(Of Volume)("dm³", "Kubikdezimeter", 1000)
    ''' <summary>
    ''' Shares factor 1000 with dm3, so litres and cubic decimetres convert to the same number.
    ''' </summary>
    Public Shared ReadOnly l As New MeasurementUnit(Of Volume)("l", "Liter", 1000)
    Public Shared ReadOnly cm3 As New MeasurementUnit(Of Volume)("cm³", "Kubikzentimeter", 1000000)
    Public Shared ReadOnly mm3 As New MeasurementUnit(Of Volume)("mm³", "Kubikmillimeter", 1000000000)
    Public Shared ReadOnly km3 As New MeasurementUnit(Of Volume)("km³", "Kubikkilometer", 0.000000001)

#End Region 'PUBLIC SECTION

End Class
