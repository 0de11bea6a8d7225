Imports System.Xml
Imports SellaVia.Data

''' <summary>
''' Holds one load case as an axial force N, shears Vx and Vy, moments Mx and My, and a free-text
''' Commend. GetXML and Load round-trip it as a Load element whose children each carry a value
''' attribute. Serializable lets the BinaryFormatter clones copy it.
''' </summary>
<Serializable()> _
Public Class LoadCase
    Private _Commend$ = String.Empty
    Private _N#
    Private _Vx#
    Private _Vy#
    Private _Mx#
    Private _My#
    ''' <summary>
    ''' Written to XML as 1 or 0 and read back through CByte and Convert.ToBoolean, so any nonzero
    ''' stored byte loads as True.
    ''' </summary>
    Private _DefaultFactor As Boolean = True

    Property Commend() As String
        Get
            Return _Commend
        End Get
        Set(ByVal value As String)
            _Commend = value
        End Set
    End Property
    Property N() As Double
        Get
            Return _N
        End Get
        Set(ByVal value As Double)
            _N = value
        End Set
    End Property
    Property Vx() As Double
        Get
            Return _Vx
        End Get
        Set(ByVal value As Double)
            _Vx = value
        End Set
    End Property
    Property Vy() As Double
        Get
            Return _Vy
        End Get
        Set(ByVal value As Double)
            _Vy = value
        End Set
    End Property
    Property Mx() As Double
        Get
            Return _Mx
        End Get
        Set(ByVal value As Double)
            _Mx = value
        End Set
    End Property
    Property My() As Double
        Get
            Return _My
        End Get
        Set(ByVal value As Double)
            _My = value
        End Set
    End Property
    Property DefaultFactor() As Boolean
        Get
            Return _DefaultFactor
        End Get
        Set(ByVal value As Boolean)
            _DefaultFactor = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the markup with single quotes and then turns every single quote into a double quote
    ''' (character 34) before returning. Numbers go through String.Format without a format provider,
    ''' so they follow the current culture's decimal separator.
    ''' </summary>
    Function GetXML() As String
        Dim Buffer$ = "<Load>"
        ' Commend is passed through RemoveNotAllowXMLChars before it is placed into the attribute.
        ' The numeric fields are inserted as formatted.
        Buffer &= String.Format("<Commend value='{0}'/>", SellaVia.XML.RemoveNotAllowXMLChars(_Commend))
        Buffer &= String.Format("<N value='{0}'/>", _N)
        Buffer &= String.Format("<Vx value='{0}'/>", _Vx)
        Buffer &= String.Format("<Vy value='{0}'/>", _Vy)
        Buffer &= String.Format("<Mx value='{0}'/>", _Mx)
        Buffer &= String.Format("<My value='{0}'/>", _My)
        Buffer &= String.Format("<DefaultFactor value='{0}'/>", Convert.ToByte(_DefaultFactor).ToString)
        Buffer &= "</Load>"
        Return Buffer.Replace("'", Convert.ToChar(34).ToString)
    End Function
    ''' <summary>
    ''' Expects the Load element that GetXML writes. Each field comes from the value attribute of
    ''' the child element with the same name, and the third argument of GetAttributes is the
    ''' fallback: a dash for Commend and 0 for the numbers.
    ''' </summary>
    Sub Load(ByVal XmlNode As XmlNode)
        _Commend = DataElement.GetAttributes(XmlNode.SelectSingleNode("Commend"), "value", "-")
        _N = DataElement.GetAttributes(XmlNode.SelectSingleNode("N"), "value", 0)
        _Vx = DataElement.GetAttributes(XmlNode.SelectSingleNode("Vx"), "value", 0)
        _Vy = DataElement.GetAttributes(XmlNode.SelectSingleNode("Vy"), "value", 0)
        _Mx = DataElement.GetAttributes(XmlNode.SelectSingleNode("Mx"), "value", 0)
        _My = DataElement.GetAttributes(XmlNode.SelectSingleNode("My"), "value", 0)
        ' Example: value='1' gives CByte 1 and then True, while value='0' gives False. If
        ' GetAttributes yields its fallback 0, the field becomes False and replaces the True
        ' initial value.
        _DefaultFactor = Convert.ToBoolean(CByte(DataElement.GetAttributes(XmlNode.SelectSingleNode("DefaultFactor"), "value", 0)))
    End Sub
End Class
''' <summary>
''' Typed list of PointF built on CollectionBase; the points are stored boxed in the inner List.
''' </summary>
Public Class PointList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As PointF
        Get
            ' A slot holding Nothing reads as an empty PointF, that is (0,0), instead of failing
            ' the cast.
            Dim Buffer = Me.List.Item(index)
            If Buffer Is Nothing Then
                Return New PointF
            Else
                Return CType(Buffer, PointF)
            End If
        End Get
        Set(ByVal value As PointF)
            Me.List.Item(index) = value
        End Set
    End Property
    Sub Add(ByVal objPoint As PointF)
        List.Add(objPoint)
    End Sub
