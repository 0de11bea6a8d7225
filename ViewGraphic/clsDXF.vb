Option Explicit On
Option Strict On
Imports System.Globalization
Imports System.IO
''' <summary>
''' Writes a plain ASCII DXF (R12) file: DXF_Start, DXF_Limiten, DXF_Layer, the entities, DXF_Close.
''' Every entry is a group code line followed by its value line.
''' </summary>
Public Class clsDXF
    Public Shared ReadOnly Obj As New clsDXF

    Private _Writer As StreamWriter

    ''' <summary>
    ''' Mode 1 is ASCII, the only format written. Returns False if the file cannot be created.
    ''' </summary>
    Public Function DXF_Start(ByVal FileName As String, ByVal Mode As Integer) As Boolean
        If Mode <> 1 Then Return False
        Try
            _Writer = New StreamWriter(FileName, False, System.Text.Encoding.ASCII)
        Catch ex As Exception
            Return False
        End Try
        _Writer.NewLine = vbCrLf
        Group(0, "SECTION")
        Group(2, "HEADER")
        Group(9, "$ACADVER")
        Group(1, "AC1009")
        Return True
    End Function

    Public Sub DXF_Limiten(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Group(9, "$LIMMIN")
        Group(10, x1)
        Group(20, y1)
        Group(9, "$LIMMAX")
        Group(10, x2)
        Group(20, y2)
    End Sub

    ''' <summary>
    ''' Ends the header, writes the layer table with this one layer and opens the entities.
    ''' </summary>
    Public Sub DXF_Layer(ByVal Name As String)
        Group(0, "ENDSEC")
        Group(0, "SECTION")
        Group(2, "TABLES")
        Group(0, "TABLE")
        Group(2, "LAYER")
        Group(70, 1)
        Group(0, "LAYER")
        Group(2, Name)
        Group(70, 0)
        Group(62, 7)
        Group(6, "CONTINUOUS")
        Group(0, "ENDTAB")
        Group(0, "ENDSEC")
        Group(0, "SECTION")
        Group(2, "ENTITIES")
    End Sub

    Public Sub DXF_Line(ByVal Layer As String, ByVal Color As Integer, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Entity("LINE", Layer, Color)
        Point(0, x1, y1)
        Point(1, x2, y2)
    End Sub

    Public Sub DXF_Circle(ByVal Layer As String, ByVal Color As Integer, ByVal x As Double, ByVal y As Double, ByVal r As Double)
        Entity("CIRCLE", Layer, Color)
        Point(0, x, y)
        Group(40, r)
    End Sub

    ''' <summary>
    ''' Angles in degrees, counter-clockwise from start to end.
    ''' </summary>
    Public Sub DXFARC(ByVal Layer As String, ByVal Color As Integer, ByVal x As Double, ByVal y As Double, ByVal r As Double, ByVal StartAngle As Double, ByVal EndAngle As Double)
        Entity("ARC", Layer, Color)
        Point(0, x, y)
        Group(40, r)
        Group(50, StartAngle)
        Group(51, EndAngle)
    End Sub

    ''' <summary>
    ''' Opens a closed polyline; its vertices follow, then DXF_Polyline_Ende.
    ''' </summary>
    Public Sub DXF_Polyline_Start(ByVal Layer As String, ByVal Color As Integer)
        Entity("POLYLINE", Layer, Color)
        Group(66, 1)
        Point(0, 0, 0)
        Group(70, 1)
    End Sub

    Public Sub DXF_Polyline_InsertPunkt(ByVal Layer As String, ByVal Color As Integer, ByVal x As Double, ByVal y As Double)
        Entity("VERTEX", Layer, Color)
        Point(0, x, y)
    End Sub

    Public Sub DXF_Polyline_Ende(ByVal Layer As String)
        Group(0, "SEQEND")
        Group(8, Layer)
    End Sub

    ''' <summary>
    ''' Single-line text; the alignments place it around (x, y) as they do on screen.
    ''' </summary>
    Public Sub DXF_Text(ByVal Layer As String, ByVal Color As Integer, ByVal x As Double, ByVal y As Double, ByVal Height As Double, ByVal Text As String, ByVal Angle As Double, ByVal HorizontalAlignment As StringAlignment, ByVal VerticalAlignment As StringAlignment)
        Entity("TEXT", Layer, Color)
        Point(0, x, y)
        Group(40, Height)
        Group(1, Text)
        Group(50, Angle)
        ' 72: 0 left, 1 centre, 2 right. 73: 1 bottom, 2 middle, 3 top.
        Group(72, CInt(HorizontalAlignment))
        Point(1, x, y)
        Group(73, 3 - CInt(VerticalAlignment))
    End Sub

    Public Sub DXF_Close()
        Group(0, "ENDSEC")
        Group(0, "EOF")
        _Writer.Close()
        _Writer = Nothing
    End Sub

    Private Sub Entity(ByVal Name As String, ByVal Layer As String, ByVal Color As Integer)
        Group(0, Name)
        Group(8, Layer)
        Group(62, Color)
    End Sub

    ''' <summary>
    ''' Point with group codes 10+n, 20+n and 30+n (Z = 0).
    ''' </summary>
    Private Sub Point(ByVal n As Integer, ByVal x As Double, ByVal y As Double)
        Group(10 + n, x)
        Group(20 + n, y)
        Group(30 + n, 0.0)
    End Sub

    Private Sub Group(ByVal Code As Integer, ByVal Value As String)
        _Writer.WriteLine(Code.ToString(CultureInfo.InvariantCulture).PadLeft(3))
        _Writer.WriteLine(Value)
    End Sub

    Private Sub Group(ByVal Code As Integer, ByVal Value As Integer)
        Group(Code, Value.ToString(CultureInfo.InvariantCulture).PadLeft(6))
    End Sub

    Private Sub Group(ByVal Code As Integer, ByVal Value As Double)
        Group(Code, Value.ToString("0.0#####", CultureInfo.InvariantCulture))
    End Sub
End Class
