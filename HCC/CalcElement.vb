' Holds the input of one calculation (column and foundation geometry, concrete grades, options,
' single loads, a list of load cases) and the captions of the selected results, and writes and
' reads them as an XML fragment. GetXMLValues builds the fragment as a string, and SetXMLValues
' reads the same element names back into the private fields, bypassing the property setters. The
' load cases live in a LoadBasis collection, either Loads_GER or Loads_ITA depending on the norm.
' The Norm setter and SetXMLValues both choose that type. DataLoadTable supplies the typed list, a
' deep copy through binary serialization and a hook that turns one XML node into one LoadCase.
Option Strict Off
Option Explicit On

Imports SellaVia.Data
Imports System.IO

<Serializable()> Public Class Data_Element
    Inherits StructurePosition

    Implements System.IDisposable

    ''' <summary>
    ''' Norms are written to XML by member name and read back by name, so renaming a member makes
    ''' older files fail to parse, while changing a number does not.
    ''' </summary>
    Public Enum eNorm
        DIN = 0
        EC2_GER = 1
        EC2_ITA = 2
        ' Code 2 of the solver input; no form of this version selects them.
        ETA = 3
        EOTA_TR20_2012 = 4
    End Enum

    ''' <summary>
    ''' ReadOnly: Kennzeichnung des Daten-Typ's - Wird für clsDX und clsXML benötigt
    ''' </summary>
    ''' <remarks></remarks>
    Shared ReadOnly Property Data_TAG As String = String.Concat(Application.ProductName, "_CALCULATION")

    ''' <summary>
    ''' Loads starts as Nothing and Bolzen_Name as "Auto". GetXMLValues calls members on both, so
    ''' set Norm first; setting Norm creates a load list.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Defaults here are what a new element carries until a setter or SetXMLValues overwrites them.
    ''' </summary>
    Private _Anzahl As Integer = 1

    '--> Stütze            
    Private _Stu_a As Double = 0.3
    Private _Stu_b As Double = 0.3
    Private _Stu_k As Double = 15.0
    Private _Stu_h As Double = 3.0
    Private _Stu_Beton As String = "C30/37"

    '--> Fundament
    Private _Fu_d As Double = 0.8
    Private _Fu_c As Double = 25.0
    Private _CircleColumn_ReinCount As Integer = 4
    ''' <summary>
    ''' Ring count and start angle are written and read only when _Art_Bef is 9, so for any other
    ''' value the defaults 4 and 45 stay in place.
    ''' </summary>
    Private _CircleColumn_StartAngle As Single = 45

    'DIN18800-6 --> optimal Konstruktionsbewehrung
    Private _deltaCover As Single = 0

    '--> Stellung
    Private _Fu_l As Double
    Private _Fu_r As Double
    Private _Fu_o As Double
    Private _Fu_u As Double
    Private _l_ja As Integer
    Private _r_ja As Integer
    Private _o_ja As Integer
    Private _u_ja As Integer
    ''' <summary>
    ''' The column and foundation grades default to different strings; SetXMLValues uses the same
    ''' strings as fallbacks and trims what it reads.
    ''' </summary>
    Private _Fu_Beton As String = "C20/25"

    '--> Monier Lasten
    Private _Wind As Integer = 1
    ''' <summary>
    ''' Reset to 0 whenever Wind is set to anything other than 1. Setting Wind back to 1 does not
    ''' restore the old value.
    ''' </summary>
    Private _WindLast As Double
    Private _EgGewicht As Integer = 1
    Private _Mon_N As Double
    Private _Mon_Vx As Double
    Private _Mon_Vy As Double
    Private _Mon_Mx As Double
    Private _Mon_My As Double
    Private _Mon_Sav As Double = 1.0

    '--> Endauflagerung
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

    '--> Optionen
    Private _KoSta As Integer = 1
    Private _Bolzen_Typ As Integer = 0
    Private _Bolzen_Name As String = "Auto"
    Private _Bew_Zug As Integer = 0
    Private _Bew_Quer As Integer = 0
    Private _Bew_Typ As Integer = 0
    Private _Art_Bef As Integer = 1
    Private _Norm As eNorm = eNorm.DIN
    Private _reOK As Integer
    Private _PosBem As String = String.Empty
    ''' <summary>
    ''' Typed as DataLoadTable but exposed as LoadBasis; it stays Nothing until Norm, Loads or
    ''' SetXMLValues assigns a list.
    ''' </summary>
    Private _Loads As DataLoadTable = Nothing

    '--> Optionen HCC
    Private _UnCrackedConcrete As Boolean = False
    Private _CharacteristicFactor As Double = 1.4
    Private _CalWithDesignValues As Boolean = True
    ''' <summary>
    ''' A Byte, so a value above 255 read from the HCC element overflows on conversion.
    ''' </summary>
    Private _HCC_TELRARIA As Byte = 0
    Private _CalLinear As Byte = 0


    Private _SelectedBolt_Caption As String = String.Empty
    Private _SelectedBolt_Count As Integer = 0
    Private _SelectedHCC_Caption As String = String.Empty

    Public Property Anzahl() As Integer
        Get
            Anzahl = _Anzahl
        End Get
        Set(ByVal Value As Integer)
            _Anzahl = Value
        End Set
    End Property

    Public Property PosBem() As String
        Get
            PosBem = _PosBem
        End Get
        Set(ByVal Value As String)
            _PosBem = Value
        End Set
    End Property

    Public Property Stu_a() As Double
        Get
            Stu_a = _Stu_a
        End Get
        Set(ByVal Value As Double)
            _Stu_a = Value
        End Set
    End Property

    Public Property Stu_b() As Double
        Get
            Stu_b = _Stu_b
        End Get
        Set(ByVal Value As Double)
            _Stu_b = Value
        End Set
    End Property

    Public Property Stu_k() As Double
        Get
            Stu_k = _Stu_k
        End Get
        Set(ByVal Value As Double)
            _Stu_k = Value
        End Set
    End Property

    Public Property Stu_h() As Double
        Get
            Stu_h = _Stu_h
        End Get
        Set(ByVal Value As Double)
            _Stu_h = Value
        End Set
    End Property

    Public Property Fu_d() As Double
        Get
            Fu_d = _Fu_d
        End Get
        Set(ByVal Value As Double)
            _Fu_d = Value
        End Set
    End Property

    Public Property Fu_c() As Double
        Get
            Fu_c = _Fu_c
        End Get
        Set(ByVal Value As Double)
            _Fu_c = Value
        End Set
    End Property

    Public Property Fu_l() As Double
        Get
            Fu_l = _Fu_l
        End Get
        Set(ByVal Value As Double)
            _Fu_l = Value
        End Set
    End Property

    Public Property Fu_r() As Double
        Get
            Fu_r = _Fu_r
        End Get
        Set(ByVal Value As Double)
            _Fu_r = Value
        End Set
    End Property

    Public Property Fu_o() As Double
        Get
            Fu_o = _Fu_o
        End Get
        Set(ByVal Value As Double)
            _Fu_o = Value
        End Set
    End Property

    Public Property Fu_u() As Double
        Get
            Fu_u = _Fu_u
        End Get
        Set(ByVal Value As Double)
            _Fu_u = Value
        End Set
    End Property

    Public Property l_ja() As Integer
        Get
            l_ja = _l_ja
        End Get
        Set(ByVal Value As Integer)
            _l_ja = Value
        End Set
    End Property


    Public Property r_ja() As Integer
        Get
            r_ja = _r_ja
        End Get
        Set(ByVal Value As Integer)
            _r_ja = Value
        End Set
    End Property

    Public Property o_ja() As Integer
        Get
            o_ja = _o_ja
        End Get
        Set(ByVal Value As Integer)
            _o_ja = Value
        End Set
    End Property

    Public Property u_ja() As Integer
        Get
            u_ja = _u_ja
        End Get
        Set(ByVal Value As Integer)
            _u_ja = Value
        End Set
    End Property

    ''' <summary>
    ''' Get or Set die Anzhal der Bewehrung bei einer Kreisstütze
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CircleColumn_ReinCount() As Integer
        Get
            Return _CircleColumn_ReinCount
        End Get
        Set(ByVal value As Integer)
            _CircleColumn_ReinCount = value
        End Set
    End Property

    ''' <summary>
    ''' Get or Set der Startwinkel der Bewehrung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CircleColumn_StartAngle() As Single
        Get
            Return _CircleColumn_StartAngle
        End Get
        Set(ByVal value As Single)
            _CircleColumn_StartAngle = value
        End Set
    End Property

    Public Property deltaCover() As Single
        Get
            Return _deltaCover
        End Get
        Set(ByVal value As Single)
            _deltaCover = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt alle Lastfälle aus oder setzt sie
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Loads() As LoadBasis
        Get
            ' With Option Strict Off this narrows from DataLoadTable to LoadBasis at run time, so
            ' a plain DataLoadTable stored here would throw InvalidCastException.
            Return _Loads
        End Get
        Set(ByVal Value As LoadBasis)
            ' Replaces the list outright. Unlike the Norm setter, it neither copies nor disposes
            ' the previous list.
            _Loads = Value
        End Set
    End Property

    Public Property Wind() As Integer
        Get
            Wind = _Wind
        End Get
        Set(ByVal Value As Integer)
            _Wind = Value
            ' Any value other than 1 clears the wind load; for example, Wind = 0 sets WindLast to
            ' 0.
            If _Wind <> 1 Then _WindLast = 0
        End Set
    End Property

    Public Property WindLast() As Double
        Get
            WindLast = _WindLast
        End Get
        Set(ByVal Value As Double)
            _WindLast = Value
        End Set
    End Property

    Public Property EgGewicht() As Integer
        Get
            EgGewicht = _EgGewicht
        End Get
        Set(ByVal Value As Integer)
            _EgGewicht = Value
        End Set
    End Property

    Public Property Mon_N() As Double
        Get
            Mon_N = _Mon_N
        End Get
        Set(ByVal Value As Double)
            _Mon_N = Value
        End Set
    End Property

    Public Property Mon_Vx() As Double
        Get
            Mon_Vx = _Mon_Vx
        End Get
        Set(ByVal Value As Double)
            _Mon_Vx = Value
        End Set
    End Property

    Public Property Mon_Vy() As Double
        Get
            Mon_Vy = _Mon_Vy
        End Get
        Set(ByVal Value As Double)
            _Mon_Vy = Value
        End Set
    End Property

    Public Property Mon_Mx() As Double
        Get
            Mon_Mx = _Mon_Mx
        End Get
        Set(ByVal Value As Double)
            _Mon_Mx = Value
        End Set
    End Property

    Public Property Mon_My() As Double
        Get
            Mon_My = _Mon_My
        End Get
        Set(ByVal Value As Double)
            _Mon_My = Value
        End Set
    End Property

    Public Property Mon_Sav() As Double
        Get
            Mon_Sav = _Mon_Sav
        End Get
        Set(ByVal Value As Double)
            _Mon_Sav = Value
        End Set
    End Property


    Public Property Stu_Beton() As String
        Get
            Stu_Beton = _Stu_Beton
        End Get
        Set(ByVal Value As String)
            _Stu_Beton = Value
        End Set
    End Property

    Public Property Fu_Beton() As String
        Get
            Fu_Beton = _Fu_Beton
        End Get
        Set(ByVal Value As String)
            _Fu_Beton = Value
        End Set
    End Property

    Public Property KoSta() As Integer
        Get
            KoSta = _KoSta
        End Get
        Set(ByVal Value As Integer)
            _KoSta = Value
        End Set
    End Property

    Public Property Bolzen_Typ() As Integer
        Get
            Bolzen_Typ = _Bolzen_Typ
        End Get
        Set(ByVal Value As Integer)
            _Bolzen_Typ = Value
        End Set
    End Property

    Public Property Bolzen_Name() As String
        Get
            Bolzen_Name = _Bolzen_Name
        End Get
        Set(ByVal Value As String)
            _Bolzen_Name = Value
        End Set
    End Property

    Public Property Bew_Zug() As Integer
        Get
            Bew_Zug = _Bew_Zug
        End Get
        Set(ByVal Value As Integer)
            _Bew_Zug = Value
        End Set
    End Property

    Public Property Bew_Quer() As Integer
        Get
            Bew_Quer = _Bew_Quer
        End Get
        Set(ByVal Value As Integer)
            _Bew_Quer = Value
        End Set
    End Property

    Public Property Bew_Typ() As Integer
        Get
            Bew_Typ = _Bew_Typ
        End Get
        Set(ByVal Value As Integer)
            _Bew_Typ = Value
        End Set
    End Property

    Public Property Art_Bef() As Integer
        Get
            Art_Bef = _Art_Bef
        End Get
        Set(ByVal Value As Integer)
            _Art_Bef = Value
        End Set
    End Property

    ''' <summary>
    ''' Norm -> Sofern die Norm geändert wird, so wird die verwendete Load automatisch an die neue Norm angepasst 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Norm() As eNorm
        Get
            Norm = _Norm
        End Get
        Set(ByVal Value As eNorm)
            ' An existing list is carried over into the new one, also when the norm stays the
            ' same. Only without a list is _Loads a new list holding one empty LoadCase.
            Dim oldLoad As LoadBasis = Nothing
            ' Keeps the current list so its cases and wizard can be moved into the list built for
            ' the new norm.
            If _Loads IsNot Nothing Then oldLoad = _Loads

            _Norm = Value
            Select Case _Norm
                ' For example, an old list with three cases gets a new Loads_GER(1) holding one
                ' empty case. That case is cleared below, the three old cases are added, and the
                ' old list ends up empty.
                Case Is = eNorm.DIN : _Loads = New Loads_GER(1)
                Case Is = eNorm.EC2_GER : _Loads = New Loads_GER(1)
                Case Is = eNorm.EC2_ITA : _Loads = New Loads_ITA(1)
            End Select

            If oldLoad IsNot Nothing Then
                ' The placeholder case from the constructor is removed, so the new list holds
                ' exactly the old cases in their old order.
                _Loads.Clear()
                For i As Integer = 0 To oldLoad.Count - 1
                    _Loads.Add(oldLoad(i))
                Next
                ' The wizard object is shared by reference and is not copied.
                CType(_Loads, LoadBasis).LoadCombiWizard = oldLoad.LoadCombiWizard

                ' Dispose only clears the old collection; the LoadCase objects stay alive because
                ' the new list now references them.
                oldLoad.Dispose()
                oldLoad = Nothing
            End If

        End Set
    End Property

    Public Property reOK() As Integer
        Get
            reOK = _reOK
        End Get
        Set(ByVal Value As Integer)
            _reOK = Value
        End Set
    End Property

    Public Property UnCrackedConcrete() As Boolean
        Get
            UnCrackedConcrete = _UnCrackedConcrete
        End Get
        Set(ByVal Value As Boolean)
            _UnCrackedConcrete = Value
        End Set
    End Property

    Public Property CharacteristicFactor() As Double
        Get
            CharacteristicFactor = _CharacteristicFactor
        End Get
        Set(ByVal Value As Double)
            _CharacteristicFactor = Value
        End Set
    End Property

    Public Property CalWithDesignValues() As Boolean
        Get
            CalWithDesignValues = _CalWithDesignValues
        End Get
        Set(ByVal Value As Boolean)
            _CalWithDesignValues = Value
        End Set
    End Property

    Public Property HCC_TELRARIA() As Byte
        Get
            HCC_TELRARIA = _HCC_TELRARIA
        End Get
        Set(ByVal Value As Byte)
            _HCC_TELRARIA = Value
        End Set
    End Property

    Public Property CalLinear() As Byte
        Get
            CalLinear = _CalLinear
        End Get
        Set(ByVal Value As Byte)
            _CalLinear = Value
        End Set
    End Property

    Public Property SelectedBolt_Caption() As String
        Get
            SelectedBolt_Caption = _SelectedBolt_Caption
        End Get
        Set(ByVal Value As String)
            _SelectedBolt_Caption = Value
        End Set
    End Property

    Public Property SelectedHCC_Caption() As String
        Get
            SelectedHCC_Caption = _SelectedHCC_Caption
        End Get
        Set(ByVal Value As String)
            _SelectedHCC_Caption = Value
        End Set
    End Property

    ''' <summary>
    ''' Get or Set Anzahl der selektierten Bolzen
    ''' </summary>
    ''' <value>0 wenn nicht verwendet</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SelectedBolt_Count As Integer
        Get
            Return _SelectedBolt_Count
        End Get
        Set(ByVal value As Integer)
            _SelectedBolt_Count = value
        End Set
    End Property

    ''' <summary>
    ''' Reads a fragment in the shape GetXMLValues writes. Parameter, Geometry, Loads and Loads_List
    ''' must exist, because their absence leaves nodeParent as Nothing and the next SelectSingleNode
    ''' call throws. Results and Wizard are optional.
    ''' </summary>
    Public Overrides Sub SetXMLValues(xmlNode As Xml.XmlNode)
        Dim newLoadList As DataLoadTable

        ' A missing node leaves every field unchanged.
        If xmlNode Is Nothing Then Exit Sub

        Dim nodeParent As Xml.XmlNode
        Dim nodeSub As Xml.XmlNode

        ' With Option Strict Off, each value from GetAttributes is converted implicitly to the
        ' field's type, using the current culture for numbers.
        Me.Position = GetAttributes(xmlNode.SelectSingleNode("Position"), "value", "Pos")
        _PosBem = GetAttributes(xmlNode.SelectSingleNode("PosBem"), "value", "-/-")
        _Anzahl = GetAttributes(xmlNode.SelectSingleNode("Anzahl"), "value", "-")

        ' Parameter is read before Geometry because the circle column fields there depend on
        ' _Art_Bef.
        nodeParent = xmlNode.SelectSingleNode("Parameter")

        ' Trim removes surrounding blanks so grade strings compare the same as the defaults.
        _Stu_Beton = GetAttributes(nodeParent.SelectSingleNode("Stu_Beton"), "value", "C30/37").Trim
        _Fu_Beton = GetAttributes(nodeParent.SelectSingleNode("Fu_Beton"), "value", "C20/25").Trim

        _KoSta = GetAttributes(nodeParent.SelectSingleNode("KoSta"), "value", "-")
        _Bolzen_Typ = GetAttributes(nodeParent.SelectSingleNode("Bolzen_Typ"), "value", "-")
        _Bolzen_Name = GetAttributes(nodeParent.SelectSingleNode("Bolzen_Name"), "value", "-")
        _Bew_Zug = GetAttributes(nodeParent.SelectSingleNode("Bew_Zug"), "value", "-")
        _Bew_Quer = GetAttributes(nodeParent.SelectSingleNode("Bew_Quer"), "value", "-")
        _Bew_Typ = GetAttributes(nodeParent.SelectSingleNode("Bew_Typ"), "value", "-")
        _Art_Bef = GetAttributes(nodeParent.SelectSingleNode("Art_Bef"), "value", "-")
        ' The parse ignores case, and writing _Norm directly skips the list migration of the Norm
        ' setter; the load list is rebuilt below for this norm instead.
        _Norm = [Enum].Parse(GetType(eNorm), GetAttributes(nodeParent.SelectSingleNode("Norm"), "value", "DIN"), True)
        _reOK = GetAttributes(nodeParent.SelectSingleNode("reOK"), "value", "-")
        _CharacteristicFactor = GetAttributes(nodeParent.SelectSingleNode("CharacteristicFactor"), "value", "1.4")
        _UnCrackedConcrete = GetAttributes(nodeParent.SelectSingleNode("UnCrackedConcrete"), "value", False.ToString)
        _CalWithDesignValues = GetAttributes(nodeParent.SelectSingleNode("CalWithDesignValues"), "value", True.ToString)
        ' The HCC element under Parameter holds HCC_TELRARIA and Linear holds CalLinear. The
        ' HCC element under Results is a different one.
        _HCC_TELRARIA = GetAttributes(nodeParent.SelectSingleNode("HCC"), "value", "0")
        _CalLinear = GetAttributes(nodeParent.SelectSingleNode("Linear"), "value", "0")

        ' Geometry holds the column, cover and foundation values plus the four side flags.
        nodeParent = xmlNode.SelectSingleNode("Geometry")
        _Stu_a = GetAttributes(nodeParent.SelectSingleNode("Stu_a"), "value", "-")
        _Stu_b = GetAttributes(nodeParent.SelectSingleNode("Stu_b"), "value", "-")
        _Stu_k = GetAttributes(nodeParent.SelectSingleNode("Stu_k"), "value", "-")
        _Stu_h = GetAttributes(nodeParent.SelectSingleNode("Stu_h"), "value", "-")
        _deltaCover = GetAttributes(nodeParent.SelectSingleNode("Stu_deltaCover"), "value", 0)
        ' Uses _Art_Bef as just read from Parameter, matching the same test in GetXMLValues.
        If _Art_Bef = 9 Then
            _CircleColumn_ReinCount = GetAttributes(nodeParent.SelectSingleNode("CircleColumn_ReinCount"), "value", 4)
            _CircleColumn_StartAngle = GetAttributes(nodeParent.SelectSingleNode("CircleColumn_StartAngle"), "value", 45)
        End If

        _Fu_d = GetAttributes(nodeParent.SelectSingleNode("Fu_d"), "value", "-")
        _Fu_c = GetAttributes(nodeParent.SelectSingleNode("Fu_c"), "value", "-")
        _Fu_l = GetAttributes(nodeParent.SelectSingleNode("Fu_l"), "value", "-")
        _Fu_r = GetAttributes(nodeParent.SelectSingleNode("Fu_r"), "value", "-")
        _Fu_o = GetAttributes(nodeParent.SelectSingleNode("Fu_o"), "value", "-")
        _Fu_u = GetAttributes(nodeParent.SelectSingleNode("Fu_u"), "value", "-")
        _l_ja = GetAttributes(nodeParent.SelectSingleNode("l_ja"), "value", "-")
        _r_ja = GetAttributes(nodeParent.SelectSingleNode("r_ja"), "value", "-")
        _o_ja = GetAttributes(nodeParent.SelectSingleNode("o_ja"), "value", "-")
        _u_ja = GetAttributes(nodeParent.SelectSingleNode("u_ja"), "value", "-")

        ' Loads holds the wind and single loads, the Loads_List element and an optional Wizard
        ' element.
        nodeParent = xmlNode.SelectSingleNode("Loads")

        _Wind = GetAttributes(nodeParent.SelectSingleNode("Wind"), "value", "-")
        ' The wind load is the w attribute of the same Wind element, with 0.65 as the fallback
        ' text, formatted with the current culture.
        _WindLast = GetAttributes(nodeParent.SelectSingleNode("Wind"), "w", (0.65).ToString)
        _EgGewicht = GetAttributes(nodeParent.SelectSingleNode("EgGewicht"), "value", "-")

        _Mon_N = GetAttributes(nodeParent.SelectSingleNode("Mon_N"), "value", "-")
        _Mon_Vx = GetAttributes(nodeParent.SelectSingleNode("Mon_Vx"), "value", "-")
        _Mon_Vy = GetAttributes(nodeParent.SelectSingleNode("Mon_Vy"), "value", "-")
        _Mon_Mx = GetAttributes(nodeParent.SelectSingleNode("Mon_Mx"), "value", "-")
        _Mon_My = GetAttributes(nodeParent.SelectSingleNode("Mon_My"), "value", "-")
        _Mon_Sav = GetAttributes(nodeParent.SelectSingleNode("Mon_Sav"), "value", "-")

        ' Keeps the Loads node, because Wizard is a sibling of Loads_List and is looked up from it
        ' later.
        nodeSub = nodeParent
        nodeParent = nodeParent.SelectSingleNode("Loads_List")

        Select Case _Norm
            ' Capacity 0 starts the list empty, so it holds only the cases read below; DIN and
            ' EC2_GER share Loads_GER.
            Case eNorm.DIN, eNorm.EC2_GER : newLoadList = New Loads_GER(0)
            Case eNorm.EC2_ITA : newLoadList = New Loads_ITA(0)
        End Select
        ' Each child node goes through LoadBasis.Load, which builds one LoadCase from it and
        ' appends it. Three children give three cases.
        For i As Integer = 0 To nodeParent.ChildNodes.Count - 1
            newLoadList.Load(nodeParent.ChildNodes.Item(i))
        Next
        ' The previous list is replaced without being disposed.
        _Loads = newLoadList

        nodeParent = nodeSub
        ' The wizard is attached to the same object now held in _Loads.
        nodeParent = nodeParent.SelectSingleNode("Wizard")
        If nodeParent IsNot Nothing Then
            ' Typ 1 and 2 choose the wizard class; any other value, or no Typ, leaves
            ' LoadCombiWizard as Nothing.
            Select Case CInt(GetAttributes(nodeParent, "Typ", "0"))
                Case 1
                    CType(newLoadList, LoadBasis).LoadCombiWizard = New LoadCombi_Wizard_1
                    CType(newLoadList, LoadBasis).LoadCombiWizard.Load(nodeParent)

                Case 2
                    CType(newLoadList, LoadBasis).LoadCombiWizard = New LoadCombi_Wizard_2
                    CType(newLoadList, LoadBasis).LoadCombiWizard.Load(nodeParent)
            End Select
        End If


        '--> Results
        nodeParent = xmlNode.SelectSingleNode("Results")
        ' When Results is absent, the three selection fields keep their current values.
        nodeSub = nodeParent
        If nodeParent IsNot Nothing Then
            nodeParent = nodeParent.SelectSingleNode("HAB")
            _SelectedBolt_Caption = GetAttributes(nodeParent, "Typ", String.Empty)
            ' Count is converted to Integer; GetXMLValues writes it from SelectedBolt_Count.
            _SelectedBolt_Count = GetAttributes(nodeParent, "Count", "0")

            nodeParent = nodeSub
            nodeParent = nodeParent.SelectSingleNode("HCC")
            _SelectedHCC_Caption = GetAttributes(nodeParent, "Typ", String.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Returns the inner fragment without an enclosing element. Element and attribute names
    ''' must match SetXMLValues. Loads must be a LoadBasis (Loads_GER or Loads_ITA) and
    ''' Bolzen_Name must not be Nothing, or the cast or the ToString below throws.
    ''' </summary>
    Public Overrides Function GetXMLValues() As String
        ' Builds the fragment by string concatenation in the order SetXMLValues reads it. Only
        ' Position and PosBem go through RemoveNotAllowXMLChars.
        Dim str As String = String.Empty


        '--> Änderung 12.03.2010
        str &= "<Position value=" & Chr(34) & SellaVia.XML.RemoveNotAllowXMLChars(Me.Position.ToString()) & Chr(34) & " />"
        str &= "<PosBem value=" & Chr(34) & SellaVia.XML.RemoveNotAllowXMLChars(_PosBem.ToString()) & Chr(34) & " />"
        str &= "<Anzahl value=" & Chr(34) & _Anzahl.ToString() & Chr(34) & " />"

        '-----------------------------------------------------------------------------------------------------------------------------
        str &= "<Parameter>"
        str &= "<Stu_Beton value=" & Chr(34) & _Stu_Beton & Chr(34) & " />"
        str &= "<Fu_Beton value=" & Chr(34) & _Fu_Beton.ToString() & Chr(34) & " />"
        str &= "<KoSta value=" & Chr(34) & _KoSta.ToString() & Chr(34) & " />"
        str &= "<Bolzen_Typ value=" & Chr(34) & _Bolzen_Typ.ToString() & Chr(34) & " />"
        str &= "<Bolzen_Name value=" & Chr(34) & _Bolzen_Name.ToString() & Chr(34) & " />"
        str &= "<Bew_Zug value=" & Chr(34) & _Bew_Zug.ToString() & Chr(34) & " />"
        str &= "<Bew_Quer value=" & Chr(34) & _Bew_Quer.ToString() & Chr(34) & " />"
        str &= "<Bew_Typ value=" & Chr(34) & _Bew_Typ.ToString() & Chr(34) & " />"
        str &= "<Art_Bef value=" & Chr(34) & _Art_Bef.ToString() & Chr(34) & " />"
        ' The norm is written by name, for example EC2_ITA, which Enum.Parse reads back.
        str &= "<Norm value=" & Chr(34) & _Norm.ToString() & Chr(34) & " />"
        str &= "<reOK value=" & Chr(34) & _reOK.ToString() & Chr(34) & " />"
        ' Doubles are formatted with the current culture, and reading converts with the current
        ' culture too, so a file reads back the same only under the same decimal separator.
        str &= "<CharacteristicFactor value=" & Chr(34) & _CharacteristicFactor.ToString() & Chr(34) & " />"
        str &= "<UnCrackedConcrete value=" & Chr(34) & _UnCrackedConcrete.ToString() & Chr(34) & " />"
        str &= "<CalWithDesignValues value=" & Chr(34) & _CalWithDesignValues.ToString() & Chr(34) & " />"
        str &= "<HCC value=" & Chr(34) & _HCC_TELRARIA.ToString() & Chr(34) & " />"
        str &= "<Linear value=" & Chr(34) & _CalLinear.ToString() & Chr(34) & " />"
        str &= "</Parameter>"

        '-----------------------------------------------------------------------------------------------------------------------------------
        str &= "<Geometry>"
        str &= "<Stu_a value=" & Chr(34) & _Stu_a.ToString() & Chr(34) & " />"
        str &= "<Stu_b value=" & Chr(34) & _Stu_b.ToString() & Chr(34) & " />"
        str &= "<Stu_k value=" & Chr(34) & _Stu_k.ToString() & Chr(34) & " />"
        str &= "<Stu_h value=" & Chr(34) & _Stu_h.ToString() & Chr(34) & " />"
        ' String.Format with Chr(34) as {0} wraps the value in double quotes.
        str &= String.Format("<Stu_deltaCover value={0}{1}{0} />", Chr(34), _deltaCover.ToString)
        ' The same test as in SetXMLValues keeps the two in step for circle columns.
        If _Art_Bef = 9 Then
            str &= String.Format("<CircleColumn_ReinCount value={0}{1}{0} />", Chr(34), _CircleColumn_ReinCount.ToString)
            str &= String.Format("<CircleColumn_StartAngle value={0}{1}{0} />", Chr(34), _CircleColumn_StartAngle.ToString)
        End If

        str &= "<Fu_d value=" & Chr(34) & _Fu_d.ToString() & Chr(34) & " />"
        str &= "<Fu_c value=" & Chr(34) & _Fu_c.ToString() & Chr(34) & " />"
        str &= "<Fu_l value=" & Chr(34) & _Fu_l.ToString() & Chr(34) & " />"
        str &= "<Fu_r value=" & Chr(34) & _Fu_r.ToString() & Chr(34) & " />"
        str &= "<Fu_o value=" & Chr(34) & _Fu_o.ToString() & Chr(34) & " />"
        str &= "<Fu_u value=" & Chr(34) & _Fu_u.ToString() & Chr(34) & " />"
        str &= "<l_ja value=" & Chr(34) & _l_ja.ToString() & Chr(34) & " />"
        str &= "<r_ja value=" & Chr(34) & _r_ja.ToString() & Chr(34) & " />"
        str &= "<o_ja value=" & Chr(34) & _o_ja.ToString() & Chr(34) & " />"
        str &= "<u_ja value=" & Chr(34) & _u_ja.ToString() & Chr(34) & " />"
        str &= "</Geometry>"

        '-----------------------------------------------------------------------------------------------------------------------------------
        str &= "<Loads>"
        ' Writes the Wind element with value and w attributes; the blank after w= is still
        ' well-formed XML.
        str &= "<Wind value=" & Chr(34) & _Wind.ToString() & Chr(34) & " w= " & Convert.ToChar(34).ToString() & _WindLast.ToString & Convert.ToChar(34).ToString() & " />"
        str &= "<EgGewicht value=" & Chr(34) & _EgGewicht.ToString() & Chr(34) & " />"
        str &= "<Mon_N value=" & Chr(34) & _Mon_N.ToString() & Chr(34) & " />"
        str &= "<Mon_Vx value=" & Chr(34) & _Mon_Vx.ToString() & Chr(34) & " />"
        str &= "<Mon_Vy value=" & Chr(34) & _Mon_Vy.ToString() & Chr(34) & " />"
        str &= "<Mon_Mx value=" & Chr(34) & _Mon_Mx.ToString() & Chr(34) & " />"
        str &= "<Mon_My value=" & Chr(34) & _Mon_My.ToString() & Chr(34) & " />"
        str &= "<Mon_Sav value=" & Chr(34) & _Mon_Sav.ToString() & Chr(34) & " />"

        str &= "<Loads_List>"
        ' Each LoadCase writes its own XML; each child of Loads_List becomes one case again when
        ' read.
        For i As Integer = 0 To _Loads.Count - 1
            str &= _Loads(i).GetXML()
        Next
        str &= "</Loads_List>"

        ' For the round trip, the wizard's XML must appear as a Wizard element with a Typ
        ' attribute of 1 or 2 inside Loads.
        Dim _LoadCombi_Wizard As LoadCombi_Wizard = CType(_Loads, LoadBasis).LoadCombiWizard
        If _LoadCombi_Wizard IsNot Nothing Then str &= _LoadCombi_Wizard.GetXML
        str &= "</Loads>"

        '----------------------------------------------------------------------------------------------------------------------------------

        str &= "<Results>"
        ' HAB stores the bolt caption in Typ and the bolt count in Count; the HCC element here is
        ' separate from the one under Parameter.
        str &= "<HAB Typ=" & Chr(34) & SelectedBolt_Caption & Chr(34) & " Count=" & Chr(34) & SelectedBolt_Count.ToString() & Chr(34) & " />"
        str &= "<HCC Typ=" & Chr(34) & _SelectedHCC_Caption & Chr(34) & " />"
        str &= "</Results>"

        Return str
    End Function

    Public Sub Dispose() Implements System.IDisposable.Dispose
    End Sub

End Class

''' <summary>
''' A typed list of LoadCase built on CollectionBase. Its List property stores the items, and
''' Dispose empties it.
''' </summary>
<Serializable()> Public Class DataLoadTable
    Inherits CollectionBase
    Implements IDisposable

    Public Sub New()
        MyBase.New()
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As LoadCase
        Get
            ' Casts the stored object back to LoadCase; an index outside 0 to Count - 1 throws
            ' from List.Item.
            Return CType(List.Item(index), LoadCase)
        End Get
    End Property

    Public Sub Add(ByVal objViewBase As LoadCase)
        List.Add(objViewBase)
    End Sub

    Public Sub Insert(ByVal Index As Integer, ByVal objViewBase As LoadCase)
        List.Insert(Index, objViewBase)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        ' Any exception from RemoveAt is swallowed, so an out-of-range index leaves the collection
        ' unchanged and reports nothing.
        Try
            ' Remove the object from the collection.
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Makes a deep copy by serializing to memory and deserializing. The copy keeps the runtime
    ''' type, for example Loads_GER, and every object reachable from the list must be serializable
    ''' or Serialize throws.
    ''' </summary>
    Function Clone() As DataLoadTable
        Dim MyClone As DataLoadTable
        Dim FStream As New MemoryStream
        Dim MyFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter

        ' A MemoryStream object was created to hold 
        ' the serialized objects in memory. 
        ' Serializes this collection to the memory stream.
        MyFormatter.Serialize(FStream, Me)

        ' Change the current position in 
        ' the stream back to the beginning.
        FStream.Seek(0, SeekOrigin.Begin)

        ' Deserializes the copy from the memory stream.
        MyClone = CType(MyFormatter.Deserialize(FStream), DataLoadTable)

        FStream.Close()

        Return (MyClone)
    End Function

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Only removes the entries; the LoadCase objects themselves are not disposed.
        Me.Clear()
    End Sub

    ''' <summary>
    ''' The base version ignores the node; LoadBasis overrides it to append one LoadCase per node.
    ''' </summary>
    Public Overridable Sub Load(ByVal XmlNode As Xml.XmlNode)
    End Sub
End Class

''' <summary>
''' Adds a load combination wizard to the list and can prefill it with empty load cases.
''' </summary>
<Serializable()> Public Class LoadBasis
    Inherits DataLoadTable

    Private _LoadCombi_Wizard As LoadCombi_Wizard
    Public Property LoadCombiWizard As LoadCombi_Wizard
        Get
            Return _LoadCombi_Wizard
        End Get
        Set(ByVal Value As LoadCombi_Wizard)
            _LoadCombi_Wizard = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt alle Lastfälle aus oder setzt sie
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal CountLoads As Integer)
        MyBase.New()

        ' Adds CountLoads empty cases; 0 or a negative count leaves the list empty.
        For Position As Integer = 1 To CountLoads
            Me.Add(New LoadCase)
        Next

    End Sub

    Public Overrides Sub Load(ByVal XmlNode As Xml.XmlNode)
        ' The case reads its own values from the node before it is appended at the end.
        Dim LC As New HCC.LoadCase
        LC.Load(XmlNode)
        Me.Add(LC)
    End Sub

End Class

''' <summary>
''' Behaves like LoadBasis; the type records which norm family the list belongs to and is chosen by
''' the Norm setter and SetXMLValues.
''' </summary>
<Serializable()> Public Class Loads_GER
    Inherits LoadBasis

    Public Sub New(ByVal CountLoads As Integer)
        MyBase.New(CountLoads)

    End Sub

End Class

<Serializable()> Public Class Loads_ITA
    Inherits LoadBasis

    Public Sub New(ByVal CountLoads As Integer)
        MyBase.New(CountLoads)

    End Sub

End Class
