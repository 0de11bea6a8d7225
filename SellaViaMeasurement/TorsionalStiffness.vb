''' <summary>
''' Declares torsional stiffness units, each with a factor relative to kNm/rad/m, whose factor is 1;
''' conversion and parsing come from the shared measurement base.
''' </summary>
<Serializable()> _
Public Class TorsionalStiffness
    Inherits MeasurementBase(Of TorsionalStiffness, MeasurementUnit(Of TorsionalStiffness))

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' The per-degree factor is the per-radian factor times π/180: 0.224809 × 0.0174533 ≈
    ''' 0.0039237.
    ''' </summary>
    Public Shared ReadOnly kNm_rad_m As New MeasurementUnit(Of TorsionalStiffness)("kNm/rad/m", "Kilonewtonmeter pro RAD pro Meter", 1)
    ''' <summary>
    ''' 1 kNm is about 0.737562 kip·ft and 1 m is 3.28084 ft, so 0.737562 / 3.28084 ≈ 0.224809.
    ''' </summary>
    Public Shared ReadOnly kipft_rad_ft As New MeasurementUnit(Of TorsionalStiffness)("kipft/rad/ft", "Kilopoundfeet pro RAD pro Feed", 0.22480892365533914)
    Public Shared ReadOnly kipft_deg_ft As New MeasurementUnit(Of TorsionalStiffness)("kipft/deg/ft", "Kilopoundfeet pro DEG pro Feed", 0.0039236559056502335)

#End Region 'PUBLIC SECTION

End Class