End Class
''' <summary>
''' Typed list of Double. Item is Overridable, so a subclass can change how stored values read back
''' while callers keep using the DoubleList type.
''' </summary>
Public Class DoubleList
    Inherits CollectionBase
    Overridable Default Public Property Item(ByVal index As Integer) As Double
        Get
            Return CDbl(Me.List.Item(index))
        End Get
        Set(ByVal value As Double)
            Me.List.Item(index) = value
        End Set
    End Property
    Sub Add(ByVal objDouble As Double)
        List.Add(objDouble)
    End Sub
End Class
''' <summary>
''' Stores raw values but reads them back divided by 1000. The setter and the inherited Add store
''' the value unchanged. Example: Add(2320176.5) followed by Item(0) returns 2320.1765.
''' </summary>
Public Class LoadListkN
    Inherits DoubleList
    Overrides Default Public Property Item(ByVal index As Integer) As Double
        Get
            Return CDbl(Me.List.Item(index)) / 1000
        End Get
        Set(ByVal value As Double)
            Me.List.Item(index) = value
        End Set
    End Property
End Class
''' <summary>
''' Result geometry of one load case as Geometry.Load fills it: four point lists and three number
''' lists. Each list is created once and exposed read-only, so the parser adds to it in place.
''' </summary>
Public Class LoadCase_Geometry
    Private _ColumnPoint As New PointList
    Private _AnchorPoint As New PointList
    Private _NullinePoint As New PointList
    Private _TenCompPoint As New PointList
    ''' <summary>
    ''' Declared as DoubleList but built as LoadListkN. Through the overridden Item, every read of
    ''' TensileCompression returns the stored value divided by 1000.
    ''' </summary>
    Private _TensileCompression As DoubleList = New LoadListkN
    Private _ConcreteStress As New DoubleList
    ''' <summary>
    ''' Also a LoadListkN, so a stored anchor force of 1.272882 reads back as 0.001272882.
    ''' ConcreteStress, by contrast, is a plain DoubleList and reads back unchanged.
    ''' </summary>
    Private _AnchorForce As DoubleList = New LoadListkN
    Public ReadOnly Property ColumnPoint() As PointList
        Get
            Return _ColumnPoint
        End Get
    End Property
    Public ReadOnly Property AnchorPoint() As PointList
        Get
            Return _AnchorPoint
        End Get
    End Property
    Public ReadOnly Property NullinePoint() As PointList
        Get
            Return _NullinePoint
        End Get
    End Property
    Public ReadOnly Property TenCompPoint() As PointList
        Get
            Return _TenCompPoint
        End Get
    End Property
    Public ReadOnly Property TensileCompression() As DoubleList
        Get
            Return _TensileCompression
        End Get
    End Property
    Public ReadOnly Property ConcreteStress() As DoubleList
        Get
            Return _ConcreteStress
        End Get
    End Property
    Public ReadOnly Property AnchorForce() As DoubleList
        Get
            Return _AnchorForce
        End Get
    End Property
End Class
''' <summary>
''' Groups the load-case geometries of one anchor under its caption. Geometry.Load creates one per
''' anchor header and adds each following load case to it.
''' </summary>
Public Class Bolt_Geometry
    Inherits CollectionBase
    Private _Caption$ = String.Empty
    Public Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal Value As String)
            _Caption = Value
        End Set
    End Property
    Default Public Property Item(ByVal index As Integer) As LoadCase_Geometry
        Get
            Return CType(Me.List.Item(index), LoadCase_Geometry)
        End Get
        Set(ByVal value As LoadCase_Geometry)
            Me.List.Item(index) = value
        End Set
    End Property
    Sub Add(ByVal objLoadCase_Geometry As LoadCase_Geometry)
        List.Add(objLoadCase_Geometry)
    End Sub
