' Draws an angle dimension between two legs that share a vertex. It uses two extension lines, two
' slanted ticks and an arc, plus the value text that vp_DimensionalObject provides. The
' constructor creates these pieces once and adds them as children, so drawing, DXF output and
' rotation reach them through vp_PartPicture. SetValue then repositions every piece and sets the
' text, so it must run before the first draw. All sizes come from the ML_ constants, which the
' base class derives from the viewport's length unit.
Imports SellaVia.Def_CommonDialog
Imports System.Drawing.Drawing2D
Public Class vp_DimensionalAngle
    Inherits vp_DimensionalObject

    ''' <summary>
    ''' Indices 0 and 1 are the extension lines along the start and end legs. Indices 2 and 3 are
    ''' the ticks that cross them at the arc radius.
    ''' </summary>
    Private Linie(3) As vp_Line
    Private ArcSweep As vp_Arc
    ''' <summary>
    ''' Number format for the displayed angle; a change shows only after the next SetValue.
    ''' </summary>
    Private _FormatString As String = "N1"
    Public Property FormatString() As String
        Get
            Return _FormatString
        End Get
        Set(ByVal value As String)
            _FormatString = value
        End Set
    End Property
    Public Sub New(ByRef _Viewport As ViewGraphic.vp_Viewport)
        MyBase.New(_Viewport)
        For i = 0 To Linie.GetUpperBound(0)
            Linie(i) = New vp_Line
            Add(Linie(i))
            Linie(i).LineColor = Color.Red
            Linie(i).DXFColor = 1
        Next
        ArcSweep = New vp_Arc
        Add(ArcSweep)
        ArcSweep.LineColor = Color.Red
        ArcSweep.DXFColor = 1
    End Sub
    Public Sub SetValue(ByVal P0 As vp_Point, ByVal PStart As vp_Point, ByVal PEnd As vp_Point, ByVal BaseDistance As Double, ByVal Text As String)
        SetValue(P0, PStart, PEnd, BaseDistance, Text, DL_TextAlign.eDLText_Center, DL_Typ.eDLTyp_Standard)
    End Sub
    Public Sub SetValue(ByVal P0 As vp_Point, ByVal PStart As vp_Point, ByVal PEnd As vp_Point, ByVal BaseDistance As Double, ByVal Text As String, ByVal TextAlign As DL_TextAlign)
        SetValue(P0, PStart, PEnd, BaseDistance, Text, TextAlign, DL_Typ.eDLTyp_Standard)
    End Sub
    Public Sub SetValue(ByVal P0 As vp_Point, ByVal PStart As vp_Point, ByVal PEnd As vp_Point, ByVal BaseDistance As Double, ByVal Text As String, ByVal Typ As DL_Typ)
        SetValue(P0, PStart, PEnd, BaseDistance, Text, DL_TextAlign.eDLText_Center, Typ)
    End Sub
    ''' <summary>
    ''' Leg angles are in degrees here, while the angle stored on _DLText is in radians.
    ''' </summary>
    Public Sub SetValue(ByVal P0 As vp_Point, ByVal PStart As vp_Point, ByVal PEnd As vp_Point, ByVal BaseDistance As Double, ByVal Text As String, ByVal TextAlign As DL_TextAlign, ByVal Typ As DL_Typ)
        Dim Winkel1 As Double
        Dim Winkel2 As Double
        Dim WinkelDiff As Double
        Dim Radius As Double
        Dim WinkelZwuERadius As Double

        ' Atan2 gives each leg's direction in (−180°, 180°].
        Winkel1 = Math.Atan2(PStart.Y - P0.Y, PStart.X - P0.X) * 180 / Math.PI
        Winkel2 = Math.Atan2(PEnd.Y - P0.Y, PEnd.X - P0.X) * 180 / Math.PI

        mText_Text = Text
        _DL_Typ = Typ
        _DL_TextAlign = TextAlign

        ' Each piece is built along +X at y = P0.Y, then rotated about P0 to its leg's angle.
        Linie(0).SetValue(P0.X + BaseDistance + ML_Abst, P0.Y, P0.X + BaseDistance + ML_Abst + ML_lo + ML_lu, P0.Y)
        Linie(0).Drive(P0, Winkel1)

        Linie(1).SetValue(P0.X + BaseDistance + ML_Abst, P0.Y, P0.X + BaseDistance + ML_Abst + ML_lo + ML_lu, P0.Y)
        Linie(1).Drive(P0, Winkel2)

        ' The tick is a slash ML_ls wide and ML_ls high, centred at BaseDistance+ML_Abst+ML_lo
        ' from P0. That is the same radius the arc uses, so each tick crosses the arc on its leg.
        Linie(2).SetValue(P0.X + BaseDistance + ML_Abst + ML_lo - ML_ls / 2, P0.Y + ML_ls / 2, P0.X + BaseDistance + ML_Abst + ML_lo + ML_ls / 2, P0.Y - ML_ls / 2)
        Linie(2).Drive(P0, Winkel1)

        Linie(3).SetValue(P0.X + BaseDistance + ML_Abst + ML_lo - ML_ls / 2, P0.Y + ML_ls / 2, P0.X + BaseDistance + ML_Abst + ML_lo + ML_ls / 2, P0.Y - ML_ls / 2)
        Linie(3).Drive(P0, Winkel2)

        Radius = BaseDistance + ML_Abst + ML_lo
        ' The arc is lengthened at each end by the angle whose arc length at this radius equals
        ' ML_lu. With ML_lo 0.15, ML_lu 0.06375 and BaseDistance 0, Radius is 0.3 and this angle
        ' is about 12.2°.
        WinkelZwuERadius = 180 * ML_lu / (Math.PI * Radius)
        ' Both angles are moved into [0, 360), and the start is lowered by 360 when needed, so the
        ' arc sweeps counter-clockwise from start leg to end leg and Winkel2−Winkel1 lies in [0,
        ' 360). For example, start −10° and end 20° become −10° and 20°, a 30° sweep. Start 90°
        ' and end 0° become −270° and 0°, a 270° sweep.
        If Winkel1 < 0 Then Winkel1 += 360
        If Winkel2 < 0 Then Winkel2 += 360
        If Winkel2 < Winkel1 Then Winkel1 -= 360
        ArcSweep.SetValue(P0.X, P0.Y, Radius, Winkel1 - WinkelZwuERadius, Winkel2 + WinkelZwuERadius)

        TextPunkt.X = P0.X + BaseDistance + ML_Abst + ML_lo + ML_AbMt
        TextPunkt.Y = P0.Y
        ' This is the bisector of the normalised sweep. For −10° and 20° it is 5°, while the
        ' unnormalised 350° and 20° would have put the text at 185°, on the opposite side.
        TextWinkel = (Winkel2 + Winkel1) / 2
        Geo.DrivePoint_DEG(TextPunkt, New PointF(P0.X, P0.Y), TextWinkel)
        ' Left maps to StringAlignment.Far and Right to Near, the same values the enum gives them.
        Select Case _DL_TextAlign
            Case DL_TextAlign.eDLText_Left
                _DLText.HorizontalAlignment = StringAlignment.Far
            Case DL_TextAlign.eDLText_Center
                _DLText.HorizontalAlignment = StringAlignment.Center
            Case DL_TextAlign.eDLText_Right
                _DLText.HorizontalAlignment = StringAlignment.Near
        End Select

        WinkelDiff = Winkel2 - Winkel1
        ' With the default N1 format a 30° sweep shows as 30.0°, and a Multiplier of 2 turns it
        ' into 2x 30.0°.
        mText_Zahl = Math.Abs(WinkelDiff).ToString(_FormatString) & "°"
        Dim _t As String
        If Viewport.TextPortrayal = ViewGraphic.vp_Viewport.eTextPortrayal.Number Then
            _t = mText_Zahl
            If _Multiplier > 0 Then
                _t = String.Format("{0}x {1}", _Multiplier, _t)
            End If
        Else
            _t = mText_Text
        End If
        _DLText.SetValue(TextPunkt.X, TextPunkt.Y, _t, Viewport.Font)
        ' Subtracting 90° lays the text along the arc's tangent at the bisector; a bisector of 90°
        ' gives angle 0, so the text is horizontal.
        _DLText.Angle = ((TextWinkel - 90) * Math.PI / 180)
        ' Legs pointing the same way give a zero sweep, and then the whole dimension is hidden.
        Visible = Not (WinkelDiff = 0)
    End Sub
End Class
