<Serializable()> _
Public Class LineMoment
    Inherits MeasurementBase(Of LineMoment, MeasurementUnit(Of LineMoment))

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' kNm/m is the base unit; kip-ft/ft is a kip, so it carries the kip factor per kN.
    ''' </summary>
    Public Shared ReadOnly kNm_m As New MeasurementUnit(Of LineMoment)("kNm/m", "Kilonewtonmeter pro Meter", 1)
    Public Shared ReadOnly Nm_m As New MeasurementUnit(Of LineMoment)("Nm/m", "Newtonmeter pro Meter", 1000)
    Public Shared ReadOnly kipft_ft As New MeasurementUnit(Of LineMoment)("kipft/ft", "Kilopoundfeet per feet", 0.22480892365533914)

#End Region 'PUBLIC SECTION

End Class