End Class
Public Class Geometry
    Inherits CollectionBase
    ''' <summary>
    ''' Format used by GetPoint and GetDouble. The constructor sets its decimal separator to a
    ''' period, so the file's numbers parse the same under any current culture.
    ''' </summary>
    Dim nfi As New System.Globalization.NumberFormatInfo
    Dim Ifp As IFormatProvider = nfi
    Default Public Property Item(ByVal index As Integer) As Bolt_Geometry
        Get
            Return CType(Me.List.Item(index), Bolt_Geometry)
        End Get
        Set(ByVal value As Bolt_Geometry)
            Me.List.Item(index) = value
        End Set
    End Property
    Sub New()
        nfi.NumberDecimalSeparator = "."
    End Sub
    Sub Add(ByVal objBolt_Geometry As Bolt_Geometry)
        List.Add(objBolt_Geometry)
    End Sub
    ''' <summary>
    ''' Reads the file line by line as a small state machine. btx is the current anchor, gm its
    ''' current load case, and pl or dl the list that receives the next data lines; section headers
    ''' switch these. The collection is cleared first, so a missing file leaves it empty. Exceptions
    ''' are not caught here: Finally closes the reader and they reach the caller.
    ''' </summary>
    Sub Load(ByVal FileName$)
        Dim sr As IO.StreamReader
        Dim Buffer$
        Me.Clear()
        If Not IO.File.Exists(FileName) Then Exit Sub
        sr = New IO.StreamReader(FileName, System.Text.Encoding.Default)
        Try
        Dim btx As Bolt_Geometry = Nothing
        Dim gm As LoadCase_Geometry = Nothing
        Dim pl As PointList = Nothing
        Dim dl As DoubleList = Nothing
        Do
            Buffer = sr.ReadLine
            If Buffer Is Nothing Then Exit Do
            ' Headers are compared after trimming, so spaces around a header line are ignored;
            ' apart from that, the match is exact.
            Select Case Buffer.Trim
                Case "[Ankerbezeichnung]"
                    ' An anchor header must come before any load-case header, since each load case
                    ' is added to the btx created here.
                    btx = New Bolt_Geometry
                    Buffer = sr.ReadLine
                    ' The caption comes from the first 10 characters of the line after the header,
                    ' or from the whole line when it is shorter.
                    btx.Caption = Buffer.Substring(0, Math.Min(10, Buffer.Length)).Trim
                    Add(btx)
                Case "[Lastfall]"
                    gm = New LoadCase_Geometry
                    ' pl and dl keep pointing at the previous case's lists until the next section
                    ' header changes them.
                    btx.Add(gm)
                    ' The line right after a load-case header is read and discarded, so it never
                    ' reaches the data branch.
                    Buffer = sr.ReadLine
                Case "[Koordinate der Anker]"
                    ' The four point sections switch only pl and leave dl as it was. pl being set
                    ' is what routes data lines to GetPoint.
                    pl = gm.AnchorPoint
                Case "[Koordinaten der Stutzenkanten]"
                    pl = gm.ColumnPoint
                Case "[Koordinaten der Nullinie]"
                    pl = gm.NullinePoint
                Case "[Koordinaten des Zug- und Druckpunktes]"
                    pl = gm.TenCompPoint
                Case "[Zug- und Druckkraft]"
                    pl = Nothing
                    dl = gm.TensileCompression
                Case "[Betonspannungen in Stutzenkanten]"
                    pl = Nothing
                    dl = gm.ConcreteStress
                Case "[Kräfte in den Ankern]"
                    pl = Nothing
                    dl = gm.AnchorForce
                Case ""
                ' Blank lines are skipped. Every other line that is not a section header adds
                ' exactly one entry. Point lists take priority, so a number section must set pl
                ' to Nothing first.
                Case Else
                    ' A data line needs an earlier section header that set pl or dl.
                    If pl IsNot Nothing Then
                        pl.Add(GetPoint(Buffer))
                    Else
                        dl.Add(GetDouble(Buffer))
                    End If
            End Select
        Loop

        '[Ankerbezeichnung]
        'SS60145 
        '[Lastfall]

        '[Koordinate der Anker]
        'Koordinate der Anker 1 : -1750.000000 500.000000 ; -1150.000000 0.000000
        'Koordinate der Anker 2 : -1750.000000 -500.000000 ; -1150.000000 0.000000
        'Koordinate der Anker 3 : 1750.000000 -500.000000 ; 1150.000000 0.000000
        'Koordinate der Anker 4 : 1750.000000 500.000000 ; 1150.000000 0.000000

        '[Koordinaten der Stutzenkanten]
        'Koordinaten der Stutzenkanten 1 : -500.000000 -1750.000000 ; -300.000000 -1150.000000
        'Koordinaten der Stutzenkanten 2 : -500.000000 1750.000000 ; -300.000000 1150.000000
        'Koordinaten der Stutzenkanten 3 : 500.000000 1750.000000 ; 300.000000 1150.000000
        'Koordinaten der Stutzenkanten 4 : -500.000000 -1750.000000 ; -300.000000 -1150.000000

        '[Koordinaten der Nullinie]
        'Koordinaten der Nullinie 1 : -105.739224 -6000.000000 ; -48.295712 -3296.341553
        'Koordinaten der Nullinie 2 : 105.739746 -6000.000000 ; 48.296867 -3296.200928

        '[Koordinaten des Zug- und Druckpunktes]
        'Koordinaten Zugpunkt 1 : 1540.000000 400.000000 ; 1145.000000 -19.599476
        'Koordinaten Druckpunkt 1 : 1704.901123 -458.642273 ; 1268.251587 -211.847427
        'Koordinaten Zugpunkt 2 : 1540.000000 -400.000000 ; 1145.000000 -19.599476
        'Koordinaten Druckpunkt 2 : 1704.901489 458.642029 ; 1268.251709 211.847412

        '[Zug- und Druckkraft]
        'Zugkraft 1 : -2320176.500000
        'Druckkraft 1 : 2320176.500000
        'Zugkraft 2 : -2320176.750000
        'Druckkraft 2 : 2320176.750000

        '[Betonspannungen in Stutzenkanten]
        'Druckspannung in der Stutzenkante 1 : -1.793883
        'Druckspannung in der Stutzenkante 2 : -0.407100
        'Druckspannung in der Stutzenkante 3 : 0.790700
        'Druckspannung in der Stutzenkante 4 : -1.177683

        '[Kräfte in den Ankern]
        'Zugkraft in Anker 1 : 1.272882
        'Zugkraft in Anker 2 : -0.254577
        'Zugkraft in Anker 3 : 0.254577
        'Zugkraft in Anker 4 : -0.509153

        Finally
            sr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the last two numbers after the first colon as (X, Y). Example: ': -1750.000000
    ''' 500.000000 ; -1150.000000 0.000000' splits into five tokens with lb = 4. Y = 0 comes from
    ''' token 4 and X = -1150 from token 3, so the pair after the semicolon is the one kept.
    ''' </summary>
    Private Function GetPoint(ByVal PointString$) As PointF
        Dim pt As New PointF(0, 0)
        ' Without a colon, IndexOf gives -1 and the whole line is used. Splitting on single spaces
        ' leaves empty tokens where spaces repeat; the X search below skips them.
        Dim l$() = PointString.Substring(PointString.IndexOf(":"c) + 1).Trim.Split(New Char() {" "c})
        Dim lb = l.GetUpperBound(0)
        Dim i = lb - 1
        Try
            ' With fewer than three tokens the point stays (0,0).
            If lb > 1 Then
                ' Y is always the last token. X is the nearest non-empty token before it, found by
                ' searching backwards from lb - 1.
                pt.Y = Convert.ToSingle(l(lb), nfi)
                Do
                    If l(i).Length > 0 Then
                        pt.X = Convert.ToSingle(l(i), nfi)
                        Exit Do
                    Else
                        i -= 1
                    End If
                Loop While i >= 0
            End If
        Catch : End Try
        Return pt
    End Function
    ''' <summary>
    ''' Returns the last space-separated token after the first colon as a Double. Example: 'Zugkraft
    ''' 1 : -2320176.500000' gives -2320176.5. A line whose last token does not parse gives 0.
    ''' </summary>
    Private Function GetDouble(ByVal DoubleString$) As Double
        Dim l$() = DoubleString.Substring(DoubleString.IndexOf(":"c) + 1).Trim.Split(New Char() {" "c})
        Dim lb = l.GetUpperBound(0)
        Try
            Return Convert.ToDouble(l(lb), nfi)
        Catch
            Return 0
        End Try
    End Function
End Class
''' <summary>
''' Value type pairing a caption with a number; Clear resets both.
''' </summary>
Public Structure CaptionValue
    Private _Value#
    Private _Caption$
    Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            _Caption = value
        End Set
    End Property
    Property Value() As Double
        Get
            Return _Value
        End Get
        Set(ByVal value As Double)
            _Value = value
        End Set
    End Property
    Sub Clear()
        _Value = 0
        _Caption = String.Empty
    End Sub

