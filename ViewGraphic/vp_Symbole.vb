' Builds two composite drawing symbols on a viewport. The first is an arrow made of a shaft and
' two head strokes, with a label at the shaft end. The second is a line load drawn as a rectangle
' with evenly spaced arrows inside and a centered label. Each is a vp_PartPicture whose child
' shapes are created in the constructor and placed by SetValue. SetValue picks the label from the
' viewport's TextPortrayal, either the given text or the two numbers, and rotates the whole symbol
' with Drive. Both register themselves in the viewport's click list through AddClickList and
' highlight their label on hover.
Option Strict On

Imports UtilCSharp

Public Class vp_Arrow
    Inherits vp_PartPicture
    Implements IViewClickObject

    ''' <summary>
    ''' Three lines with indices 0 to 2: index 0 is the shaft, whose points StartPoint and EndPoint
    ''' expose, and 1 and 2 are the head strokes.
    ''' </summary>
    Private _Line(2) As vp_Line
    Private _Text_String As String
    Private _Text_Number As String
    Private _DLText As vp_Text
    Private _ID As String = String.Empty
    Private _Enabled As Boolean = True

#Region "Properties"
    ''' <summary>
    ''' The getter reads only the shaft, while the setter writes all three lines so the arrow keeps
    ''' one color.
    ''' </summary>
    Public Property LineColor() As System.Drawing.Color
        Get
            Return _Line(0).LineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            For i As Integer = 0 To _Line.GetUpperBound(0)
                _Line(i).LineColor = Value
            Next
        End Set
    End Property
    Public Property LineWidth() As cLineWith
        Get
            Return _Line(0).LineWidth
        End Get
        Set(ByVal Value As cLineWith)
            For i As Integer = 0 To _Line.GetUpperBound(0)
                _Line(i).LineWidth = Value
            Next
        End Set
    End Property

    Public ReadOnly Property StartPoint() As vp_Point
        Get
            Return _Line(0).StartPoint
        End Get
    End Property

    Public ReadOnly Property EndPoint() As vp_Point
        Get
            Return _Line(0).EndPoint
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Creates the three lines and the label once and adds them as children, so SetValue only
    ''' repositions them; lines draw blue with DXF color 5, and the label uses DXF color 7.
    ''' </summary>
    Public Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New(_Viewport)
        For i As Integer = 0 To 2
            _Line(i) = New vp_Line
            Add(_Line(i))
            _Line(i).LineColor = Drawing.Color.Blue
            _Line(i).DXFColor = 5
        Next
        _DLText = New vp_Text
        Add(_DLText)
        _DLText.DXFColor = 7
    End Sub
    ''' <summary>Definiert den Pfeil für die Anbringung von Abstandsmassen (z.B. Rue' => Rue')</summary>
    ''' <param name="AX">x-Position für den Ausgangspunkt (=DrivePoint)</param>
    ''' <param name="AY">y-Position für den Ausgangspunkt (=DrivePoint)</param>
    ''' <param name="Lenght">Positive Länge nach rechts.</param>
    ''' <param name="Text">Beschriftung</param>
    ''' <param name="Number1">Zahlwert für die Darstellung des Wertes in Zahlen (1/2 LWL bzw. SKET)</param>
    ''' <param name="Number2">Zahlwert für die Darstellung des Wertes in Zahlen (2/2 LWL bzw. SKET)</param>
    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal Lenght As Double, ByVal Angle As Double, ByVal Text As String, ByVal Number1 As Double, ByVal Number2 As Double)
        ' The head scales with the length. For example, Lenght -50 gives LengthAbs 50 and Height
        ' 5, so the shaft runs from (AX, AY) to (AX+50, AY), and the strokes end at (AX+10, AY-5)
        ' and (AX+10, AY+5), which puts the head at the start point.
        Dim LengthAbs As Double = System.Math.Abs(Lenght)
        Dim Height As Double = LengthAbs / 10
        _Text_String = Text
        ' N1 formats each number with one decimal, e.g. 12.34 and 3 become "12.3 / 3.0", with
        ' separators following the current culture.
        _Text_Number = String.Format("{0} / {1}", Number1.ToString("N1"), (Number2.ToString("N1")))

        _Line(0).SetValue(AX, AY, AX + LengthAbs, AY)
        _Line(1).SetValue(AX, AY, AX + 2 * Height, AY - Height)
        _Line(2).SetValue(AX, AY, AX + 2 * Height, AY + Height)

        Dim T As String
        If Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.Number Then
            T = _Text_Number
        Else
            T = _Text_String
        End If
        ' The label is anchored at the shaft end, opposite the head.
        _DLText.SetValue(_Line(0).EndPoint.X, _Line(0).EndPoint.Y, T, Viewport.Font)
        ' For a negative length the symbol is driven 180 degrees about the start point and moved
        ' by LengthAbs along x, then Angle is applied about the shaft end; a positive length needs
        ' only one Drive about the start point.
        If Lenght < 0 Then
            MyBase.Drive(_Line(0).StartPoint, 180)
            MyBase.Move(LengthAbs, 0)
            MyBase.Drive(_Line(0).EndPoint, Angle)
        Else
            MyBase.Drive(_Line(0).StartPoint, Angle)
        End If
        ' The arrow is hidden unless the absolute values of the two numbers sum to more than 0.001
        ' (e.g. 0.0004 and -0.0005 sum to 0.0009 and hide it), whichever text mode is active.
        Visible = (System.Math.Abs(Number1) + System.Math.Abs(Number2)) > 0.001
    End Sub
    ''' <summary>
    ''' Rotates the children through the base class, then adds the same angle, converted from
    ''' degrees to radians, to the label's Angle so the text turns with the lines.
    ''' </summary>
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        MyBase.Drive(DrivePoint, Angle)
        _DLText.Angle += Angle * Math.PI / 180.0
    End Sub
#Region " IViewClickObject Member"
    ''' <summary>
    ''' ViewClickObjectList.Add writes ID onto this object before adding it.
    ''' </summary>
    Public Sub AddClickList(ByVal ID As String) Implements IViewClickObject.AddClickList
        Viewport.ClickObjectList.Add(Me, ID)
    End Sub
    ''' <summary>
    ''' Only the shaft is hit-tested; the head strokes and the label do not count, and a disabled or
    ''' hidden arrow never reports a click.
    ''' </summary>
    Public Function CheckClick(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Implements IViewClickObject.CheckClick
        If _Enabled And Visible Then
            Return _Line(0).IsMouseOver(e)
        End If
        Return False
    End Function
    Public Property Enabled() As Boolean Implements IViewClickObject.Enabled
        Get
            Return _Enabled
        End Get
        Set(ByVal Value As Boolean)
            _Enabled = Value
        End Set
    End Property
    Public Property ID() As String Implements IViewClickObject.ID
        Get
            Return _ID
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property
    ''' <summary>
    ''' Draws only the label, underlined in blue, over the normal picture. The underlined font is
    ''' placed on the shared viewport, so it must be disposed while still assigned and before the
    ''' original is restored; swapping those two steps would dispose the original font.
    ''' </summary>
    Public Sub ShowMouseHover(ByVal objG As System.Drawing.Graphics) Implements IViewClickObject.ShowMouseHover
        'Highlighten
        Dim c As Drawing.Color = _DLText.Color
        Dim f As Drawing.Font = _DLText.Viewport.Font

        _DLText.Viewport.Font = New Drawing.Font(f.FontFamily, f.SizeInPoints, Drawing.FontStyle.Underline)
        _DLText.Color = Drawing.Color.Blue
        _DLText.Draw(objG)
        _DLText.Color = c
        _DLText.Viewport.Font.Dispose()
        _DLText.Viewport.Font = f
    End Sub
#End Region


End Class

Public Class vp_LineLoad
    Inherits vp_PartPicture
    Implements IViewClickObject

    Private _Text_String As String
    Private _Text_Number As String
    Private _DLText As vp_Text
    Private _Poly As vp_RectangleP
    Private _ID As String = String.Empty
    Private _Enabled As Boolean = True

#Region "Properties"
   

#End Region
    Public Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New(_Viewport)
        ' Creates the outline rectangle and the label once; SetValue rebuilds every other child on
        ' each call.
        _Poly = New vp_RectangleP
        Add(_Poly)
        _DLText = New vp_Text
        Add(_DLText)
        _DLText.DXFColor = 7
    End Sub
    ''' <summary>Definiert die Darstellung einer Streckenlast</summary>
    ''' <param name="x0">x-Position für den Ausgangspunkt (=DrivePoint)</param>
    ''' <param name="y0">y-Position für den Ausgangspunkt (=DrivePoint)</param>
    ''' <param name="lenght">Positive Länge nach rechts.</param>
    ''' <param name="Text">Beschriftung</param>
    ''' <param name="Number1">Zahlwert für die Darstellung des Wertes in Zahlen (1/2 LWL bzw. SKET)</param>
    ''' <param name="Number2">Zahlwert für die Darstellung des Wertes in Zahlen (2/2 LWL bzw. SKET)</param>
    Public Sub SetValue(ByVal x0 As Double, ByVal y0 As Double, lenght As Double, ByVal height As Double, ByVal Angle As Double, ByVal Text As String, ByVal Number1 As Double, ByVal Number2 As Double)
        Dim LengthAbs As Double = System.Math.Abs(lenght)
        Dim L As String

        ' height1 sets the target spacing of the inner arrows at three quarters of the height, and
        ' height2 sizes the arrow heads at one tenth of it.
        Dim height1 As Double = 3 * height / 4
        Dim e As Integer
        Dim d As Double
        Dim l1 As vp_Line
        Dim l2 As vp_Line
        Dim l3 As vp_Line
        Dim height2 As Double = height / 10
        ' Clear drops the lines made by an earlier call, so the two lasting children are added
        ' back and repeated calls do not pile up lines.
        Clear()
        Add(_Poly)

        Add(_DLText)
        ' e is the number of intervals. For length 100 and height 20, height1 is 15 and 100/15 - 1
        ' = 5.67, which CInt rounds to 6, giving d = 16.67. A short load never drops below one
        ' interval, and a zero height falls back to two.
        If height1 <> 0 Then
            e = System.Math.Max(1, CInt((LengthAbs / height1) - 1))
        Else
            e = 2
        End If
        d = LengthAbs / e

        _Poly.SetValueC(x0, y0, LengthAbs, height)
        _Poly.LineColor = System.Drawing.Color.Blue
        _Poly.DXFColor = 5


        Dim x As Double = x0

        ' Makes e + 1 positions from x0 to x0 + LengthAbs. Inner vertical lines are drawn only at
        ' positions 1 to e - 1, since the rectangle's sides already mark both ends, but every
        ' position gets a head.
        For i As Integer = 0 To e
            If i <> 0 And i <> e Then
                l3 = New vp_Line
                Add(l3)
                l3.LineColor = System.Drawing.Color.Blue
                l3.DXFColor = 5
                l3.SetValue(x, y0, x, y0 + height)

            End If

            l1 = New vp_Line
            Add(l1)
            l1.LineColor = System.Drawing.Color.Blue
            l1.DXFColor = 5
            l2 = New vp_Line
            Add(l2)
            l2.LineColor = System.Drawing.Color.Blue
            l2.DXFColor = 5

            ' The two strokes meet at y0 and open toward y0 + height; with height 20, height2 is 2
            ' and they end at (x-2, y0+4) and (x+2, y0+4).
            l1.SetValue(x, y0, x - height2, y0 + 2 * height2)
            l2.SetValue(x, y0, x + height2, y0 + 2 * height2)
            x = x + d
        Next



        _Text_String = Text
        _Text_Number = String.Format("{0} / {1}", Number1.ToString("N1"), Number2.ToString("N1"))

        ' In number mode only the label is hidden, and only when both numbers are exactly zero; in
        ' text mode it always shows.
        If Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.Number Then
            L = _Text_Number
            _DLText.Visible = Not (Number1 = 0 And Number2 = 0)
        Else
            _DLText.Visible = True
            L = _Text_String
        End If
        ' The label is centered horizontally between the rectangle's first two points, at the Y of
        ' its third point.
        _DLText.SetValue((_Poly(0).X + _Poly(1).X) / 2, _Poly(2).Y, L, Viewport.Font)
        _DLText.Angle_DEG = Angle
        _DLText.HorizontalAlignment = StringAlignment.Center

        ' The whole picture is rotated about the rectangle's first point only when the angle is
        ' nonzero.
        If Angle <> 0 Then MyBase.Drive(_Poly(0), Angle)

    End Sub
    ''' <summary>
    ''' Rotates the children through the base class and turns the label by the same angle in
    ''' radians.
    ''' </summary>
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        MyBase.Drive(DrivePoint, Angle)
        _DLText.Angle += Angle * Math.PI / 180.0
    End Sub
#Region " IViewClickObject Member"
    Public Sub AddClickList(ByVal ID As String) Implements IViewClickObject.AddClickList
        Viewport.ClickObjectList.Add(Me, ID)
    End Sub
    Public Function CheckClick(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Implements IViewClickObject.CheckClick
        If _Enabled And Visible Then
            Return False
        End If
        Return False
    End Function
    Public Property Enabled() As Boolean Implements IViewClickObject.Enabled
        Get
            Return _Enabled
        End Get
        Set(ByVal Value As Boolean)
            _Enabled = Value
        End Set
    End Property
    Public Property ID() As String Implements IViewClickObject.ID
        Get
            Return _ID
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same temporary underline highlight as vp_Arrow, disposing the temporary font before
    ''' the original is restored.
    ''' </summary>
    Public Sub ShowMouseHover(ByVal objG As System.Drawing.Graphics) Implements IViewClickObject.ShowMouseHover
        'Highlighten
        Dim c As Drawing.Color = _DLText.Color
        Dim f As Drawing.Font = _DLText.Viewport.Font

        _DLText.Viewport.Font = New Drawing.Font(f.FontFamily, f.SizeInPoints, Drawing.FontStyle.Underline)
        _DLText.Color = Drawing.Color.Blue
        _DLText.Draw(objG)
        _DLText.Color = c
        _DLText.Viewport.Font.Dispose()
        _DLText.Viewport.Font = f
    End Sub
#End Region


End Class
