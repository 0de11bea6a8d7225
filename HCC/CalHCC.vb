' Turns column, foundation, reinforcement, bolt and load inputs into a fixed-width text file named
' input in StartupPath, runs three executables from the same folder on it, and reads their six
' result files back into status, geometry and result lists. ClassCalculation writes a header once
' and then one block for each of the five sizes of the chosen bolt series, taking per-bolt numbers
' from dalnono.bib by name, and finally calls GetResult. GetResult picks the governing bolt and
' fills SelectedBolt for the montage and end states. It then runs the geometry checks of
' check_ab_ar on that bolt and derives the HCC caption and the anchor force extremes. Messages go
' to msgList using texts that SetLanguage reloads on each language change, and Clear resets the
' results but resets the load tables only once after each calculation.
#Region "Imports"

Imports SellaVia
Imports HCC_Lib
Imports HCC_Lib.Material
Imports System.IO
#End Region

Public Class CalHCC
    Inherits SellaVia.CalculationBasis


#Region "Deklarationen"

#Region "Position"
    Protected _Position As String = "Position"
#End Region
#Region "Anzahl"
    Protected _Anzahl As Integer
#End Region

#Region "Positionstexte"
    Protected _PosText03 As String = "-"
    Protected _PosText04 As String = "-"
    Protected _PosText05 As String = "-"
    Protected _PosText06 As String = "-"
    Protected _PosText07 As String = "-"
    Protected _PosText08 As String = "-"
    Protected _PosText09 As String = "-"
    Protected _PosText10 As String = "-"
    Protected _PosText11 As String = "-"
    Protected _PosText12 As String = "-"
    Protected _PosText13 As String = "-"
#End Region

#Region "Werte Stütze"
    ''' <summary>
    ''' Column width a and depth b are multiplied by 1000 wherever they reach the input file or a
    ''' geometry check; in EgVM and check_ab_ar a depth below 0.01 switches to a circular column of
    ''' diameter a. _Stu_h is read only by the self-weight and wind terms through EgVM.
    ''' </summary>
    Protected _Stu_a As Double
    Protected _Stu_b As Double
    Protected _Stu_k As Double
    Protected _Stu_h As Double
#End Region


#Region "Betongüte Stütze"
    Protected _Stu_Beton As String
#End Region

    Protected _CircleColumn_ReinCount As Integer = 4
    Protected _CircleColumn_StartAngle As Single = 45.0F

#Region "deltaCover (δc)"
    ''' <summary>
    ''' Added to the edge distance c in check_ab_ar and ClassCalculation, and subtracted twice from
    ''' the column widths in the clearance checks of check_ab_ar.
    ''' </summary>
    Protected _deltaCover As Single = 0.0F
#End Region


#Region "Werte Fundament(e)"
    ''' <summary>
    ''' _Fu_d * 1000 - _Fu_c is the possible bond length; _Fu_l, _Fu_r, _Fu_o and _Fu_u are
    ''' distances to the foundation edges on the four sides, each read only when the matching flag
    ''' below is 1.
    ''' </summary>
    Protected _Fu_d As Double
    Protected _Fu_c As Double
    Protected _Fu_l As Double '27.02.2009
    Protected _Fu_r As Double '27.02.2009
    Protected _Fu_o As Double '27.02.2009
    Protected _Fu_u As Double '27.02.2009
#End Region
#Region "Fundamentrandabstand l_ja, r_ja, o_ja u_ja"
    ''' <summary>
    ''' A side counts as bounded only when its flag is 1; otherwise ClassCalculation writes 1.0E+04
    ''' for that side and check_ab_ar skips its edge check.
    ''' </summary>
    Protected _l_ja As Integer
    Protected _r_ja As Integer
    Protected _o_ja As Integer
    Protected _u_ja As Integer
#End Region

#Region "Betonsorte Fundament(e)"
    Protected _Fu_Beton As String
#End Region

#Region "Werte Lasten"

#Region "Windlasten Ja/Nein"
    ''' <summary>
    ''' Value 1 keeps the wind terms of both montage load cases, since ClassCalculation multiplies
    ''' them by 1; any other value multiplies them by 0, and the setter also clears _WindLast.
    ''' </summary>
    Protected _Wind As Integer
#End Region

#Region "EgGewicht"
    ''' <summary>
    ''' Value 1 adds the column self weight from EgVM to the montage normal force; any other value
    ''' multiplies it by 0.
    ''' </summary>
    Protected _EgGewicht As Integer
#End Region
#Region "EGLoad"
    ''' <summary>
    ''' Self weight from the last EgVM call with was = 0; ClassCalculation makes that call, so after
    ''' a run it reflects the latest inputs.
    ''' </summary>
    Private _EGLoad As Double
#End Region
#End Region

#Region "WindLast"
    ''' <summary>
    ''' Multiplied by the height terms and the factor l_s0 in EgVM to give the wind moment and shear
    ''' of the montage load cases.
    ''' </summary>
    Private _WindLast As Double
#End Region

#Region "Montagesicherheit"
    ''' <summary>
    ''' Passed to EgVM as l_s0, so it scales both self weight and wind; it is also printed with two
    ''' decimals at the start of each montage load case comment.
    ''' </summary>
    Private _Mon_Sav As Double
#End Region

#Region "Einbauendlasten"
    Private _End_Ng As Double
    Private _End_Nq As Double
    Private _End_Vxg As Double
    Private _End_Vxq As Double
    Private _End_Vyg As Double
    Private _End_Vyq As Double
    Private _End_Mxg As Double
    Private _End_Mxq As Double
    Private _End_Myg As Double
    Private _End_Myq As Double
#End Region

#Region "HCC Zuordnen (einpassen) ?"
    ''' <summary>
    ''' Values 1 and 3 append flag 2 after the bolt name, and 2 and 4 append flag 1; values up to 2
    ''' also allow the smaller edge distance 50 instead of 60 (see c in check_ab_ar and
    ''' ClassCalculation).
    ''' </summary>
    Protected _KoSta As Integer
#End Region

#Region "Bolzen_Typ"
    Protected _Bolzen_Typ As eBolzenTyp
#End Region

#Region "Bolzen_Name"
    ''' <summary>
    ''' Holds the caller's bolt name until ClassCalculation copies it to _PrimaryBoltTyp and then
    ''' overwrites it with each size of the series, so after a run it holds the last size.
    ''' </summary>
    Protected _Bolzen_Name As String = "Bolzenname"
    Private _PrimaryBoltTyp As String
#End Region

#Region "Bewehrung Zug"
    ''' <summary>
    ''' Codes 0 to 3 give tension bar diameters 0, 12, 14 and 16; code 0 is also one condition for
    ''' information 3001 in GetResult.
    ''' </summary>
    Protected _Bew_Zug As Integer
#End Region

#Region "Bewehrung Querdruck"
    ''' <summary>
    ''' Codes 0 to 5 give diameters 0, 8, 10, 12, 14 and 16; other codes leave the field and
    ''' _Bew_Quer_ds as they were.
    ''' </summary>
    Protected _Bew_Quer As Integer
#End Region

#Region "Bewehrung Typ"
    Protected _Bew_Typ As Integer
#End Region

#Region "Bew_Zug_ds"
    ''' <summary>
    ''' _Bew_Zug_ds and _Bew_Quer_ds are set from the codes during ClassCalculation and keep their
    ''' last values between runs.
    ''' </summary>
    Private _Bew_Zug_ds As Integer
#End Region

#Region "Bew_Quer_ds"
    Private _Bew_Quer_ds As Integer
#End Region
#Region "Art_Bef"
    Protected _Art_Bef As Integer
#End Region

#Region "Norm"
    ''' <summary>
    ''' Becomes 1 for EC2_GER and EC2_ITA and 2 for ETA and EOTA_TR20_2012 in two input lines; any
    ''' other norm leaves those fields blank.
    ''' </summary>
    Protected _Norm As Data_Element.eNorm
#End Region

#Region "Fuge"
    ''' <summary>
    ''' Overwritten from column 240 of dalnono.bib for every size of a run, so a value set
    ''' beforehand does not survive; the last line of each block writes _Fuge + ds/2.
    ''' </summary>
    Protected _Fuge As Double
#End Region

#Region "UnCrackedConcrete"
    Private _UnCrackedConcrete As Boolean = False
#End Region

#Region "CharacteristicFactor"
    ''' <summary>
    ''' Written with two decimals as the last field of every load line, so 1.4 becomes 1.40.
    ''' </summary>
    Private _CharacteristicFactor As Double = 1.4
#End Region

    ''' <summary>
    ''' Collects tags such as "a ", "b ", "d " or "a1 " from failed checks in check_ab_ar; the check
    ''' passes only while it stays empty.
    ''' </summary>
    Private _CheckMsgText As String
    Private _CalWithDesignValues As Boolean = False  'Standard is False
    Private _HCC_TELRARIA As Byte = 0
#Region "Possible Bond Length"
    ''' <summary>
    ''' Set by check_ab_ar to _Fu_d * 1000 - _Fu_c and compared there with the bolt value from
    ''' column 35 of dalnono.bib.
    ''' </summary>
    Private _possibleBondLength As Double
#End Region

    Private _CalLinear As Byte = 0

#Region "Load Tables"
    ''' <summary>
    ''' _DataLoadTable comes from the caller and Clear sets it to Nothing, so a table with at least
    ''' one row must be assigned before each calculation; its last row seeds both montage cases.
    ''' _MontageLoadTable holds those two cases, which are created on first use and overwritten on
    ''' every run.
    ''' </summary>
    Private _DataLoadTable As DataLoadTable
    Private _MontageLoadTable As New DataLoadTable
#End Region

#Region "DataElement"
    Private _DataElement As Data_Element

#End Region

#Region "Calculation als Classen deklarieren"
    ''' <summary>
    ''' Filled by GetResult from status-mon/-end, Geom_mon/_end and Out_mon/_end; GetResult uses one
    ''' row index across all of them, so their rows must belong to the same bolts in the same order.
    ''' </summary>
    Private _Status_MON As New Status
    Private _Status_END As New Status
    Private _Geometry_MON As New Geometry
    Private _Geometry_END As New Geometry
    Private _OutResult_MON As New OutResult
    Private _OutResult_END As New OutResult
    ''' <summary>
    ''' True before the first Clear and after each calculation; Clear resets the input tables only
    ''' while it is True and then sets it False, so further Clear calls keep the inputs.
    ''' </summary>
    Private _DoClear As Boolean = True

#End Region

#Region "msgList"
    Private _msgList As New MessageLIST
#End Region
#Region "Diverses"
    ''' <summary>
    ''' _SelectedBolt stays Nothing and _Ok stays False until GetResult finds both status sums true;
    ''' _SelectedHCC_Caption is derived from the selected caption.
    ''' </summary>
    Private _SelectedBolt As Selected_Bolt
    Private _SelectedHCC_Caption As String
    Private _Ok As Boolean
    ''' <summary>
    ''' Smallest and largest anchor force over both states, each with a caption "M n" or "E n"
    ''' naming the state and the 1-based load case.
    ''' </summary>
    Private _MinAnchorFores As CaptionValue
    Private _MaxAnchorFores As CaptionValue