End Structure

''' <summary>
''' Holds the data of one anchor product read from the fixed-width file dalnono.bib in the startup
''' folder. Obj is a single shared instance that Load overwrites in place, so every holder of Obj
''' sees the newly loaded product.
''' </summary>
Public Class DalnonoBIB
    Public Shared Obj As New DalnonoBIB

    Private _Name$         'Product name
    Private _hn!           'Anchor length
    Private _hef!          'Embedment depth
    Private _k!            'Distance between concrete surface and head of the bolt
    Private _d1!           'Thread-Ø (Madox)
    Private _d2!           'RIB-Ø Anchor
    Private _d3!           'BIB-shaft-Ø
    Private _a!            'Plate thickness
    Private _s_min!        'Minimum distance between anchors
    Private _c_min!        'Minimum edge distance
    Private _N_Rks!        'Tensile failure load characteristic resistance on concrete B25 (N/mm²)
    Private _N_Rkp!        'Pull-out failure load (B25): characteristic resistance
    Private _V_Rks!        'Shear characteristic resistance
    Private _M_Rks!        'Characteristic resistance against lever arm with proof of a plastic moment
    Private _gamma_mcN!    'Safety factor concrete break out N (GAP) 1,5
    Private _gamma_mcV!    'Safety factor concrete break out V (CICE) 1,5
    Private _gamma_msN!    'Safety factor concrete break out N (GAP) 1,5
    Private _gamma_msV!    'Safety factor concrete break out V (CICE) 1,5
    Private _gamma_mshN!   'Safety factor pull out N (GAP) 1,8 ; 7.10-3
    Private _gamma_shV!    'Safety factor pull out V (PITS) 1,25 ; 7.6
    Private _joint!        'Length of column anchorage
    ''' <summary>
    ''' Filled in Load from columns 235–239 of the record.
    ''' </summary>
    Private _n!
    ''' <summary>
    ''' Filled in Load from columns 250–259 of the record.
    ''' </summary>
    Private _f!

    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property
    Public ReadOnly Property hn() As Single
        Get
            Return _hn
        End Get
    End Property
    Public ReadOnly Property hef() As Single
        Get
            Return _hef
        End Get
    End Property
    Public ReadOnly Property k() As Single
        Get
            Return _k
        End Get
    End Property
    Public ReadOnly Property d1() As Single
        Get
            Return _d1
        End Get
    End Property
    Public ReadOnly Property d2() As Single
        Get
            Return _d2
        End Get
    End Property
    Public ReadOnly Property d3() As Single
        Get
            Return _d3
        End Get
    End Property
    Public ReadOnly Property a() As Single
        Get
            Return _a
        End Get
    End Property
    Public ReadOnly Property s_min() As Single
        Get
            Return _s_min
        End Get
    End Property
    Public ReadOnly Property c_min() As Single
        Get
            Return _c_min
        End Get
    End Property
    Public ReadOnly Property N_Rks() As Single
        Get
            Return _N_Rks
        End Get
    End Property
    Public ReadOnly Property N_Rkp() As Single
        Get
            Return _N_Rkp
        End Get
    End Property
    Public ReadOnly Property V_Rks() As Single
        Get
            Return _V_Rks
        End Get
    End Property
    Public ReadOnly Property M_Rks() As Single
        Get
            Return _M_Rks
        End Get
    End Property
    Public ReadOnly Property gamma_mcN() As Single
        Get
            Return _gamma_mcN
        End Get
    End Property
    Public ReadOnly Property gamma_mcV() As Single
        Get
            Return _gamma_mcV
        End Get
    End Property
    Public ReadOnly Property gamma_msN() As Single
        Get
            Return _gamma_msN
        End Get
    End Property
    Public ReadOnly Property gamma_msV() As Single
        Get
            Return _gamma_msV
        End Get
    End Property
    Public ReadOnly Property gamma_mshN() As Single
        Get
            Return _gamma_mshN
        End Get
    End Property
    Public ReadOnly Property gamma_shV() As Single
        Get
            Return _gamma_shV
        End Get
    End Property
    Public ReadOnly Property joint() As Single
        Get
            Return _joint
        End Get
    End Property
    Public ReadOnly Property n() As Single
        Get
            Return _n
        End Get
    End Property
    Public ReadOnly Property f() As Single
        Get
            Return _f
        End Get
    End Property
    ''' <summary>
    ''' Load calls this first, so any field its record does not supply stays 0.
    ''' </summary>
    Sub Clear()
        _Name = "" 'Product name
        _hn = 0 'Anchor length
        _hef = 0 'Embedment depth
        _k = 0 'Distance between concrete surface and head of the bolt
        _d1 = 0 'Thread-Ø (Madox)
        _d2 = 0 'RIB-Ø Anchor
        _d3 = 0 'BIB-shaft-Ø
        _a = 0 'Plate thickness
        _s_min = 0 'Minimum distance between anchors
        _c_min = 0 'Minimum edge distance
        _N_Rks = 0 'Tensile failure load characteristic resistance on concrete B25 (N/mm²)
        _N_Rkp = 0 'Pull-out failure load (B25): characteristic resistance
        _V_Rks = 0 'Shear characteristic resistance
        _M_Rks = 0 'Characteristic resistance against lever arm with proof of a plastic moment
        _gamma_mcN = 0 'Safety factor concrete break out N (GAP) 1,5
        _gamma_mcV = 0 'Safety factor concrete break out V (CICE) 1,5
        _gamma_msN = 0 'Safety factor concrete break out N (GAP) 1,5
        _gamma_msV = 0 'Safety factor concrete break out V (CICE) 1,5
        _gamma_mshN = 0 'Safety factor pull out N (GAP) 1,8 ; 7.10-3
        _gamma_shV = 0 'Safety factor pull out V (PITS) 1,25 ; 7.6
        _joint = 0 'Length of column anchorage
        _n = 0
        _f = 0
    End Sub
    ''' <summary>
    ''' Scans dalnono.bib and takes the first record whose columns 0–24, trimmed, equal BName, then
    ''' copies its fixed-width columns into the fields. Columns 25–34 hold the type a; fields
    ''' guarded by a = 2 are filled only for that type and otherwise stay 0. Any exception ends the
    ''' load silently and keeps the fields read so far. This includes a record too short for a
    ''' column or a number that does not parse.
    ''' </summary>
    Sub Load(ByVal BName As String)
        Dim linbuf$ = Nothing
        Dim bn$
        Dim n% = 0
        Dim a% = 0
        Dim t% = 0
        Dim hef!
        ' A period as decimal separator lets Convert.ToSingle read the file's numbers regardless
        ' of the current culture.
        Dim nfi As New System.Globalization.NumberFormatInfo
        Dim Ifp As IFormatProvider = nfi
        nfi.NumberDecimalSeparator = "."
        Try
            Me.Clear()
            ' Uses Visual Basic file number 1, so no other file may be open under number 1 while
            ' this runs. FileClose in Finally releases it on every path.
            FileOpen(1, [Global].StartupPath & "dalnono.bib", OpenMode.Input)

            Do While Not EOF(1)
                ' Input reads the next delimited field into linbuf, and each field is treated as
                ' one fixed-width record.
                Input(1, linbuf)
                bn = linbuf.Substring(0, 25).Trim
                ' n marks that a match has been taken. Together with Exit Do below, it means only
                ' the first matching record is used.
                If bn = BName And n = 0 Then
                    ' Nummer der Bauart holen (Anker oder Schiene)
                    n = 1
                    ' Val yields 0 for text that is not a number, so an unreadable type column
                    ' gives a = 0 and skips every a = 2 field.
                    a = Val(linbuf.Substring(25, 10).Trim)
                    t = Val(linbuf.Substring(235, 5).Trim)
                    'anker
                    _Name = linbuf.Substring(0, 25).Trim
                    ' Columns are 10 characters wide: hn at 35, k at 45, d1 at 55, d2 at 65, and
                    ' so on. A record must reach column 259 for the last field, f, to be read.
                    _hn = Convert.ToSingle(linbuf.Substring(35, 10).Trim, nfi)
                    ' This is the value of columns 35–44 minus columns 45–54. Val always reads "."
                    ' as the decimal point. The result is kept as a Single, so 250.0 − 15.5 = 234.5
                    ' stays 234.5.
                    If a = 2 Then hef = Val(linbuf.Substring(35, 10).Trim) - Val(linbuf.Substring(45, 10).Trim)
                    If a = 2 Then _hef = hef
                    If a = 2 Then _k = Convert.ToSingle(linbuf.Substring(45, 10).Trim, nfi)
                    _d1 = Convert.ToSingle(linbuf.Substring(55, 10).Trim, nfi)
                    If a = 2 Then _d2 = Convert.ToSingle(linbuf.Substring(65, 10).Trim, nfi)
                    _d3 = Convert.ToSingle(linbuf.Substring(185, 10).Trim, nfi)
                    _a = Convert.ToSingle(linbuf.Substring(205, 10).Trim, nfi)
                    If a = 2 Then _s_min = Convert.ToSingle(linbuf.Substring(75, 10).Trim, nfi)
                    If a = 2 Then _c_min = Convert.ToSingle(linbuf.Substring(85, 10).Trim, nfi)
                    _N_Rks = Convert.ToSingle(linbuf.Substring(95, 10).Trim, nfi)
                    If a = 2 Then _N_Rkp = Convert.ToSingle(linbuf.Substring(105, 10).Trim, nfi)
                    _V_Rks = Convert.ToSingle(linbuf.Substring(115, 10).Trim, nfi)
                    _M_Rks = Convert.ToSingle(linbuf.Substring(215, 10).Trim, nfi)
                    _gamma_mcN = Convert.ToSingle(linbuf.Substring(125, 10).Trim, nfi)
                    _gamma_mcV = Convert.ToSingle(linbuf.Substring(135, 10).Trim, nfi)
                    _gamma_msN = Convert.ToSingle(linbuf.Substring(145, 10).Trim, nfi)
                    _gamma_msV = Convert.ToSingle(linbuf.Substring(155, 10).Trim, nfi)
                    If a = 2 Then _gamma_mshN = Convert.ToSingle(linbuf.Substring(165, 10).Trim, nfi)
                    _gamma_shV = Convert.ToSingle(linbuf.Substring(175, 10).Trim, nfi)

                    'schiene
                    _joint = Convert.ToSingle(linbuf.Substring(240, 9).Trim, nfi)
                    _n = Convert.ToSingle(linbuf.Substring(235, 5).Trim, nfi)
                    _f = Convert.ToSingle(linbuf.Substring(250, 10).Trim, nfi)
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            linbuf = "Fehler"
        Finally
            FileClose(1)
        End Try


    End Sub
End Class
''' <summary>
''' Shared on/off state tied to the current Windows account. It is kept in the SellaVia setting
''' Plus/active as the ASCII bytes of a text, written in decimal and joined by dashes.
''' </summary>
Public Class HCCPlus
    Public Shared Obj As New HCCPlus
    Dim _active As Boolean = False
    Dim _PrintAlwaysAllowed As Boolean = False
    Private _Key() As Byte = New Byte() {0, 0, 0, 0, 0, 0, 0}
    Event ActiveChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ReadOnly Property Key() As Byte()
        Get
            Return _Key
        End Get
    End Property
    ''' <summary>
    ''' The setter raises ActiveChanged on every assignment, even when the value does not change, so
    ''' handlers run again after each GetSetting.
    ''' </summary>
    Property Active() As Boolean
        Get
            Return _active
        End Get
        Set(ByVal Value As Boolean)
            _active = Value
            RaiseEvent ActiveChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property PrintAlwaysAllowed() As Boolean
        Get
            Return _PrintAlwaysAllowed
        End Get
        Set(ByVal value As Boolean)
            _PrintAlwaysAllowed = value
        End Set
    End Property
    ''' <summary>
    ''' Sets Active from the stored setting. The dash-separated numbers are turned back into bytes,
    ''' decoded as ASCII and compared with the account name followed by the Key bytes read as ASCII.
    ''' Active becomes True only on an exact match. An empty setting, a number outside 0–255 or any
    ''' other exception sets it False.
    ''' </summary>
    Sub GetSetting()

        Try
            Dim This As String = Security.Principal.WindowsIdentity.GetCurrent().Name
            ' Drops the domain part up to the first backslash. Without a backslash, IndexOf gives
            ' -1 and the full name is kept.
            This = This.Substring(This.IndexOf("\") + 1)
            Dim thisAsc As New System.Text.ASCIIEncoding
            Dim val$ = SellaVia.Setting.GetValue("Plus", "active", "")
            If val.Length > 0 Then
                Dim l$() = val.Split("-"c)
                Dim b(l.GetLength(0) - 1) As Byte
                For i = 0 To b.GetLength(0) - 1
                    b(i) = Convert.ToByte(l(i))
                Next
                Active = thisAsc.GetString(b) = This & thisAsc.GetString(_Key)
            Else
                Active = False
            End If
        Catch
            Active = False
        End Try

    End Sub
    ''' <summary>
    ''' Writes the setting that GetSetting reads: the account name, followed by the Key text only
    ''' when _active is True, stored as decimal byte values joined by dashes. Example: account 'ab'
    ''' with _active False is stored as '97-98'. Exceptions are swallowed.
    ''' </summary>
    Sub SetSetting()
        Try
            Dim This As String = Security.Principal.WindowsIdentity.GetCurrent().Name
            This = This.Substring(This.IndexOf("\") + 1)
            Dim thisAsc As New System.Text.ASCIIEncoding
            If _active Then This &= thisAsc.GetString(_Key)
            Dim b() As Byte = thisAsc.GetBytes(This)
            This = ""
            For i = 0 To b.GetLength(0) - 1
                This &= b(i).ToString & "-"
            Next
            ' The loop leaves a trailing dash, which Substring cuts off.
            SellaVia.Setting.SetValue("Plus", "active", This.Substring(0, This.Length - 1))
        Catch
        End Try
    End Sub
End Class
''' <summary>
''' Pair of factors TSF_G and TSF_Q for one combination, stored as a TSF element with G and Q
''' attributes. Serializable so the list and wizard clones can copy it.
''' </summary>
<Serializable()> _
Public Class TSF_GQ
    Private _TSF_G#
    Private _TSF_Q#
    Property TSF_G() As Double
        Get
            Return _TSF_G
        End Get
        Set(ByVal value As Double)
            _TSF_G = value
        End Set
    End Property
    Property TSF_Q() As Double
        Get
            Return _TSF_Q
        End Get
        Set(ByVal value As Double)
            _TSF_Q = value
        End Set
    End Property
    Function GetXML() As String
        ' Values are formatted with the current culture, as in LoadCase.GetXML, and the single
        ' quotes become double quotes before returning.
        Dim Buffer = String.Format("<TSF G='{0}' Q='{1}'/>", _TSF_G, _TSF_Q)
        Return Buffer.Replace("'", Convert.ToChar(34).ToString)
    End Function
    ''' <summary>
    ''' Reads the G and Q attributes of the given TSF element itself, not of a child, with '0' as
    ''' the fallback text.
    ''' </summary>
    Sub Load(ByRef XmlNode As XmlNode)
        _TSF_G = DataElement.GetAttributes(XmlNode, "G", "0")
        _TSF_Q = DataElement.GetAttributes(XmlNode, "Q", "0")
    End Sub
    ''' <summary>
    ''' Builds a readable formula that leaves out any factor within 0.001 of zero. Example: G = 1.35
    ''' and Q = 1.5 give '1.35 x G + 1.5 x Q', and G = 1 with Q = 0 gives '1.0 x G'. If both are
    ''' near zero, the result is an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim Buffer$ = String.Empty
        If Math.Abs(_TSF_G) > 0.001 Then
            Buffer &= _TSF_G.ToString("0.0" & "###") & " x G"
        End If
        If Math.Abs(_TSF_Q) > 0.001 Then
            If Buffer.Length > 0 Then Buffer &= " + "
            Buffer &= _TSF_Q.ToString("0.0" & "###") & " x Q"
        End If
        Return Buffer
    End Function
End Class
<Serializable()> _
Public Class TSFList
    Inherits CollectionBase
    Default Public Property Item(ByVal index As Integer) As TSF_GQ
        Get
            Return CType(Me.List.Item(index), TSF_GQ)
        End Get
        Set(ByVal Value As TSF_GQ)
            Me.List.Item(index) = Value
        End Set
    End Property
    Sub Add(ByVal objViewBase As TSF_GQ)
        List.Add(objViewBase)
    End Sub
    Sub Insert(ByVal Index%, ByVal Obj As TSF_GQ)
        List.Insert(Index, Obj)
    End Sub
    ''' <summary>
    ''' An index out of range is ignored instead of raising an error.
    ''' </summary>
    Sub Remove(ByVal Index%)
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Makes a deep copy by serializing the list into memory and deserializing it again, so the
    ''' copy shares no TSF_GQ objects with this list. Every element type must stay Serializable for
    ''' this to work.
    ''' </summary>
    Function Clone() As TSFList
        Dim ms As New IO.MemoryStream
        Dim BinaryFormatter1 As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        BinaryFormatter1.Serialize(ms, Me)
        ms.Seek(0, IO.SeekOrigin.Begin)
        Clone = BinaryFormatter1.Deserialize(ms)
        ms.Close()
    End Function
End Class
''' <summary>
''' Base for load-combination wizard data. Each subclass writes itself as XML and reads itself back
''' from the element it wrote, and Clone copies the whole object graph.
''' </summary>
<Serializable()> _
Public MustInherit Class LoadCombi_Wizard
    Public MustOverride Function GetXML() As String
    Public MustOverride Sub Load(ByRef XmlNode As XmlNode)
    ''' <summary>
    ''' Serializes into a MemoryStream, rewinds to the start and deserializes, giving an independent
    ''' copy of the actual subclass. The subclass and everything it holds must be marked
    ''' Serializable.
    ''' </summary>
    Public Function Clone() As LoadCombi_Wizard
        Dim ms As New IO.MemoryStream
        Dim BinaryFormatter1 As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        BinaryFormatter1.Serialize(ms, Me)
        ms.Seek(0, IO.SeekOrigin.Begin)
        Clone = BinaryFormatter1.Deserialize(ms)
        ms.Close()
    End Function
End Class

''' <summary>
''' Wizard type 1: a G load case, a Q load case and a list of factor pairs, stored as a Wizard
''' element with Typ 1.
''' </summary>
<Serializable()> _
Public Class LoadCombi_Wizard_1
    Inherits LoadCombi_Wizard
    Private _Load_G As New LoadCase
    Private _Load_Q As New LoadCase
    Private _TSF As New TSFList
    ReadOnly Property Load_G() As LoadCase
        Get
            Return _Load_G
        End Get
    End Property
    ReadOnly Property Load_Q() As LoadCase
        Get
            Return _Load_Q
        End Get
    End Property
    ReadOnly Property TSF() As TSFList
        Get
            Return _TSF
        End Get
    End Property
    ''' <summary>
    ''' The child order is the format: G first, Q second, then one TSF element per factor pair. Load
    ''' reads the children by that position.
    ''' </summary>
    Public Overrides Function GetXML() As String
        Dim Buffer$ = "<Wizard Typ='1'>"
        Buffer &= _Load_G.GetXML
        Buffer &= _Load_Q.GetXML
        For i = 0 To _TSF.Count - 1
            Buffer &= _TSF(i).GetXML
        Next
        Buffer &= "</Wizard>"
        Return Buffer.Replace("'", Convert.ToChar(34).ToString)
    End Function
    ''' <summary>
    ''' Takes child 0 as G, child 1 as Q and every later child as a TSF entry. Entries are appended
    ''' to _TSF without clearing it, so only a fresh instance ends up with exactly the saved list.
    ''' Any exception stops the load silently and keeps what was read so far.
    ''' </summary>
    Public Overrides Sub Load(ByRef XmlNode As XmlNode)
        Try
            _Load_G.Load(XmlNode.ChildNodes(0))
            _Load_Q.Load(XmlNode.ChildNodes(1))
            Dim t As TSF_GQ
            For i = 2 To XmlNode.ChildNodes.Count - 1
                t = New TSF_GQ
                t.Load(XmlNode.ChildNodes(i))
                _TSF.Add(t)
            Next
        Catch
        End Try
    End Sub
End Class
