''' <summary>
''' Lists the point moment units as public shared fields, which MeasurementBase.GetUnits finds by
''' reflection. Parse tries an exact symbol match first, so "kNm" and "kNcm" stay distinct.
''' </summary>
<Serializable()> _
Public Class PointMoment
    Inherits MeasurementBase(Of PointMoment, MeasurementUnit(Of PointMoment))

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' kNm is the base unit; one kNm is about 0.73756 kip-ft.
    ''' </summary>
    Public Shared ReadOnly kNm As New MeasurementUnit(Of PointMoment)("kNm", "Kilonewtonmeter", 1)
    Public Shared ReadOnly kNcm As New MeasurementUnit(Of PointMoment)("kNcm", "Kilonewtonzentimeter", 100)
    Public Shared ReadOnly Nm As New MeasurementUnit(Of PointMoment)("Nm", "Newtonmeter", 1000)
    ''' <summary>
    ''' Factors count units per kNm: 1 kN × 1 m is 1000 N × 1000 mm, so 1000000 Nmm.
    ''' </summary>
    Public Shared ReadOnly Nmm As New MeasurementUnit(Of PointMoment)("Nmm", "Newtonmillimeter", 1000000)
    Public Shared ReadOnly kipft As New MeasurementUnit(Of PointMoment)("kipft", "Kilopoundfeet", 0.7375621492772654)
    Public Shared ReadOnly lbfft As New MeasurementUnit(Of PointMoment)("lbfft", "Poundfeet", 737.5621492772654)

#End Region 'PUBLIC SECTION

End Class