#End Region


#End Region

#Region "Events and EventHandler from Data_Word"
    ''' <summary>
    ''' Its Changed event reloads _msgText through SetLanguage.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    ''' <summary>
    ''' Eleven texts at indices 0 to 10; check_ab_ar uses index 0 as the summary format and 1 to 5
    ''' for single checks, with {0} and {1} filled by String.Format.
    ''' </summary>
    Private _msgText() As String = New String(10) {}

    ''' <summary>
    ''' Keeps the message texts in step with the current language.
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

#End Region

#Region "Prperty's"
    Public Property DataElement() As Data_Element
        Get
            Return _DataElement
        End Get
        Set(ByVal value As Data_Element)
            _DataElement = value
        End Set
    End Property

    Public ReadOnly Property possibleBondLength() As Double
        Get
            Return _possibleBondLength
        End Get
    End Property
    Public ReadOnly Property msgList() As MessageLIST
        Get
            Return _msgList
        End Get
    End Property
    Public ReadOnly Property Status_MON() As Status
        Get
            Return _Status_MON
        End Get
    End Property
    Public ReadOnly Property Status_END() As Status
        Get
            Return _Status_END
        End Get
    End Property
    Public ReadOnly Property Geometry_MON() As Geometry
        Get
            Return _Geometry_MON
        End Get
    End Property
    Public ReadOnly Property Geometry_END() As Geometry
        Get
            Return _Geometry_END
        End Get
    End Property
    Public ReadOnly Property OutResult_MON() As OutResult
        Get
            Return _OutResult_MON
        End Get
    End Property
    Public ReadOnly Property OutResult_END() As OutResult
        Get
            Return _OutResult_END
        End Get
    End Property
    Public Property DataLoadTable() As DataLoadTable
        Get
            Return _DataLoadTable
        End Get
        Set(ByVal value As DataLoadTable)
            _DataLoadTable = value
        End Set
    End Property
    Public ReadOnly Property MontageLoadTable() As DataLoadTable
        Get
            Return _MontageLoadTable
        End Get
    End Property
    Public Property Position() As String
        Get
            Return _Position
        End Get
        Set(ByVal value As String)
            _Position = value
        End Set
    End Property
    Public Property Anzahl() As Integer
        Get
            Return _Anzahl
        End Get
        Set(ByVal value As Integer)
            _Anzahl = value
        End Set
    End Property
    Public Property PosText03() As String
        Get
            Return _PosText03
        End Get
        Set(ByVal value As String)
            _PosText03 = value
        End Set
    End Property
    Public Property PosText04() As String
        Get
            Return _PosText04
        End Get
        Set(ByVal value As String)
            _PosText04 = value
        End Set
    End Property
    Public Property PosText05() As String
        Get
            Return _PosText05
        End Get
        Set(ByVal value As String)
            _PosText05 = value
        End Set
    End Property
    Public Property PosText06() As String
        Get
            Return _PosText06
        End Get
        Set(ByVal value As String)
            _PosText06 = value
        End Set
    End Property
    Public Property PosText07() As String
        Get
            Return _PosText07
        End Get
        Set(ByVal value As String)
            _PosText07 = value
        End Set
    End Property
    Public Property PosText08() As String
        Get
            Return _PosText08
        End Get
        Set(ByVal value As String)
            _PosText08 = value
        End Set
    End Property
    Public Property PosText09() As String
        Get
            Return _PosText09
        End Get
        Set(ByVal value As String)
            _PosText09 = value
        End Set
    End Property
    Public Property PosText10() As String
        Get
            Return _PosText10
        End Get
        Set(ByVal value As String)
            _PosText10 = value
        End Set
    End Property
    Public Property PosText11() As String
        Get
            Return _PosText11
        End Get
        Set(ByVal value As String)
            _PosText11 = value
        End Set
    End Property
    Public Property PosText12() As String
        Get
            Return _PosText12
        End Get
        Set(ByVal value As String)
            _PosText12 = value
        End Set
    End Property
    Public Property PosText13() As String
        Get
            Return _PosText13
        End Get
        Set(ByVal value As String)
            _PosText13 = value
        End Set
    End Property
    Public Property Stu_a() As Double
        Get
            Return _Stu_a
        End Get
        Set(ByVal value As Double)
            _Stu_a = value
        End Set
    End Property
    Public Property Stu_b() As Double
        Get
            Return _Stu_b
        End Get
        Set(ByVal value As Double)
            _Stu_b = value
        End Set
    End Property
    Public Property Stu_k() As Double
        Get
            Return _Stu_k
        End Get
        Set(ByVal value As Double)
            _Stu_k = value
        End Set
    End Property
    Public Property Stu_h() As Double
        Get
            Return _Stu_h
        End Get
        Set(ByVal value As Double)
            _Stu_h = value
        End Set
    End Property
    Public Property Stu_Beton() As String
        Get
            Return _Stu_Beton
        End Get
        Set(ByVal value As String)
            _Stu_Beton = value
        End Set
    End Property
    Public Property Fu_d() As Double
        Get
            Return _Fu_d
        End Get
        Set(ByVal value As Double)
            _Fu_d = value
        End Set
    End Property
    Public Property Fu_c() As Double
        Get
            Return _Fu_c
        End Get
        Set(ByVal value As Double)
            _Fu_c = value
        End Set
    End Property
    Public Property Fu_l() As Double
        Get
            Return _Fu_l
        End Get
        Set(ByVal value As Double)
            _Fu_l = value
        End Set
    End Property
    Public Property Fu_r() As Double
        Get
            Return _Fu_r
        End Get
        Set(ByVal value As Double)
            _Fu_r = value
        End Set
    End Property
    Public Property Fu_o() As Double
        Get
            Return _Fu_o
        End Get
        Set(ByVal value As Double)
            _Fu_o = value
        End Set
    End Property
    Public Property Fu_u() As Double
        Get
            Return _Fu_u
        End Get
        Set(ByVal value As Double)
            _Fu_u = value
        End Set
    End Property
    Public Property l_ja() As Integer
        Get
            Return _l_ja
        End Get
        Set(ByVal value As Integer)
            _l_ja = value
        End Set
    End Property
    Public Property r_ja() As Integer
        Get
            Return _r_ja
        End Get
        Set(ByVal value As Integer)
            _r_ja = value
        End Set
    End Property
    Public Property o_ja() As Integer
        Get
            Return _o_ja
        End Get
        Set(ByVal value As Integer)
            _o_ja = value
        End Set
    End Property
    Public Property u_ja() As Integer
        Get
            Return _u_ja
        End Get
        Set(ByVal value As Integer)
            _u_ja = value
        End Set
    End Property
    Public Property Fu_Beton() As String
        Get
            Return _Fu_Beton
        End Get
        Set(ByVal value As String)
            _Fu_Beton = value
        End Set
    End Property
    Public Property Wind() As Integer
        Get
            Return _Wind
        End Get
        Set(ByVal value As Integer)
            _Wind = value
            ' Any value other than 1 clears the wind load; a WindLast assigned afterwards is kept,
            ' but ClassCalculation then multiplies the wind terms by 0.
            If _Wind <> 1 Then
                _WindLast = 0.0
            End If
        End Set
    End Property
    Public Property WindLast() As Double
        Get
            Return _WindLast
        End Get
        Set(ByVal value As Double)
            _WindLast = value
        End Set
    End Property

    Public Property EgGewicht() As Integer
        Get
            Return _EgGewicht
        End Get
        Set(ByVal value As Integer)
            _EgGewicht = value
        End Set
    End Property

    Public ReadOnly Property EGLoad() As Double
        Get
            Return _EGLoad
        End Get
    End Property

    Public Property Mon_Sav() As Double
        Get
            Return _Mon_Sav
        End Get
        Set(ByVal value As Double)
            _Mon_Sav = value
        End Set
    End Property
    Public Property End_Ng() As Double
        Get
            Return _End_Ng
        End Get
        Set(ByVal value As Double)
            _End_Ng = value
        End Set
    End Property
    Public Property End_Nq() As Double
        Get
            Return _End_Nq
        End Get
        Set(ByVal value As Double)
            _End_Nq = value
        End Set
    End Property
    Public Property End_Vxg() As Double
        Get
            Return _End_Vxg
        End Get
        Set(ByVal value As Double)
            _End_Vxg = value
        End Set
    End Property
    Public Property End_Vxq() As Double
        Get
            Return _End_Vxq
        End Get
        Set(ByVal value As Double)
            _End_Vxq = value
        End Set
    End Property
    Public Property End_Vyg() As Double
        Get
            Return _End_Vyg
        End Get
        Set(ByVal value As Double)
            _End_Vyg = value
        End Set
    End Property
    Public Property End_Vyq() As Double
        Get
            Return _End_Vyq
        End Get
        Set(ByVal value As Double)
            _End_Vyq = value
        End Set
    End Property
    Public Property End_Mxg() As Double
        Get
            Return _End_Mxg
        End Get
        Set(ByVal value As Double)
            _End_Mxg = value
        End Set
    End Property
    Public Property End_Mxq() As Double
        Get
            Return _End_Mxq
        End Get
        Set(ByVal value As Double)
            _End_Mxq = value
        End Set
    End Property
    Public Property End_Myg() As Double
        Get
            Return _End_Myg
        End Get
        Set(ByVal value As Double)
            _End_Myg = value
        End Set
    End Property
    Public Property End_Myq() As Double
        Get
            Return _End_Myq
        End Get
        Set(ByVal value As Double)
            _End_Myq = value
        End Set
    End Property
    Public Property KoSta() As Integer
        Get
            Return _KoSta
        End Get
        Set(ByVal value As Integer)
            _KoSta = value
        End Set
    End Property
    Public Property Bolzen_Typ() As eBolzenTyp
        Get
            Return _Bolzen_Typ
        End Get
        Set(ByVal value As eBolzenTyp)
            _Bolzen_Typ = value
        End Set
    End Property
    Public Property Bolzen_Name() As String
        Get
            Return _Bolzen_Name
        End Get
        Set(ByVal value As String)
            _Bolzen_Name = value
        End Set
    End Property
    Public ReadOnly Property PrimaryBoltTyp() As String
        Get
            Return _PrimaryBoltTyp
        End Get
    End Property
    Public Property Bew_Zug() As Integer
        Get
            Return _Bew_Zug
        End Get
        Set(ByVal value As Integer)
            _Bew_Zug = value
        End Set
    End Property
    Public ReadOnly Property Bew_Zug_ds() As Integer
        Get
            Return _Bew_Zug_ds
        End Get
    End Property
    Public Property Bew_Quer() As Integer
        Get
            Return _Bew_Quer
        End Get
        Set(ByVal value As Integer)
            _Bew_Quer = value
        End Set
    End Property
    Public ReadOnly Property Bew_Quer_ds() As Integer
        Get
            Return _Bew_Quer_ds
        End Get
    End Property
    Public Property Bew_Typ() As Integer
        Get
            Return _Bew_Typ
        End Get
        Set(ByVal value As Integer)
            _Bew_Typ = value
        End Set
    End Property
    Public Property Art_Bef() As Integer
        Get
            Return _Art_Bef
        End Get
        Set(ByVal value As Integer)
            _Art_Bef = value
        End Set
    End Property
    Public Property Norm() As Data_Element.eNorm
        Get
            Return _Norm
        End Get
        Set(ByVal value As Data_Element.eNorm)
            _Norm = value
        End Set
    End Property
    Public Property Fuge() As Double
        Get
            Return _Fuge
        End Get
        Set(ByVal value As Double)
            _Fuge = value
        End Set
    End Property
    Public ReadOnly Property SelectedBolt() As Selected_Bolt
        Get
            Return _SelectedBolt
        End Get
    End Property
    Public ReadOnly Property SelectedHCC_Caption() As String
        Get
            Return _SelectedHCC_Caption
        End Get
    End Property
    ''' <summary>
    ''' Maps the layout code to a bolt count: 1 and 9 give 4, 2 and 3 give 6, 4 gives 8 (the 3 by 3
    ''' grid written without its centre), 5 and 6 give 2, 7 and 8 give 10 (the 3 by 4 grid without
    ''' its two inner points), and any other code gives 0.
    ''' </summary>
    Public ReadOnly Property SelectedBolt_Count() As Integer
        Get
            Select Case _Art_Bef
                Case 1, 9
                    Return 4
                Case 2, 3
                    Return 6
                Case 4
                    Return 8
                Case 5, 6
                    Return 2
                Case 7, 8
                    Return 10
                Case Else
                    Return 0
            End Select
        End Get
    End Property
    Public ReadOnly Property Ok() As Boolean
        Get
            Return _Ok
        End Get
    End Property
    Public Property UnCrackedConcrete() As Boolean
        Get
            Return _UnCrackedConcrete
        End Get
        Set(ByVal value As Boolean)
            _UnCrackedConcrete = value
        End Set
    End Property
#Region "CharacteristicFactor"
    ''' <summary>
    ''' Each assignment raises TSF_Changed, whether or not the value changed.
    ''' </summary>
    Public Property CharacteristicFactor() As Double
        Get
            Return _CharacteristicFactor
        End Get
        Set(ByVal value As Double)
            _CharacteristicFactor = value
            RaiseEvent TSF_Changed(Me, EventArgs.Empty) '14.06.2013
        End Set
    End Property
