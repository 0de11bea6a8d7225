''' <summary>
''' Defines line-load units relative to newtons per millimetre, where each factor is how many of
''' that unit equal one N/mm, e.g. 1000 N/m. Kilonewtons per metre shares factor 1 with the base,
''' since both units describe the same load. ToString chooses a number format from the unit's Name
''' and uses the same formats whether or not the symbol is appended.
''' </summary>
<Serializable()> _
Public Class Lineload
    Inherits MeasurementBase(Of Lineload, MeasurementUnit(Of Lineload))

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' This is the base unit of the family, so conversions pass through a value in N/mm.
    ''' </summary>
    Public Shared ReadOnly N_mm As New MeasurementUnit(Of Lineload)("N/mm", "Newton pro Millimeter", 1)
    Public Shared ReadOnly N_cm As New MeasurementUnit(Of Lineload)("N/cm", "Newton pro Zentimeter", 10)
    Public Shared ReadOnly N_m As New MeasurementUnit(Of Lineload)("N/m", "Newton pro Meter", 1000)
    Public Shared ReadOnly kN_mm As New MeasurementUnit(Of Lineload)("kN/mm", "Kilonewton pro Millimeter", 0.001)
    Public Shared ReadOnly kN_cm As New MeasurementUnit(Of Lineload)("kN/cm", "Kilonewton pro Zentimeter", 0.01)
    ''' <summary>
    ''' Has the same factor as N_mm, so converting between these two units leaves the number
    ''' unchanged.
    ''' </summary>
    Public Shared ReadOnly kN_m As New MeasurementUnit(Of Lineload)("kN/m", "Kilonewton pro Meter", 1)
    Public Shared ReadOnly MN_cm As New MeasurementUnit(Of Lineload)("MN/cm", "Meganewton pro Zentimeter", 0.00001)
    Public Shared ReadOnly MN_m As New MeasurementUnit(Of Lineload)("MN/m", "Meganewton pro Meter", 0.001)
    ''' <summary>
    ''' The imperial factors express one N/mm in pound-force per inch and per foot. The kip/ft
    ''' factor is the lbf/ft factor divided by 1000.
    ''' </summary>
    Public Shared ReadOnly lbf_inch As New MeasurementUnit(Of Lineload)("lbf/in", "Pounds pro inch", 5.71014716277)
    Public Shared ReadOnly lbf_ft As New MeasurementUnit(Of Lineload)("lbf/ft", "Pounds pro feet", 68.52176595324)
    Public Shared ReadOnly kip_ft As New MeasurementUnit(Of Lineload)("kip/ft", "Kilopounds per feet", 0.06852176595324001)

#End Region 'PUBLIC SECTION

#Region " Functions "

    ''' <summary>
    ''' Unit names not listed here, or spelled differently, fall to Case Else and print with default
    ''' number formatting. N/mm and N/cm round to whole numbers, while the other units keep up to
    ''' one, two, three or five decimals. For example, 2.4 N/mm shown in kN/m gives "2.4 kN/m", and
    ''' in N/mm gives "2 N/mm".
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of Lineload), ByVal showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Select Case unit.Name
                Case "Newton pro Millimeter" : Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Newton pro Zentimeter" : Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Newton pro Meter" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton pro Millimeter" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton pro Zentimeter" : Return String.Format("{0:0.##} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton pro Meter" : Return String.Format("{0:0.#} {1}", Me(unit), unit.Symbol)
                Case "Meganewton pro Zentimeter" : Return String.Format("{0:0.#####} {1}", Me(unit), unit.Symbol)
                Case "Meganewton pro Meter" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Pounds pro inch" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Pounds pro feet" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case "Kilopounds per feet" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case Else : Return String.Format("{0} {1}", Me(unit), unit.Symbol)
            End Select
        Else
            ' Repeats the formats above so a value reads the same with or without its symbol.
            Select Case unit.Name
                Case "Newton pro Millimeter" : Return String.Format("{0:f0}", Me(unit))
                Case "Newton pro Zentimeter" : Return String.Format("{0:f0}", Me(unit))
                Case "Newton pro Meter" : Return String.Format("{0:0.###}", Me(unit))
                Case "Kilonewton pro Millimeter" : Return String.Format("{0:0.###}", Me(unit))
                Case "Kilonewton pro Zentimeter" : Return String.Format("{0:0.##}", Me(unit))
                Case "Kilonewton pro Meter" : Return String.Format("{0:0.#}", Me(unit))
                Case "Meganewton pro Zentimeter" : Return String.Format("{0:0.#####}", Me(unit))
                Case "Meganewton pro Meter" : Return String.Format("{0:0.###}", Me(unit))
                Case "Pounds pro inch" : Return String.Format("{0:0.###}", Me(unit))
                Case "Pounds pro feet" : Return String.Format("{0:0.###}", Me(unit))
                Case "Kilopounds per feet" : Return String.Format("{0:0.###}", Me(unit))
                Case Else : Return String.Format("{0}", Me(unit))
            End Select
        End If
    End Function

#End Region 'Functions

End Class
