''' <summary>
''' Defines force units relative to the newton, where each factor is how many of that unit make one
''' newton. Values are formatted with a precision chosen from the unit's Name. The kilopound factor
''' is the pound-force factor divided by 1000.
''' </summary>
<Serializable()> _
Public Class Pointload
    Inherits MeasurementBase(Of Pointload, MeasurementUnit(Of Pointload))

#Region " PUBLIC SECTION "

    Public Shared ReadOnly N As New MeasurementUnit(Of Pointload)("N", "Newton", 1)
    Public Shared ReadOnly kN As New MeasurementUnit(Of Pointload)("kN", "Kilonewton", 0.001)
    Public Shared ReadOnly MN As New MeasurementUnit(Of Pointload)("MN", "Meganewton", 0.000001)
    Public Shared ReadOnly lbf As New MeasurementUnit(Of Pointload)("lbf", "Pound-force", 0.22480892365533914)
    Public Shared ReadOnly kip As New MeasurementUnit(Of Pointload)("kip", "Kilopound", 0.00022480892365533915)

#End Region 'PUBLIC SECTION

#Region " Functions "

    ''' <summary>
    ''' Newtons and pound-force print as whole numbers, kilonewtons with up to two decimals,
    ''' meganewtons up to five and kilopounds up to three. For example, 12345.6 N shown in kN gives
    ''' "12.35 kN". Names not matched print with default formatting, and the branch without the
    ''' symbol uses the same formats.
    ''' </summary>
    Public Overrides Function ToString(ByVal unit As MeasurementUnit(Of Pointload), ByVal showUnitSymbol As Boolean) As String
        If showUnitSymbol Then
            Select Case unit.Name
                Case "Newton" : Return String.Format("{0:f0} {1}", Me(unit), unit.Symbol)
                Case "Kilonewton" : Return String.Format("{0:0.##} {1}", Me(unit), unit.Symbol)
                Case "Meganewton" : Return String.Format("{0:0.#####} {1}", Me(unit), unit.Symbol)
                Case "Pound-force" : Return String.Format("{0:0} {1}", Me(unit), unit.Symbol)
                Case "Kilopound" : Return String.Format("{0:0.###} {1}", Me(unit), unit.Symbol)
                Case Else : Return String.Format("{0} {1}", Me(unit), unit.Symbol)
            End Select
        Else
            Select Case unit.Name
                Case "Newton" : Return String.Format("{0:f0}", Me(unit))
                Case "Kilonewton" : Return String.Format("{0:0.##}", Me(unit))
                Case "Meganewton" : Return String.Format("{0:0.#####}", Me(unit))
                Case "Pound-force" : Return String.Format("{0:0}", Me(unit))
                Case "Kilopound" : Return String.Format("{0:0.###}", Me(unit))
                Case Else : Return String.Format("{0}", Me(unit))
            End Select
        End If
    End Function

#End Region 'Functions

End Class