#End Region

#Region "CalWithDesignValues"
    Public Property CalWithDesignValues() As Boolean
        Get
            Return _CalWithDesignValues
        End Get
        Set(ByVal value As Boolean)
            _CalWithDesignValues = value
            RaiseEvent CalWithDesignValues_Changed(Me, EventArgs.Empty) '14.06.2013
        End Set
    End Property
#End Region

#Region "HCC_TELRARIA"
    Public Property HCC_TELRARIA() As Byte
        Get
            Return _HCC_TELRARIA
        End Get
        Set(ByVal value As Byte)
            _HCC_TELRARIA = value
            RaiseEvent HCC_TELRARIA_Changed(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "CalLinear"
    Public Property CalLinear() As Byte
        Get
            Return _CalLinear
        End Get
        Set(ByVal value As Byte)
            _CalLinear = value
            RaiseEvent CalLinear_Changed(Me, EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Min Max Anchor force"
    Public ReadOnly Property MinAnchorFores() As CaptionValue
        Get
            Return _MinAnchorFores
        End Get
    End Property
    Public ReadOnly Property MaxAnchorFores() As CaptionValue
        Get
            Return _MaxAnchorFores
        End Get
    End Property
#End Region

#Region "CircleColumn_ReinCount"
    Public Property CircleColumn_ReinCount() As Integer
        Get
            Return _CircleColumn_ReinCount
        End Get
        Set(ByVal value As Integer)
            _CircleColumn_ReinCount = value
        End Set
    End Property

#End Region

#Region "ReinColumn_StartAngle"
    Public Property CircleColumn_StartAngle() As Single
        Get
            Return _CircleColumn_StartAngle
        End Get
        Set(ByVal value As Single)
            _CircleColumn_StartAngle = value
        End Set
    End Property
#End Region

#Region "deltaCover (δc)"
    Public Property deltaCover() As Single
        Get
            Return _deltaCover
        End Get
        Set(ByVal value As Single)
            _deltaCover = value
        End Set
    End Property
#End Region


#Region "Events"
    ''' <summary>
    ''' Clear raises DoClear after the tables are reset; the setters of the matching properties
    ''' raise the other four.
    ''' </summary>
    Public Event DoClear(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TSF_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event HCC_TELRARIA_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event CalWithDesignValues_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event CalLinear_Changed(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#End Region

#Region "SetLanguage"
    ''' <summary>
    ''' Loads the Calculation section, fills _msgText(i) from key msgText_(i+1), e.g. index 0 from
    ''' msgText_1, and clears the section again; the array size sets how many keys are read.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load("Calculation")
            Dim n As Int32 = _msgText.GetUpperBound(0)
            For i As Int32 = 0 To n
                _msgText(i) = .GetString("msgText_" & (i + 1).ToString)
            Next
            .Clear()
        End With
    End Sub
#End Region
#Region "Clear Methode"
    ''' <summary>
    ''' Always resets the selection, captions, anchor extremes, the Ok flag and the messages. The
    ''' load tables, statuses and geometries are reset only on the first call after construction or
    ''' after a calculation, guarded by _DoClear. OutResult lists are not cleared here; the next
    ''' GetResult reloads them.
    ''' </summary>
    Public Sub Clear()
        _SelectedBolt = Nothing
        _SelectedHCC_Caption = String.Empty
        _MinAnchorFores.Clear()
        _MaxAnchorFores.Clear()
        _Ok = False
        _msgList.Clear()
        If _DoClear Then
            If Not _DataLoadTable Is Nothing Then
                _DataLoadTable.Clear()
                ' Dropping the reference means ClassCalculation cannot run until a new table is
                ' assigned.
                _DataLoadTable = Nothing
            End If
            _MontageLoadTable.Clear()

            _Status_MON.Clear()
            _Status_END.Clear()
            _Geometry_MON.Clear()
            _Geometry_END.Clear()
            ' Raised only on the guarded path, after the tables are cleared.
            RaiseEvent DoClear(Me, EventArgs.Empty)
            _DoClear = False
        End If
    End Sub

#End Region
#Region "ToTex Funktion"
    ''' <summary>
    ''' Formats a number for the fixed-width input file with a decimal point whatever the culture.
    ''' Nako &lt;= 0 rounds to a whole number with a trailing point, so 25 gives " 25."; otherwise
    ''' Format uses Nako decimals, so 50 with Nako 1 gives "50.0". Results longer than 9 characters
    ''' switch to E notation with three decimals.
    ''' </summary>
    Public Function ToTex(ByVal Wert As Double, ByVal Nako As Integer) As String
        Dim s As String
        Dim d As Double

        If Nako <= 0 Then
            ' CLng rounds, and Str keeps a leading space for non-negative values; callers that
            ' need no space Trim the result.
            s = Str(CLng(Wert))
            s = s & "."
        Else
            s = StrDup(Nako, "0")
            s = "####0." & s
            s = Format(Wert, s)
            ' Format follows the current culture, so a comma decimal separator is turned into a
            ' point.
            s = Replace(s, ",", ".")
        End If

        ' Example: 12.5 * 1000 * 1000 gives " 12500000." (10 characters), then 1.250E+007, which
        ' the replacements below shorten to 1.250E+7; two-digit exponents such as E+010 keep their
        ' three digits.
        If Len(s) > 9 Then
            d = Val(s)
            s = d.ToString("E3")
            s = Replace(s, ",", ".")
            s = Replace(s, "+00", "+")
            s = Replace(s, "-00", "-")
        End If
        ToTex = s
    End Function
#End Region

#Region "EgVm Funktion"
    Public Function EgVM(ByVal l_h As Double, _
                         ByVal l_a As Double, _
                         ByVal l_b As Double, _
                         ByVal l_s0 As Double, _
                         ByVal was As Integer, _
                         ByVal xy As Integer) As Double
        Dim ua As Double
        Dim uc As Double
        Dim ud As Double
        Dim ue As Double

        ' uc has the form of a base moment (h²/2 times load times factor) and ud that of a base
        ' shear (h times load times factor); both are multiplied by a column dimension below.
        uc = l_h ^ 2 / 2 * _WindLast * l_s0 'Windlast auf Platte

        ud = l_h * _WindLast * l_s0 'Windlast auf Stütze
        ' Self weight is 25 times the column volume times l_s0, and a depth of 0.01 or less uses
        ' the circle area πa²/4. Example: a = b = 0.4, h = 3 and l_s0 = 1.35 give 0.48 * 25 * 1.35
        ' = 16.2.
        If l_b > 0.01 Then
            ue = l_a * l_b * l_h * 25 * l_s0 'Eigengewicht der Stütze
        Else
            ue = l_a * l_a * Math.PI / 4 * l_h * 25 * l_s0 'Eigengewicht der Kreisstütze
        End If
        ' was 0 returns the self weight and stores it in _EGLoad, 1 the wind moment and 2 the wind
        ' shear; any other was returns 0.
        Select Case was
            Case 0
                ua = ue
                _EGLoad = ue
            Case 1
                ' For was 1 a rectangular column takes width a when xy = 1 and b otherwise; was 2
                ' swaps these. With h = 3, WindLast = 0.8, l_s0 = 1.35 and b = 0.4, uc = 4.86 and
                ' ud = 3.24, so was 1 with xy 2 gives 1.944 and was 2 with xy 1 gives 1.296. A
                ' depth of exactly 0.01 passes neither depth test and returns 0.
                If l_b > 0.01 Then
                    If xy = 1 Then
                        ua = uc * l_a
                    Else
                        ua = uc * l_b
                    End If
                End If
                ' Circular columns use the diameter in both directions.
                If l_b < 0.01 Then
                    ua = uc * l_a
                End If
            Case 2
                If l_b > 0.01 Then
                    If xy = 1 Then
                        ua = ud * l_b
                    Else
                        ua = ud * l_a
                    End If
                End If
                If l_b < 0.01 Then
                    ua = ud * l_a
                End If
        End Select
        EgVM = ua
    End Function

#End Region

#Region "Check_ab_ar"
    ''' <summary>
    ''' Checks the column and foundation geometry for bolt BName and returns True when no check
    ''' added a tag. Bolt values come from its line in dalnono.bib and from a fixed table by name. A
    ''' failed check adds an error and a tag to _CheckMsgText, except the bond-length check, which
    ''' only warns for series other than HAB_H and HAB_MH; a summary error is added at the end. The
    ''' circular-count check adds an error without a tag. _msgText must be loaded, since every
    ''' message is formatted from it.
    ''' </summary>
    Public Function check_ab_ar(ByVal BName As String) As Boolean
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
        Dim e As Double
        Dim f As Double
        Dim g As Double
        Dim h As Double
        Dim i As Double
        Dim k As Double
        Dim l As Double
        Dim m As Double
        Dim r As String
        Dim bez As String

        Dim tano_min As Integer
        Dim pos_error_counter_old As Integer


        ' Error count before this call, passed with the summary message at the end.
        pos_error_counter_old = _msgList.Errors.Count

        'zusätzlicher Abstand zum Bereich der einzuhaltenden Geometrie
        Dim zus2 As Single = 10.0F
        ' zus2 and zus3 are extra clearances added to the 2e and 2f limits below.
        Dim zus3 As Single = 10.0F


        'change 02.06.2009
        _CheckMsgText = ""
        ' Edge distance c is 50 for _KoSta up to 2 with a bolt type value below 5, and 60
        ' otherwise, plus deltaCover; e.g. _KoSta 1 with deltaCover 5 gives 55.
        If _KoSta <= 2 And _Bolzen_Typ < 5 Then
            c = 50 'Minimum
        Else
            c = 60 'Minimum für HAB
        End If '16.04.2012

        c += _deltaCover

        d = 0.0
        ' For a circular column, d is the distance from the column edge to a bolt at 45° on the
        ' circle of radius a/2 - c: a = 0.5 and c = 50 give 250 - 200/√2 = 108.6. d stays 0 for
        ' rectangular columns.
        If _Stu_b < 0.01 Then
            d = (_Stu_a * 1000.0 / 2.0) - ((_Stu_a * 1000.0 / 2.0) - c) / Math.Sqrt(2)
        End If

        Dim RestcBn As Double
        Dim WertcBn As Double

        ' Reads the first line whose 25-character name field equals BName and takes m from column
        ' 35, b from 75 and l from 85, each 10 wide. If no line matches, these stay 0 and the
        ' checks using them pass unless a width term is negative.
        Try
            FileOpen(1, StartupPath & "dalnono.bib", OpenMode.Input)
            Do While Not EOF(1)
                Input(1, r)
                bez = r.Substring(0, 25).Trim
                If bez = BName Then
                    a = Convert.ToInt32(Val(r.Substring(25, 10).Trim))
                    b = Convert.ToInt32(Val(r.Substring(75, 10).Trim))
                    l = Convert.ToInt32(Val(r.Substring(85, 10).Trim))
                    m = Convert.ToInt32(Val(r.Substring(35, 10).Trim))
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            ' Any read error is swallowed, and values read so far are kept.
            r = "Fehler"
        Finally
            FileClose(1)
        End Try

        ' Example: _Fu_d = 0.5 and _Fu_c = 50 give 450, so a bolt with m above 450 fails this
        ' check.
        _possibleBondLength = (_Fu_d * 1000 - _Fu_c)
        'add 14.02.2013 - Prüfung des maximalen Abstands vom Ankerkopf
        If (m > _possibleBondLength) Then
            ' Only HAB_H and HAB_MH make this an error with tag "d "; the warning for other types
            ' does not affect the return value.
            If _Bolzen_Typ = eBolzenTyp.HAB_H Or _Bolzen_Typ = eBolzenTyp.HAB_MH Then
                _CheckMsgText &= "d "
                _msgList.SetError(_msgText(1))
            Else
                _msgList.SetWarning(_msgText(1))
            End If
        End If

        ' Circular columns (depth below 0.01) measure edge distances with d, and rectangular ones
        ' with c.
        If _Stu_b < 0.01 Then
            WertcBn = d
        Else
            WertcBn = c
        End If

        ' Each bounded side needs its foundation distance times 1000 plus the edge distance to
        ' reach l: _Fu_l = 0.1 with c = 55 gives 155, which fails when l is above 155.
        If _l_ja = 1 Then
            If _Fu_l * 1000 + WertcBn < l Then
                _CheckMsgText &= "a1 "
                _msgList.SetError(String.Format(_msgText(2), "a1"))
            End If
        End If

        If _r_ja = 1 Then
            If _Fu_r * 1000 + WertcBn < l Then
                _CheckMsgText &= "a2 "
                _msgList.SetError(String.Format(_msgText(2), "a2"))
            End If
        End If

        If _o_ja = 1 Then
            If _Fu_o * 1000 + WertcBn < l Then
                _CheckMsgText &= "a3 "
                _msgList.SetError(String.Format(_msgText(2), "a3"))
            End If
        End If

        If _u_ja = 1 Then
            If _Fu_u * 1000 + WertcBn < l Then
                _CheckMsgText &= "a4 "
                _msgList.SetError(String.Format(_msgText(2), "a4"))
            End If
        End If

        ' Spacing check: the clear width between the outer bolts (width times 1000 minus 2c),
        ' divided by the number of gaps in that direction, must be at least b, and a direction
        ' with three bolts has two gaps. Layout 1 with a = 0.3 and c = 55 gives 190, so b up to
        ' 190 passes.
        Select Case _Art_Bef
            Case 1
                If _Stu_a * 1000 - 2 * c < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If

                If _Stu_b * 1000 - 2 * c < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If
            Case 2
                If _Stu_a * 1000 - 2 * c < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If
                'change 12.04.2012 a/2
                If (_Stu_b * 1000 - 2 * c) / 2 < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If
            Case 3
                If _Stu_b * 1000 - 2 * c < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If

                If (_Stu_a * 1000 - 2 * c) / 2 < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If
            Case 4
                If (_Stu_a * 1000 - 2 * c) / 2 < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If

                If (_Stu_b * 1000 - 2 * c) / 2 < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If
            Case 5
                If _Stu_b * 1000 - 2 * c < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If
            Case 6
                If _Stu_a * 1000 - 2 * c < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If
            ' Layouts 7 and 8 have four bolts in one direction, hence three gaps.
            Case 7
                If (_Stu_a * 1000 - 2 * c) / 2 < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If

                If (_Stu_b * 1000 - 2 * c) / 3 < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If
            Case 8
                If (_Stu_a * 1000 - 2 * c) / 3 < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If

                If (_Stu_b * 1000 - 2 * c) / 2 < b Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(3), "b"))
                End If
            ' The circular layout tests the width against 2d instead of 2c.
            Case 9
                If _Stu_a * 1000 - 2 * d < b Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(3), "a"))
                End If
        End Select

        ' Per-name constants e to k for the clearance checks; a name not listed leaves all six at
        ' 0.
        Select Case BName
            'Tabelle ab und ar
            Case "HAB H16", "HAB S16"
                e = 112
                f = 136
                g = 88
                h = 78
                i = 18
                k = 6

            Case "HAB H20", "HAB S20"
                e = 117
                f = 141
                g = 95
                h = 82
                i = 20
                k = 8

            Case "HAB H24", "HAB S24"
                e = 123
                f = 150
                g = 106
                h = 94
                i = 26
                k = 12

            Case "HAB H30", "HAB S30"
                e = 150
                f = 188
                g = 119
                h = 129
                i = 32
                k = 15

            Case "HAB H39", "HAB S39"
                e = 195
                f = 245
                g = 157
                h = 156
                i = 36
                k = 20

            Case "HAB MH30", "HAB MS30"
                e = 173
                f = 220
                g = 134
                h = 140
                i = 33
                k = 20

            Case "HAB MH36", "HAB MS36"
                e = 195
                f = 245
                g = 157
                h = 155
                i = 36
                k = 20

            Case "HAB MH39", "HAB MS39"
                e = 209
                f = 267
                g = 172
                h = 165
                i = 36
                k = 25

            Case "HAB MH45", "HAB MS45"
                e = 246
                f = 317
                g = 207
                h = 190
                i = 44.5
                k = 30

            Case "HAB MH52", "HAB MS52"
                e = 280
                f = 366
                g = 232
                h = 221
                i = 54
                k = 40

        End Select

        ' Clearance: width times 1000 minus twice deltaCover must reach 2e + zus2. HAB H20 (e =
        ' 117) needs 244, so a = 0.24 with deltaCover 0 fails. Depth is checked only for
        ' rectangular columns.
        If _Stu_a * 1000 - 2 * _deltaCover < 2 * e + zus2 Then
            _CheckMsgText &= "a "
            _msgList.SetError(String.Format(_msgText(4), "a", "k"))
        End If

        If _Stu_b > 0.01 Then
            If _Stu_b * 1000 - 2 * _deltaCover < 2 * e + zus2 Then 'change 06.07.2010
                _CheckMsgText &= "b "
                _msgList.SetError(String.Format(_msgText(4), "b", "k"))
            End If
        End If


        ' Layout-dependent clearances. For layout 2, width a must reach 2f + zus3 and depth b must
        ' reach (g + h/2) * 2, which for HAB H20 are 292 and 272; layout 3 swaps a and b, and
        ' layout 4 applies both limits to both directions.
        Select Case _Art_Bef
            Case 2
                If _Stu_a * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "D"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < (g + h / 2) * 2 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "c + br/2"))
                End If
            Case 3
                If _Stu_b * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "D"))
                End If

                If _Stu_a * 1000 - 2 * _deltaCover < (g + h / 2) * 2 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "c + br/2"))
                End If

            Case 4
                If _Stu_a * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "D"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "D"))
                End If

                If _Stu_a * 1000 - 2 * _deltaCover < (g + h / 2) * 2 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "c + br/2"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < (g + h / 2) * 2 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "c + br/2"))
                End If

            Case 5
                If _Stu_b * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "D"))
                End If
            Case 6
                If _Stu_a * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "D"))
                End If
            Case 7
                If _Stu_a * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "D"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "D"))
                End If

                If _Stu_a * 1000 - 2 * _deltaCover < (g + h / 2) * 2 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "c + br/2"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < 2 * g + h * 2 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "c + br/2"))
                End If

            Case 8
                If _Stu_a * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "D"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "D"))
                End If

                If _Stu_b * 1000 - 2 * _deltaCover < (g + h / 2) * 2 Then
                    _CheckMsgText &= "b "
                    _msgList.SetError(String.Format(_msgText(4), "b", "c + br/2"))
                End If

                If _Stu_a * 1000 - 2 * _deltaCover < 2 * g + h * 2 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "c + br/2"))
                End If

            ' Circular layout: besides the 2f clearance, the bar count is limited by the angle
            ' each bolt needs on the circle of radius RestcBn.
            Case 9

                If _Stu_a * 1000 - 2 * _deltaCover < 2 * f + zus3 Then
                    _CheckMsgText &= "a "
                    _msgList.SetError(String.Format(_msgText(4), "a", "D"))
                End If

                ' Example: a = 0.5 with deltaCover 0 and HAB H20 (i = 20, h = 82, k = 8) gives
                ' RestcBn = 230 and half-angle atan(99.6/460) = 0.2132, so Int(2π / 0.4265) = 14
                ' and more than 14 bars is an error.
                RestcBn = _Stu_a * 1000 / 2 - i - _deltaCover
                'minimale Bewehrungsanzahl der Kreisstütze
                tano_min = Int(2 * Math.PI / (2 * Math.Atan((h + 2.2 * k) / (2 * RestcBn))))

                ' Adds an error without a tag, so the return value is not affected.
                If CircleColumn_ReinCount > tano_min Then
                    msgList.SetError(String.Format(_msgText(5), "r"))
                End If

        End Select

        ' The summary lists the collected tags through _msgText(0).
        If _CheckMsgText.Length > 0 Then
            _msgList.SetError(pos_error_counter_old, String.Format(_msgText(0), _CheckMsgText))
        End If

        ' True only when no tagged check failed.
        Return _CheckMsgText.Length <= 0
    End Function
#End Region
#Region "Calculation Sub"
    ''' <summary>
    ''' Builds the input file, runs the external programs for one calculation and then reads the
    ''' results through GetResult. It needs _DataLoadTable with at least one row, _msgText loaded
    ''' for check_ab_ar, and dalnono.bib plus the three executables in StartupPath. For each of the
    ''' five sizes the block is rebuilt in Text from index 14 and appended; k tracks the next line,
    ''' since the number of coordinate and load lines depends on the layout and the table size.
    ''' </summary>
    Protected Overrides Sub ClassCalculation()
        Dim Id As String
        ' Entries 1 to 13 hold the header, and each size block reuses the entries from 14 onward.
        Dim Text(50 + _DataLoadTable.Count) As String
        Dim a(11) As String
        Dim BName As String

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim t As Integer
        Dim BoltNr As Integer

        Dim ds As Double
        Dim cc As Double
        Dim c As Double
        Dim hn As Double

        Dim Index As Integer

        Dim le_a As String
        Dim le_alpha_1 As String

        Dim f_s As Double
        Dim vws As Double

        Dim BoltSizeCount As Integer = 5

        j = 0
        BoltNr = 0
        i = 0
        t = 0

#Region "Seite 4"

        ' Negates Mx in every row of the caller's table in place, so the load lines and montage
        ' cases below use the flipped sign and the table keeps it after the run.
        For Index = 0 To _DataLoadTable.Count - 1
            _DataLoadTable(Index).Mx = -_DataLoadTable(Index).Mx
        Next

        'Positionsdaten
        Text(1) = _Position
        Text(2) = Str(_Anzahl)
        Text(3) = _PosText03
        Text(4) = _PosText04
        Text(5) = _PosText05
        Text(6) = _PosText06
        Text(7) = _PosText07
        Text(8) = _PosText08
        Text(9) = _PosText09
        Text(10) = _PosText10
        Text(11) = _PosText11
        Text(12) = _PosText12
        Text(13) = _PosText13

        Try
            ' Output mode truncates any earlier input file before the header is written; write
            ' errors are swallowed.
            FileOpen(1, StartupPath & "input", OpenMode.Output)

            For i = 1 To 13
                PrintLine(1, Text(i))
            Next
        Catch
        Finally
            FileClose(1)
        End Try

#End Region
        ' Keeps the caller's bolt name before the loop overwrites _Bolzen_Name.
        _PrimaryBoltTyp = _Bolzen_Name


        ' Each pass picks the name and ds for one size of the series; the name selects the
        ' dalnono.bib line read below, and ds enters the last line of the block.
        For Index = 1 To BoltSizeCount 'fünf Bolzengrößen je Bolzentyp

            Select Case _Bolzen_Typ
                Case eBolzenTyp.HAB_H
                    Select Case Index
                        Case 1
                            _Bolzen_Name = "HAB H16"
                            ds = 15
                        Case 2
                            _Bolzen_Name = "HAB H20"
                            ds = 20
                        Case 3
                            _Bolzen_Name = "HAB H24"
                            ds = 25
                        Case 4
                            _Bolzen_Name = "HAB H30"
                            ds = 35
                        Case 5
                            _Bolzen_Name = "HAB H39"
                            ds = 45
                    End Select
                Case eBolzenTyp.HAB_S
                    Select Case Index
                        Case 1
                            _Bolzen_Name = "HAB S16"
                            ds = 15
                        Case 2
                            _Bolzen_Name = "HAB S20"
                            ds = 20
                        Case 3
                            _Bolzen_Name = "HAB S24"
                            ds = 25
                        Case 4
                            _Bolzen_Name = "HAB S30"
                            ds = 35
                        Case 5
                            _Bolzen_Name = "HAB S39"
                            ds = 45
                    End Select
                Case eBolzenTyp.HAB_MH
                    Select Case Index
                        Case 1, 2
                            _Bolzen_Name = "HAB MH36"
                            ds = 50
                        Case 3
                            _Bolzen_Name = "HAB MH39"
                            ds = 55
                        Case 4
                            _Bolzen_Name = "HAB MH45"
                            ds = 60
                        Case 5
                            _Bolzen_Name = "HAB MH52"
                            ds = 70
                    End Select

                Case eBolzenTyp.HAB_MS
                    Select Case Index
                        Case 1, 2
                            _Bolzen_Name = "HAB MS36"
                            ds = 50
                        Case 3
                            _Bolzen_Name = "HAB MS39"
                            ds = 55
                        Case 4
                            _Bolzen_Name = "HAB MS45"
                            ds = 60
                        Case 5
                            _Bolzen_Name = "HAB MS52"
                            ds = 70
                    End Select
            End Select


            ' Str(1) is " 1", which PadLeft widens to five characters; the same form writes the
            ' numbers 2, 3, 5, 6, 7, 8 and 12 that precede the data groups of the block.
            Text(14) = Str(1).PadLeft(5, " ")

            ' The name is padded to 25 characters, the same width as the name field of
            ' dalnono.bib. The flag is 2 for KoSta 1 or 3 and 1 for KoSta 2 or 4. Any other
            ' KoSta leaves Text(15) as it was.
            If KoSta = 1 Or KoSta = 3 Then
                Text(15) = _Bolzen_Name.PadRight(25, " ") & "2"
            End If
            If KoSta = 2 Or KoSta = 4 Then
                Text(15) = _Bolzen_Name.PadRight(25, " ") & "1"
            End If

            Text(16) = Str(2).PadLeft(5, " ")

            ' Foundation concrete: a(0) is a class-specific value written without decimals (28800
            ' gives " 28800."), and a(1) is the second figure of the class. Any other string
            ' leaves both fields unset.
            Select Case _Fu_Beton

                Case "C20/25"
                    a(0) = ToTex(2.88E+04, 0)
                    a(1) = ToTex(25, 0)

                Case "C25/30"
                    a(0) = ToTex(3.05E+04, 0)
                    a(1) = ToTex(30, 0)

                Case "C30/37"
                    a(0) = ToTex(3.19E+04, 0)
                    a(1) = ToTex(37, 0)

                Case "C35/45"
                    a(0) = ToTex(3.33E+04, 0)
                    a(1) = ToTex(45, 0)

                Case "C40/50"
                    a(0) = ToTex(3.45E+04, 0)
                    a(1) = ToTex(50, 0)

                Case "C45/55"
                    a(0) = ToTex(3.57E+04, 0)
                    a(1) = ToTex(55, 0)

                Case "C50/60"
                    a(0) = ToTex(3.68E+04, 0)
                    a(1) = ToTex(60, 0)

            End Select

            ' The tension and transverse bar codes become the diameter as a string with a trailing
            ' point and as a number in the _ds fields.
            Select Case _Bew_Zug
                Case 0
                    a(2) = "0."
                    _Bew_Zug_ds = 0

                Case 1
                    a(2) = "12."
                    _Bew_Zug_ds = 12

                Case 2
                    a(2) = "14."
                    _Bew_Zug_ds = 14

                Case 3
                    a(2) = "16."
                    _Bew_Zug_ds = 16
            End Select


            Select Case _Bew_Quer
                Case 0
                    a(3) = "0."
                    _Bew_Quer_ds = 0

                Case 1
                    a(3) = "8."
                    _Bew_Quer_ds = 8

                Case 2
                    a(3) = "10."
                    _Bew_Quer_ds = 10

                Case 3
                    a(3) = "12."
                    _Bew_Quer_ds = 12

                Case 4
                    a(3) = "14."
                    _Bew_Quer_ds = 14

                Case 5
                    a(3) = "16."
                    _Bew_Quer_ds = 16
            End Select


            Select Case _Stu_Beton
                Case "C20/25"
                    a(4) = ToTex(25, 0)

                Case "C25/30"
                    a(4) = ToTex(30, 0)

                Case "C30/37"
                    a(4) = ToTex(37, 0)

                Case "C35/45"
                    a(4) = ToTex(45, 0)

                Case "C40/50"
                    a(4) = ToTex(50, 0)

                Case "C45/55"
                    a(4) = ToTex(55, 0)

                Case "C50/60"
                    a(4) = ToTex(60, 0)

            End Select


            ' a(5) is 1 for uncracked concrete and 0 otherwise; a(6) is always 0.
            If _UnCrackedConcrete Then
                a(5) = "1"
            Else
                a(5) = "0"
            End If
            a(6) = "0"

            Select Case _Bew_Typ
                Case 0
                    a(7) = "0"
                Case 1
                    a(7) = "1"
                Case 2
                    a(7) = "2"
            End Select

            a(8) = "0."
            If _CalWithDesignValues Then
                a(9) = "1"
            Else
                a(9) = "0"
            End If

            a(10) = _HCC_TELRARIA.ToString
            a(11) = _CalLinear.ToString

            ' Field widths are 10, 10, 10, 10, 10, 5, 5, 5, 10, 5, 5 and 5.
            Text(17) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ") + a(5).PadLeft(5, " ") + a(6).PadLeft(5, " ") + a(7).PadLeft(5, " ") + a(8).PadLeft(10, " ") + a(9).PadLeft(5, " ") + a(10).PadLeft(5, " ") + a(11).PadLeft(5, " ")


            ' a is reused for every line, so it is emptied between lines.
            For i = 0 To 11
                a(i) = ""
            Next i
            'Allgemeine Fundamentdaten
            a(0) = "1"
            a(1) = "0"
            ' a(1) becomes 1 when any bounded side lies closer than 0.15 to the foundation edge.
            If _l_ja = 1 And _Fu_l < 0.15 Then
                a(1) = "1"
            End If
            If _r_ja = 1 And _Fu_r < 0.15 Then
                a(1) = "1"
            End If
            If _o_ja = 1 And _Fu_o < 0.15 Then
                a(1) = "1"
            End If
            If _u_ja = 1 And _Fu_u < 0.15 Then
                a(1) = "1"
            End If

            a(2) = "0."
            a(3) = "0."
            a(4) = "0."

            ' Field widths are 5, 5, 10, 10 and 10.
            Text(18) = a(0).PadLeft(5, " ") + a(1).PadLeft(5, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ")

            For i = 0 To 11
                a(i) = ""
            Next i

            'Bolzendaten aus der Bolzendatei auslesen
            i = 0
            BoltNr = 0

            ' Every line of dalnono.bib needs at least 25 characters for the name. The
            ' matched line needs 240 characters here and 249 in the geometry read below.
            ' Otherwise Substring throws, the catch sets Id, and the a() fields keep what was
            ' read so far. Setting i = 1 and leaving the loop keeps only the first line with
            ' that name.
            Try
                FileOpen(1, StartupPath & "dalnono.bib", OpenMode.Input)
                Do While Not EOF(1)
                    Input(1, Id)
                    BName = Id.Substring(0, 25).Trim
                    If BName = _Bolzen_Name And i = 0 Then
                        i = 1
                        BoltNr = Convert.ToInt32(Id.Substring(25, 10).Trim)
                        t = Convert.ToInt32(Id.Substring(235, 5).Trim)
                        a(0) = Id.Substring(125, 10).Trim
                        a(1) = Id.Substring(135, 10).Trim
                        a(2) = Id.Substring(145, 10).Trim
                        a(3) = Id.Substring(155, 10).Trim
                        a(4) = Id.Substring(165, 10).Trim
                        ' hn and the value at column 45 are formatted with one decimal for the
                        ' foundation line written later in the block.
                        hn = Val(Id.Substring(35, 10).Trim)
                        cc = Val(Id.Substring(45, 10).Trim)
                        le_alpha_1 = ToTex(hn, 1).Trim
                        le_a = ToTex(Val(Id.Substring(45, 10).Trim), 1)
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                Id = "Fehler"
            Finally
                FileClose(1)
            End Try

            ' a(5) is fixed at 1.; a(6) is the norm code, blank for norms other than the four
            ' listed.
            a(5) = "1."
            Select Case _Norm
                Case Data_Element.eNorm.EC2_GER, Data_Element.eNorm.EC2_ITA
                    a(6) = "1"
                Case Data_Element.eNorm.ETA, Data_Element.eNorm.EOTA_TR20_2012
                    a(6) = "2"
            End Select
            ' Five fields from columns 125 to 165 of the bolt line, 10 wide each, followed by the
            ' two fixed fields.
            Text(19) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ") + a(5).PadLeft(10, " ") + a(6).PadLeft(5, " ")

            For i = 0 To 11
                a(i) = ""
            Next i

            ' Steel data: 210000 is written as " 210000.", then two values that depend on the
            ' series; other series leave only the first value.
            Text(20) = Str(3).PadLeft(5, " ")

            'Stahl Anker
            Text(21) = ToTex(2.1E+05, 0).PadLeft(10, " ")

            Select Case _Bolzen_Typ
                Case eBolzenTyp.HAB_H, eBolzenTyp.HAB_S
                    Text(21) &= ToTex(5.0E+02, 0).PadLeft(10, " ")
                    Text(21) &= ToTex(5.25E+02, 0).PadLeft(10, " ")
                Case eBolzenTyp.HAB_MH, eBolzenTyp.HAB_MS
                    Text(21) &= ToTex(6.4E+02, 0).PadLeft(10, " ")
                    Text(21) &= ToTex(6.4E+02, 0).PadLeft(10, " ")
            End Select

            'Stützenabmessungen
            Text(22) = Str(5).PadLeft(5, " ")
            ' Column width and depth times 1000, without decimals.
            Text(23) = ToTex(_Stu_a * 1000, 0).PadLeft(10, " ") + ToTex(_Stu_b * 1000, 0).PadLeft(10, " ")

            'Anzahl der Bolzen in x- und y-Richtung
            Text(24) = Str(6).PadLeft(5, " ")
            ' Bolt counts in x and y for each layout; layout 9 writes the bar count of the circle
            ' and 0.
            If _Art_Bef = 1 Then Text(25) = "2".PadLeft(5, " ") + "2".PadLeft(5, " ")
            If _Art_Bef = 2 Then Text(25) = "2".PadLeft(5, " ") + "3".PadLeft(5, " ")
            If _Art_Bef = 3 Then Text(25) = "3".PadLeft(5, " ") + "2".PadLeft(5, " ")
            If _Art_Bef = 4 Then Text(25) = "3".PadLeft(5, " ") + "3".PadLeft(5, " ")
            If _Art_Bef = 5 Then Text(25) = "1".PadLeft(5, " ") + "2".PadLeft(5, " ")
            If _Art_Bef = 6 Then Text(25) = "2".PadLeft(5, " ") + "1".PadLeft(5, " ")
            If _Art_Bef = 7 Then Text(25) = "3".PadLeft(5, " ") + "4".PadLeft(5, " ")
            If _Art_Bef = 8 Then Text(25) = "4".PadLeft(5, " ") + "3".PadLeft(5, " ")
            If _Art_Bef = 9 Then Text(25) = _CircleColumn_ReinCount.ToString.PadLeft(5, " ") + "0".PadLeft(5, " ")

            'Bolzengeometrie aus der Bolzendatei auslesen
            i = 0
            ' Second read of the same bolt line, now for geometry; the same length rules as the
            ' first read apply.
            BoltNr = 0

            Try
                FileOpen(1, StartupPath & "dalnono.bib", OpenMode.Input)
                Do While Not EOF(1)
                    Input(1, Id)
                    BName = Id.Substring(0, 25).Trim
                    If BName = _Bolzen_Name And i = 0 Then
                        i = 1
                        BoltNr = Convert.ToInt32(Id.Substring(25, 10).Trim)
                        t = Convert.ToInt32(Id.Substring(235, 5).Trim)
                        ' Overwrites _Fuge for every size.
                        _Fuge = Val(Id.Substring(240, 9))
                        a(0) = Id.Substring(55, 10).Trim
                        a(1) = Id.Substring(65, 10).Trim
                        a(2) = Id.Substring(185, 10).Trim
                        a(3) = Id.Substring(195, 10).Trim
                        a(4) = Id.Substring(235, 5).Trim
                        a(5) = Id.Substring(25, 10).Trim
                        a(6) = Id.Substring(95, 10).Trim
                        ' These four values are multiplied by 1000 and written without decimals.
                        a(6) = ToTex(Val(a(6)) * 1000, 0).Trim
                        a(7) = Id.Substring(105, 10).Trim
                        a(7) = ToTex(Val(a(7)) * 1000, 0).Trim
                        a(8) = Id.Substring(115, 10).Trim
                        a(8) = ToTex(Val(a(8)) * 1000, 0).Trim
                        a(9) = Id.Substring(215, 10).Trim
                        a(9) = ToTex(Val(a(9)) * 1000, 0).Trim
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                Id = "Fehler"
            Finally
                FileClose(1)
            End Try

            Text(26) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(5, " ")
            Text(27) = a(5).PadLeft(5, " ")
            Text(28) = a(6).PadLeft(10, " ") + a(7).PadLeft(10, " ") + a(8).PadLeft(10, " ") + a(9).PadLeft(10, " ")

            For i = 0 To 11
                a(i) = ""
            Next i

            'Randabstand der Bolzen
            If _KoSta <= 2 And Index < 5 Then
                ' c is the distance from the column faces to the bolt axes: Index 5, the largest
                ' size, always gets 60, as does any _KoSta above 2, plus deltaCover; e.g. _KoSta 2
                ' at Index 3 with deltaCover 0 gives 50.
                c = 50
            Else
                c = 60
            End If
            c += _deltaCover

            'Bolzenkoordinaten
            If _Art_Bef = 1 Then
                ' Coordinates are measured from one column corner: outer bolts sit c from the
                ' faces and middle bolts at half width. Layout 1 with a = b = 0.4 and c = 50
                ' writes (50.0, 50.0), (350.0, 50.0), (50.0, 350.0) and (350.0, 350.0). k is left
                ' at the first line after the coordinates.
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(31) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(32) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 33
            End If

            If _Art_Bef = 2 Then
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(31) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(32) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(33) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(34) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 35
            End If

            If _Art_Bef = 3 Then
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(31) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(32) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(33) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(34) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 35
            End If

            If _Art_Bef = 4 Then
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(31) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(32) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(33) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(34) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(35) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(36) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 37
            End If

            If _Art_Bef = 5 Then
                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 31
            End If

            If _Art_Bef = 6 Then
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 31
            End If

            If _Art_Bef = 7 Then
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(31) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                ' Four bolts along b split the clear width into thirds: b = 0.5 and c = 50 give y
                ' = 183.3 and 316.7.
                a(1) = ToTex(c + (_Stu_b * 1000 - 2 * c) / 3, 1).Trim
                Text(32) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c + (_Stu_b * 1000 - 2 * c) / 3, 1).Trim
                Text(33) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c + (_Stu_b * 1000 - 2 * c) / 3 * 2, 1).Trim
                Text(34) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c + (_Stu_b * 1000 - 2 * c) / 3 * 2, 1).Trim
                Text(35) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(36) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a / 2 * 1000, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(37) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(38) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 39
            End If

            If _Art_Bef = 8 Then
                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c + (_Stu_a * 1000 - 2 * c) / 3, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(30) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c + (_Stu_a * 1000 - 2 * c) / 3 * 2, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(31) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(c, 1).Trim
                Text(32) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(33) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b / 2 * 1000, 1).Trim
                Text(34) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(35) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c + (_Stu_a * 1000 - 2 * c) / 3, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(36) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(c + (_Stu_a * 1000 - 2 * c) / 3 * 2, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(37) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                a(0) = ToTex(_Stu_a * 1000 - c, 1).Trim
                a(1) = ToTex(_Stu_b * 1000 - c, 1).Trim
                Text(38) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 39
            End If
            'für Kreisstütze
            If _Art_Bef = 9 Then
                ' The circular layout writes one line: the bolt circle diameter a * 1000 - 2c and
                ' the start angle in radians with five decimals, so 45 gives 0.78540.
                a(0) = ToTex(_Stu_a * 1000 - 2 * c, 1).Trim
                a(1) = ToTex(_CircleColumn_StartAngle * Math.PI / 180, 5).Trim ' begrenzung auf 5 Stellen nach dem Punkt
                Text(29) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ")

                k = 30
            End If


#Region "Lastdaten"
            ' Load section; each following line is one load case.
            Text(k) = Str(7).PadLeft(5, " ")

            ' Takes every row except the last, capped at 50 lines, and keeps the last row for the
            ' two montage cases; a table with one row writes no lines here.
            For j = 0 To Math.Min(_DataLoadTable.Count - 2, 49)
                k += 1
                a(0) = "1"
                ' N is written with reversed sign and times 1000, moments times 1000000 and shears
                ' times 1000; the leading 1 differs from the 2 of the montage lines.
                a(1) = ToTex(_DataLoadTable(j).N * -1000, 0)
                a(2) = ToTex(_DataLoadTable(j).Mx * 1000 * 1000, 0).Trim
                a(3) = ToTex(_DataLoadTable(j).My * 1000 * 1000, 0).Trim

                a(4) = ToTex(_DataLoadTable(j).Vx * 1000, 0)
                a(5) = ToTex(_DataLoadTable(j).Vy * 1000, 0)
                a(6) = "0."
                a(7) = "0."
                a(8) = ToTex(_CharacteristicFactor, 2)
                Text(k) = a(0).PadLeft(5, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ") + a(5).PadLeft(10, " ") + a(6).PadLeft(10, " ") + a(7).PadLeft(10, " ") + a(8).PadLeft(10, " ")

                For i = 0 To 11
                    a(i) = ""
                Next i
            Next j

            'Montagelastfall (EG + Wx)
            If _MontageLoadTable.Count < 1 Then _MontageLoadTable.Add(New LoadCase)
            ' Reuses the first montage entry when it exists, so earlier values are overwritten.
            Dim MLC As LoadCase = _MontageLoadTable(0)
            k += 1
            ' vws and f_s switch the wind and self-weight terms on or off.
            If _Wind = 1 Then
                vws = 1.0
            Else
                vws = 0.0
            End If
            If _EgGewicht = 1 Then
                f_s = 1.0
            Else
                f_s = 0.0
            End If

            ' j is the index of the last load row, which must exist.
            j = _DataLoadTable.Count - 1

            a(0) = "2"

            ' The comment text is the factor with two decimals, a middle dot (character 183),
            ' (EG+Wx)+, 1 formatted with one decimal, the dot again, and Z in double quotes, e.g.
            ' 1.35·(EG+Wx)+1.0·"Z".
            MLC.Commend = String.Format("{0}{3}(EG+Wx)+{1}{3}{2}Z{2}", _Mon_Sav.ToString("N2"), (1).ToString("N1"), Convert.ToChar(34).ToString, Convert.ToChar(183).ToString)

            ' The stored N is self weight minus the table N; the file gets the same value times
            ' 1000, which matches the sign flip of the lines above.
            MLC.N = EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 0, 0) * f_s - _DataLoadTable(j).N
            a(1) = ToTex((EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 0, 0) * f_s - _DataLoadTable(j).N) * 1000, 0)

            MLC.Mx = _DataLoadTable(j).Mx
            a(2) = ToTex(_DataLoadTable(j).Mx * 1000 * 1000, 0).Trim

            ' Wind in x: the moment about y uses EgVM with xy 2 and the shear in x uses xy 1, both
            ' taking depth b for rectangles, each added to the value of the last row.
            MLC.My = EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 1, 2) * vws + _DataLoadTable(j).My
            a(3) = ToTex((EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 1, 2) * vws + _DataLoadTable(j).My) * 1000 * 1000, 0).Trim

            MLC.Vx = EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 2, 1) * vws + _DataLoadTable(j).Vx
            a(4) = ToTex((EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 2, 1) * vws + _DataLoadTable(j).Vx) * 1000, 0)

            MLC.Vy = _DataLoadTable(j).Vy
            a(5) = ToTex(_DataLoadTable(j).Vy * 1000, 0)

            a(6) = "0."
            a(7) = "0."

            a(8) = ToTex(_CharacteristicFactor, 2)

            Text(k) = a(0).PadLeft(5, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ") + a(5).PadLeft(10, " ") + a(6).PadLeft(10, " ") + a(7).PadLeft(10, " ") + a(8).PadLeft(10, " ")
            For i = 0 To 11
                a(i) = ""
            Next i

            'Montagelastfall (EG + Wy)
            If _MontageLoadTable.Count < 2 Then _MontageLoadTable.Add(New LoadCase)
            ' Second montage case, following the same pattern with wind in y.
            Dim BLC As LoadCase = _MontageLoadTable(1)
            k += 1
            a(0) = "2"

            BLC.Commend = String.Format("{0}{3}(EG+Wy)+{1}{3}{2}Z{2}", _Mon_Sav.ToString("N2"), (1).ToString("N1"), Convert.ToChar(34).ToString, Convert.ToChar(183).ToString)

            BLC.N = EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 0, 0) * f_s - _DataLoadTable(j).N
            a(1) = ToTex((EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 0, 0) * f_s - _DataLoadTable(j).N) * 1000, 0)

            ' Wind in y: the moment about x and the shear in y both use width a (xy 1 for the
            ' moment, xy 2 for the shear).
            BLC.Mx = EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 1, 1) * vws + _DataLoadTable(j).Mx
            a(2) = ToTex((EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 1, 1) * vws + _DataLoadTable(j).Mx) * 1000 * 1000, 0).Trim

            BLC.My = _DataLoadTable(j).My
            a(3) = ToTex(_DataLoadTable(j).My * 1000 * 1000, 0).Trim

            BLC.Vx = _DataLoadTable(j).Vx
            a(4) = ToTex(_DataLoadTable(j).Vx * 1000, 0)

            BLC.Vy = EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 2, 2) * vws + _DataLoadTable(j).Vy
            a(5) = ToTex((EgVM(_Stu_h, _Stu_a, _Stu_b, _Mon_Sav, 2, 2) * vws + _DataLoadTable(j).Vy) * 1000, 0)

            a(6) = "0."
            a(7) = "0."
            a(8) = ToTex(_CharacteristicFactor, 2)

            Text(k) = a(0).PadLeft(5, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ") + a(5).PadLeft(10, " ") + a(6).PadLeft(10, " ") + a(7).PadLeft(10, " ") + a(8).PadLeft(10, " ")
            For i = 0 To 11
                a(i) = ""
            Next i
#End Region

            ' A blank line ends the load section.
            k += 1
            Text(k) = ""

            k += 1
            ' 1 when any side is bounded, 2 when none is.
            If _l_ja = 1 Or _r_ja = 1 Or _o_ja = 1 Or _u_ja = 1 Then
                Text(k) = "1".PadLeft(5, " ")
            Else
                Text(k) = "2".PadLeft(5, " ")
            End If

            k += 1
            Text(k) = Str(8).PadLeft(5, " ")
            k += 1
            Text(k) = Str(12).PadLeft(5, " ")


            k += 1
            'Fundamentrandabstände
            If _Art_Bef < 9 Then

                ' Foundation edge distances from the bolt axes in the order l, r, u, o: distance
                ' times 1000 plus c, with one decimal, while unbounded sides get 1.0E+04. _Fu_l =
                ' 0.2 with c = 50 writes 250.0.
                If _l_ja = 1 Then
                    a(0) = ToTex(_Fu_l * 1000 + c, 1).Trim
                Else
                    a(0) = "1.0E+04"
                End If
                If _r_ja = 1 Then
                    a(1) = ToTex(_Fu_r * 1000 + c, 1).Trim
                Else
                    a(1) = "1.0E+04"
                End If
                If _u_ja = 1 Then
                    a(2) = ToTex(_Fu_u * 1000 + c, 1).Trim
                Else
                    a(2) = "1.0E+04"
                End If

                If _o_ja = 1 Then
                    a(3) = ToTex(_Fu_o * 1000 + c, 1).Trim
                Else
                    a(3) = "1.0E+04"
                End If

                ' Layout 5 has its bolts at half width, so the left and right distances add a *
                ' 1000 / 2 instead of c.
                If _Art_Bef = 5 Then
                    If _l_ja = 1 Then
                        a(0) = ToTex(_Fu_l * 1000 + (_Stu_a * 1000) / 2, 1).Trim
                    Else
                        a(0) = "1.0E+04"
                    End If
                    If _r_ja = 1 Then
                        a(1) = ToTex(_Fu_r * 1000 + (_Stu_a * 1000) / 2, 1).Trim
                    Else
                        a(1) = "1.0E+04"
                    End If
                End If

                ' Layout 6 likewise uses half depth for the lower and upper sides.
                If _Art_Bef = 6 Then
                    If _u_ja = 1 Then
                        a(2) = ToTex(_Fu_u * 1000 + (_Stu_b * 1000) / 2, 1).Trim
                    Else
                        a(2) = "1.0E+04"
                    End If
                    If _o_ja = 1 Then
                        a(3) = ToTex(_Fu_o * 1000 + (_Stu_b * 1000) / 2, 1).Trim
                    Else
                        a(3) = "1.0E+04"
                    End If
                End If
            Else
                Dim AA, BB As PointF
                ' AA and BB collect the smallest and largest bolt coordinates relative to the
                ' column centre; starting at 0 keeps AA at or below 0 and BB at or above 0.
                AA = New PointF(0.0F, 0.0F)
                BB = New PointF(0.0F, 0.0F)

                'Radius der Bolzen in der Kreisstütze
                Dim rad = _Stu_a * 1000 / 2 - c
                'Winkel zwischen den Bolzen
                Dim cAngleCircle = 360 / _CircleColumn_ReinCount
                ' Example: a = 0.5 and c = 50 give rad 200; four bars starting at 45° are spaced
                ' 90° apart with coordinates ±141.4.
                Dim boltAngle, boltX, boltY As Double

                For ReinIndex As Integer = 0 To _CircleColumn_ReinCount
                    'Winkel des Bolzens
                    boltAngle = (_CircleColumn_StartAngle + cAngleCircle * (ReinIndex - 1)) * Math.PI / 180
                    'x-Koordinate vom Mittelpunkt der Kreisstütze
                    boltX = rad * Math.Cos(boltAngle)
                    'y-Koordinate vom Mittelpunkt der Kreisstütze
                    boltY = rad * Math.Sin(boltAngle)

                    'größte Koordinaten
                    BB.X = Math.Max(BB.X, boltX)
                    BB.Y = Math.Max(BB.Y, boltY)

                    'kleinste Koordinaten
                    AA.X = Math.Min(AA.X, boltX)
                    AA.Y = Math.Min(AA.Y, boltY)
                Next


                ' Distance from the edge to the outermost bolt: edge to centre is (distance + a/2)
                ' * 1000, and AA.X (negative) or BB.X moves it to the bolt. With _Fu_l = 0.3 and
                ' the bars above this is 550 - 141.4 = 408.6.
                If _l_ja = 1 Then
                    a(0) = ToTex((_Fu_l + (_Stu_a / 2)) * 1000 + AA.X, 1).Trim
                Else
                    a(0) = "1.0E+04"
                End If
                If _r_ja = 1 Then
                    a(1) = ToTex((_Fu_r + (_Stu_a / 2)) * 1000 - BB.X, 1).Trim
                Else
                    a(1) = "1.0E+04"
                End If
                If _u_ja = 1 Then
                    a(2) = ToTex((_Fu_u + (_Stu_a / 2)) * 1000 + AA.Y, 1).Trim
                Else
                    a(2) = "1.0E+04"
                End If

                If _o_ja = 1 Then
                    a(3) = ToTex((_Fu_o + (_Stu_a / 2)) * 1000 - BB.Y, 1).Trim
                Else
                    a(3) = "1.0E+04"
                End If

            End If

            ' The line ends with the two bolt values read earlier, the foundation depth times 1000
            ' and a fixed 0.
            a(4) = le_alpha_1
            a(5) = ToTex(_Fu_d * 1000, 1).Trim
            a(6) = le_a
            a(7) = "0."
            Text(k) = a(0).PadLeft(10, " ") + a(1).PadLeft(10, " ") + a(2).PadLeft(10, " ") + a(3).PadLeft(10, " ") + a(4).PadLeft(10, " ") + a(5).PadLeft(10, " ") + a(6).PadLeft(10, " ") + a(7).PadLeft(10, " ")
            For i = 0 To 11
                a(i) = ""
            Next i

            k += 1
            ' Last line of the block: _Fuge + ds/2 with one decimal (30 and ds 20 give 40.0),
            ' followed by the norm code.
            a(0) = ToTex(_Fuge + ds / 2, 1).Trim
            'Norm
            Select Case _Norm
                Case Data_Element.eNorm.EC2_GER, Data_Element.eNorm.EC2_ITA
                    a(1) = "1"
                Case Data_Element.eNorm.ETA, Data_Element.eNorm.EOTA_TR20_2012
                    a(1) = "2"
            End Select

            Text(k) = a(0).PadLeft(10, " ") + a(1).PadLeft(5, " ")

            'Eingabedatei fortschreiben
            Try
                FileOpen(1, StartupPath & "input", OpenMode.Append)

                For i = 14 To k
                    PrintLine(1, Text(i))
                Next i

                ' After the fifth size, a closing " 1" line and two blank lines end the file.
                If Index = BoltSizeCount Then
                    PrintLine(1, Str(1).PadLeft(5, " "))
                    PrintLine(1, " ")
                    PrintLine(1, " ")
                End If

            Catch

            Finally
                FileClose(1)
            End Try

        Next

        ' Makes StartupPath the working directory so the started programs inherit it.
        If Not StartupPath = System.IO.Directory.GetCurrentDirectory & "\" Then System.IO.Directory.SetCurrentDirectory(StartupPath)

        Try
            ' The programs run in turn; Shell waits up to 100000 ms before returning, and any
            ' exception is ignored so the next program still starts.
            Call Shell(StartupPath & "dblw-bp.exe", AppWinStyle.MinimizedFocus, True, 100000)
        Catch

        End Try

        Try
            Call Shell(StartupPath & "dblw-mon.exe", AppWinStyle.MinimizedFocus, True, 100000)
        Catch

        End Try


        Try
            Call Shell(StartupPath & "dblw-end.exe", AppWinStyle.MinimizedFocus, True, 100000)
        Catch

        End Try

        'Ergebnisdateien lesen
        GetResult()

        ' Lets the next Clear reset the input tables; the messages are published afterwards.
        _DoClear = True
        _msgList.Update()
    End Sub

    ''' <summary>
    ''' Loads the six result files and warns 2001 when any of them has fewer than five entries. Only
    ''' when both status sums are true does it select the governing bolt and, for each state, the
    ''' governing load case and failure mode. Otherwise it adds error 1003, and _SelectedBolt stays
    ''' as Clear left it.
    ''' </summary>
    Private Sub GetResult()
        _Status_MON.Load(StartupPath & "status-mon")
        _Status_END.Load(StartupPath & "status-end")

        _Geometry_MON.Load(StartupPath & "Geom_mon")
        _Geometry_END.Load(StartupPath & "Geom_end")
        _OutResult_MON.Load(StartupPath & "Out_mon")
        _OutResult_END.Load(StartupPath & "Out_end")

        If _Status_MON.Count < 5 Or _
           _Status_END.Count < 5 Or _
           _Geometry_MON.Count < 5 Or _
           _Geometry_END.Count < 5 Or _
           _OutResult_MON.Count < 5 Or _
           _OutResult_END.Count < 5 Then
            _msgList.SetWarning(2001)
        End If

        ' And evaluates both operands; both states must pass before a bolt is selected.
        If _Status_MON.SumStatus And _Status_END.SumStatus Then
            Dim RowIndex As Integer
            Dim MaxValueIndex As Integer
            Dim MaxValue As Double
            _Ok = True

            _SelectedBolt = New Selected_Bolt
            'der größere der beiden Bolzen ist maßgebend
            If _Status_MON.SelectBolt > _Status_END.SelectBolt Then
                ' The greater of the two SelectBolt values is used for both states.
                _SelectedBolt.Caption = _Status_MON.SelectBolt
            Else
                _SelectedBolt.Caption = _Status_END.SelectBolt
            End If

            ' The row whose caption matches in the end results gives RowIndex, which then indexes
            ' the montage and end lists alike; without a match the two states are not filled.
            For RowIndex = 0 To _OutResult_END.Count - 1
                If _SelectedBolt.Caption = _OutResult_END(RowIndex).Caption Then
                    '# Montage
                    MaxValue = 0
                    ' Scans the 12 columns of each load case's status row. The largest value above
                    ' 0 picks the governing load case and failure mode index, e.g. 0.93 at case 2,
                    ' column 5 gives case 2 and mode 5; if no value is above 0, both stay 0.
                    ' Values above 0.01 enter FailureList.
                    MaxValueIndex = 0


                    With _SelectedBolt.MONTAGE
                        .Definitive_LoadCase = 0
                        .Geometry = _Geometry_MON(RowIndex)
                        .Status = _Status_MON(RowIndex)
                        .Result = _OutResult_MON(RowIndex)
                        Dim i As Integer
                        Dim a As Integer
                        For i = 0 To .Status.Count - 1
                            For a = 0 To 11
                                If .Status(i)(a) > MaxValue Then
                                    MaxValue = .Status(i)(a)
                                    MaxValueIndex = a
                                    .Definitive_LoadCase = i
                                End If
                                If .Status(i)(a) > 0.01 Then
                                    .FailureList.Add(CType(a, eFailureMode))
                                End If
                            Next
                        Next
                        If Not .Definitive_LoadCase < 0 Then
                            .Geometry_LoadCase = .Geometry(.Definitive_LoadCase)
                            .Status_LoadCase = .Status(.Definitive_LoadCase)
                            .Result_LoadCase = .Result(.Definitive_LoadCase)
                            .Definitive_FailureMode = CType(MaxValueIndex, eFailureMode)
                        End If
                    End With


                    '# Einbauendzustand
                    MaxValue = 0
                    ' Same scan for the end state; here each mode is added to FailureList only
                    ' once.
                    MaxValueIndex = 0

                    With _SelectedBolt.END_CONDITION
                        .Definitive_LoadCase = 0
                        .Geometry = _Geometry_END(RowIndex)
                        .Status = _Status_END(RowIndex)
                        .Result = _OutResult_END(RowIndex)
                        Dim i As Integer
                        Dim a As Integer
                        For i = 0 To .Status.Count - 1
                            For a = 0 To 11
                                If .Status(i)(a) > MaxValue Then
                                    MaxValue = .Status(i)(a)
                                    MaxValueIndex = a
                                    .Definitive_LoadCase = i
                                End If
                                If .Status(i)(a) > 0.01 And Not .FailureList.Contains(CType(a, eFailureMode)) Then
                                    .FailureList.Add(CType(a, eFailureMode))
                                End If
                            Next
                        Next
                        If Not .Definitive_LoadCase < 0 Then
                            .Geometry_LoadCase = .Geometry(.Definitive_LoadCase)
                            .Status_LoadCase = .Status(.Definitive_LoadCase)
                            .Result_LoadCase = .Result(.Definitive_LoadCase)
                            .Definitive_FailureMode = CType(MaxValueIndex, eFailureMode)
                        End If

                    End With

                    Exit For

                End If
            Next

            ' The geometry check runs on the selected caption. Information 3001 appears only
            ' when that check passes, the type is H or MH, there is no tension reinforcement
            ' (Bew_Zug = 0), and steel failure governs neither state.
            If check_ab_ar(_SelectedBolt.Caption) Then
                If (_Bolzen_Typ = eBolzenTyp.HAB_H Or _Bolzen_Typ = eBolzenTyp.HAB_MH) And _
                   _Bew_Zug = 0 And _
                   _SelectedBolt.MONTAGE.Definitive_FailureMode <> eFailureMode.Steel_Failure And _
                   _SelectedBolt.END_CONDITION.Definitive_FailureMode <> eFailureMode.Steel_Failure Then
                    _msgList.SetInformation(3001)
                End If
            End If

            'HCC Typ
            GetHCCTyp()
            'minimale und maximale Ankerkraft
            GetMinMaxAnchorForces()
        Else
            ' Error 1003 when either status sum is false.
            _msgList.SetError(1003)

        End If
    End Sub

    Private Sub GetHCCTyp()
        ' Builds the caption from the last two characters of the bolt caption, with M when the
        ' caption contains an upper-case M: HAB H20 gives HCC 20 and HAB MS36 gives HCC M36.
        If _SelectedBolt.Caption.IndexOf("M") < 0 Then
            _SelectedHCC_Caption = "HCC " & _SelectedBolt.Caption.Substring(_SelectedBolt.Caption.Length - 2)
        Else
            _SelectedHCC_Caption = "HCC M" & _SelectedBolt.Caption.Substring(_SelectedBolt.Caption.Length - 2)
        End If
    End Sub
    ''' <summary>
    ''' Finds the smallest and largest anchor force over all load cases of both states, seeded from
    ''' the first montage value with caption M 1. Strict comparisons keep the first case on ties,
    ''' and end-state values replace montage ones only when strictly beyond them. Any exception ends
    ''' the scan and keeps the values found so far.
    ''' </summary>
    Private Sub GetMinMaxAnchorForces()
        Dim i As Integer
        Dim a As Integer
        Try
            _MinAnchorFores.Value = _SelectedBolt.MONTAGE.Geometry(0).AnchorForce(0)
            _MinAnchorFores.Caption = "M 1"
            _MaxAnchorFores.Value = _MinAnchorFores.Value
            _MaxAnchorFores.Caption = _MinAnchorFores.Caption

            For i = 0 To _SelectedBolt.MONTAGE.Geometry.Count - 1
                For a = 0 To _SelectedBolt.MONTAGE.Geometry(i).AnchorForce.Count - 1
                    If _SelectedBolt.MONTAGE.Geometry(i).AnchorForce(a) < _MinAnchorFores.Value Then
                        _MinAnchorFores.Value = _SelectedBolt.MONTAGE.Geometry(i).AnchorForce(a)
                        _MinAnchorFores.Caption = "M " & (i + 1).ToString
                    End If
                    If _SelectedBolt.MONTAGE.Geometry(i).AnchorForce(a) > _MaxAnchorFores.Value Then
                        _MaxAnchorFores.Value = _SelectedBolt.MONTAGE.Geometry(i).AnchorForce(a)
                        _MaxAnchorFores.Caption = "M " & (i + 1).ToString
                    End If
                Next
            Next
            For i = 0 To _SelectedBolt.END_CONDITION.Geometry.Count - 1
                For a = 0 To _SelectedBolt.END_CONDITION.Geometry(i).AnchorForce.Count - 1
                    If _SelectedBolt.END_CONDITION.Geometry(i).AnchorForce(a) < _MinAnchorFores.Value Then
                        _MinAnchorFores.Value = _SelectedBolt.END_CONDITION.Geometry(i).AnchorForce(a)
                        _MinAnchorFores.Caption = "E " & (i + 1).ToString
                    End If
                    If _SelectedBolt.END_CONDITION.Geometry(i).AnchorForce(a) > _MaxAnchorFores.Value Then
                        _MaxAnchorFores.Value = _SelectedBolt.END_CONDITION.Geometry(i).AnchorForce(a)
                        _MaxAnchorFores.Caption = "E " & (i + 1).ToString
                    End If
                Next
            Next
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
