' Draws a linear dimension between two points A and E, with extension lines, a dimension line that
' runs past both ends, slanted ticks and either the measured length or a given text. SetValue
' builds every point in a frame where A→E lies along +X and the dimension sits on the −Y side. It
' then rotates all the points about A onto the real direction. A hidden copy of the dimension line
' between the ticks serves two purposes: Draw uses it to decide whether to turn text that does not
' fit, and click and hover handling use it too. Both read the draw coordinates left by the latest
' Draw.
Imports SellaVia.Def_CommonDialog

Public Class vp_Dimensional_Line
    Inherits vp_DimensionalObject
    Implements IViewClickObject

    ''' <summary>
    ''' Index 0 is the hidden reference line between the ticks, 1 the visible dimension line, 2 and
    ''' 3 the extension lines, and 4 and 5 the ticks.
    ''' </summary>
    Private Linie(5) As vp_Line

    Public Sub New(ByRef _Viewport As ViewGraphic.vp_Viewport)
        MyBase.New(_Viewport)

        For i = 0 To Linie.GetUpperBound(0)
            Linie(i) = New vp_Line
            Add(Linie(i))
            Linie(i).LineColor = Color.Red
            Linie(i).DXFColor = 1
        Next
    End Sub
    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double, ByVal Text As String)
        SetValue(AX, AY, EX, EY, Text, DL_TextAlign.eDLText_Center, DL_Typ.eDLTyp_Standard)
    End Sub
    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double, ByVal Text As String, ByVal TextAlign As DL_TextAlign)
        SetValue(AX, AY, EX, EY, Text, TextAlign, DL_Typ.eDLTyp_Standard)
    End Sub
    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double, ByVal Text As String, ByVal TextAlign As DL_TextAlign, ByVal Typ As DL_Typ)
        Dim AL As Double
        Dim winkel As Double
        Dim z As Double
        Dim tp(15) As PointF

        mText_Text = Text
        _DL_Typ = Typ
        _DL_TextAlign = TextAlign
        ' Direction of A→E in [0, 2π). It drives the rotation and decides which side of the line
        ' the text sits on.
        winkel = Math.Atan2(EY - AY, EX - AX)
        If winkel < 0 Then winkel += 2 * Math.PI

        TextWinkel = Math.Atan2(EY - AY, EX - AX)
        Dim _t As String
        If TextWinkel < 0 Then TextWinkel += (2 * Math.PI)
        ' Text pointing left, in (π/2, 3π/2], is turned by π so it is not upside down; the text
        ' offset below flips over the same range. For example, 200° becomes 20° and 135° becomes
        ' -45°.
        If TextWinkel > Math.PI / 2 And TextWinkel <= (Math.PI * 1.5) Then TextWinkel -= Math.PI

        ' The measured length. Everything is built along +X with this length, so only A and this
        ' distance matter before rotating.
        AL = (((EX - AX) ^ 2 + (EY - AY) ^ 2) ^ 0.5)
        ' The secondary unit sets the decimals: none for millimetres, one for centimetres and two
        ' for metres. With no matching case, mText_Zahl keeps its earlier value.
        Select Case Viewport.SecondaryLMeasure
            Case vp_Viewport.eLongMeasure.e_MM : mText_Zahl = Format(Viewport.LConv(AL), "0")
            Case vp_Viewport.eLongMeasure.e_CM : mText_Zahl = Format(Viewport.LConv(AL), "0.0")
            Case vp_Viewport.eLongMeasure.e_M : mText_Zahl = Format(Viewport.LConv(AL), "0.00")
        End Select
        ' tp(1) and tp(2) are the ends of the dimension line, ML_Abst+ML_lo on the −Y side of A
        ' and E. tp(3) and tp(4) start the extension lines ML_Abst away from A and E, and tp(5)
        ' and tp(6) end them ML_lu beyond the dimension line.
        tp(1).X = AX
        tp(1).Y = AY - ML_Abst - ML_lo
        tp(2).X = AX + AL
        tp(2).Y = tp(1).Y
        tp(3).X = AX
        tp(3).Y = AY - ML_Abst
        tp(4).X = tp(2).X
        tp(4).Y = tp(3).Y
        tp(5).X = AX
        tp(5).Y = tp(1).Y - ML_lu
        tp(6).X = tp(2).X
        tp(6).Y = tp(5).Y
        ' tp(7) and tp(8) extend the dimension line by ML_lu past each extension line.
        tp(7).X = AX - ML_lu
        tp(7).Y = tp(1).Y
        tp(8).X = tp(2).X + ML_lu
        tp(8).Y = tp(1).Y
        ' Offsetting both coordinates by (ML_ls/2)/√2 puts tp(9)–tp(11) and tp(10)–tp(12) on a 45°
        ' slash of total length ML_ls, centred on each end of the dimension line. With ML_ls 0.075
        ' the offset is about 0.0265.
        tp(9).X = AX + ((((ML_ls / 2) ^ 2) / 2) ^ 0.5)
        tp(9).Y = tp(1).Y + ((((ML_ls / 2) ^ 2) / 2) ^ 0.5)
        tp(10).X = tp(2).X + ((((ML_ls / 2) ^ 2) / 2) ^ 0.5)
        tp(10).Y = tp(9).Y
        tp(11).X = AX - ((((ML_ls / 2) ^ 2) / 2) ^ 0.5)
        tp(11).Y = tp(1).Y - ((((ML_ls / 2) ^ 2) / 2) ^ 0.5)
        tp(12).X = tp(2).X - ((((ML_ls / 2) ^ 2) / 2) ^ 0.5)
        tp(12).Y = tp(11).Y
        Select Case _DL_Typ
            Case DL_Typ.eDLTyp_Standard
            ' At the start, the tick is shifted 0.05 along −X and the left extension line is
            ' redrawn as the unshifted tick, so two parallel slashes mark that end. The standard
            ' and right-open cases change nothing.
            Case DL_Typ.eDLTyp_LeftOpen
                tp(9).X -= 0.05
                tp(11).X -= 0.05
                tp(3).X = tp(9).X + 0.05
                tp(3).Y = tp(9).Y
                tp(5).X = tp(11).X + 0.05
                tp(5).Y = tp(11).Y
            Case DL_Typ.eDLTyp_RightOpen
        End Select
        ' The text goes at the middle for centred alignment, or at the start or end point for left
        ' or right alignment, always ML_AbMt off the dimension line.
        tp(13).X = tp(1).X + AL / 2
        Select Case _DL_TextAlign
            Case DL_TextAlign.eDLText_Left
                _DLText.HorizontalAlignment = StringAlignment.Far
                tp(13).X = tp(1).X
            Case DL_TextAlign.eDLText_Center
                _DLText.HorizontalAlignment = StringAlignment.Center
            Case DL_TextAlign.eDLText_Right
                _DLText.HorizontalAlignment = StringAlignment.Near
                tp(13).X = tp(2).X
        End Select
        If winkel > Math.PI / 2 And winkel <= Math.PI * 3 / 2 Then
            tp(13).Y = tp(1).Y - ML_AbMt
        Else
            tp(13).Y = tp(1).Y + ML_AbMt
        End If

        ' tp(14)–tp(15) is the dimension line between the extension lines without the ML_lu
        ' overrun. In the left-open case it follows the moved tp(3).
        tp(14).X = tp(3).X
        tp(14).Y = tp(7).Y
        tp(15).X = tp(4).X
        tp(15).Y = tp(8).Y

        ' Rotates each point about A by winkel. z keeps the unrotated X because tp(i).X is
        ' overwritten before the new Y is computed from it. With winkel π/2, the point (AX+1, AY)
        ' goes to (AX, AY+1). tp(0) is not used.
        For i As Byte = 1 To 15
            z = tp(i).X
            tp(i).X = AX + (tp(i).X - AX) * Math.Cos(winkel) - (tp(i).Y - AY) * Math.Sin(winkel)
            tp(i).Y = AY + (z - AX) * Math.Sin(winkel) + (tp(i).Y - AY) * Math.Cos(winkel)
        Next i
        _DL_TextAlign = TextAlign
        With TextPunkt
            .X = tp(13).X
            .Y = tp(13).Y
        End With
        If Viewport.TextPortrayal = ViewGraphic.vp_Viewport.eTextPortrayal.Number Then
            _t = mText_Zahl
        Else
            _t = mText_Text
        End If
        _DLText.SetValue(TextPunkt.X, TextPunkt.Y, _t, Viewport.Font)
        _DLText.Angle = TextWinkel
        Linie(0).SetValue(tp(14).X, tp(14).Y, tp(15).X, tp(15).Y)
        ' Hidden, so it is neither drawn nor written to DXF, but Draw and CheckClick rely on its
        ' position.
        Linie(0).Visible = False
        Linie(1).SetValue(tp(7).X, tp(7).Y, tp(8).X, tp(8).Y)
        Linie(2).SetValue(tp(3).X, tp(3).Y, tp(5).X, tp(5).Y)
        Linie(3).SetValue(tp(4).X, tp(4).Y, tp(6).X, tp(6).Y)
        Linie(4).SetValue(tp(9).X, tp(9).Y, tp(11).X, tp(11).Y)
        Linie(5).SetValue(tp(10).X, tp(10).Y, tp(12).X, tp(12).Y)
        ' The dimension is hidden when the two extension-line starts are exactly equal, as when A
        ' equals E.
        If tp(3).X = tp(4).X And tp(3).Y = tp(4).Y Then
            Visible = False
        Else
            Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Chooses how the text runs, then draws through the base class. Any change to the text angle
    ''' lasts only for this call.
    ''' </summary>
    Public Overloads Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim _size As SizeF
        Dim _Rotate As Boolean
        ' vp_PartPicture.Draw skips hidden children, so the end points of Linie(0) are passed
        ' through the viewport here before their XDraw and YDraw are read below.
        With Viewport
            .TransformPoint(Linie(0).StartPoint)
            .TransformPoint(Linie(0).EndPoint)
        End With
        _size = _DLText.MeasureString(objG)
        _Rotate = False
        If _size.Width > _size.Height And _size.Width > 1.05 * Math.Sqrt((Linie(0).StartPoint.XDraw - Linie(0).EndPoint.XDraw) ^ 2 + (Linie(0).StartPoint.YDraw - Linie(0).EndPoint.YDraw) ^ 2) Then
            ' When TextWinkel+π/2 lies in [π, 1.5π], as for a vertical dimension with TextWinkel
            ' π/2, the text is drawn at TextWinkel−π. _Rotate makes sure the angle is set back
            ' after drawing.
            If TextWinkel + Math.PI / 2 >= Math.PI And TextWinkel + Math.PI / 2 <= (Math.PI * 1.5) Then
                _DLText.Angle = TextWinkel - Math.PI
                _Rotate = True
            End If
            _DLText.DirectionAlignment = vp_Text.DirectionTextAlign.BottomToTop
        Else
            _DLText.DirectionAlignment = vp_Text.DirectionTextAlign.LeftToRight
        End If
        MyBase.Draw(objG)
        If _Rotate = True Then
            _DLText.Angle = TextWinkel
        End If
    End Sub
    Public Property Enabled As Boolean Implements IViewClickObject.Enabled
        Get
            Return _Enabled
        End Get
        Set(value As Boolean)
            _Enabled = value
        End Set
    End Property
    Public Property ID As String Implements IViewClickObject.ID
        Get
            Return _ID
        End Get
        Set(value As String)
            _ID = value
        End Set
    End Property
    ''' <summary>
    ''' Only the dimension line between the ticks is hit-tested, and only while the dimension is
    ''' enabled and visible.
    ''' </summary>
    Public Function CheckClick(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Implements IViewClickObject.CheckClick
        If _Enabled = True And Visible = True Then
            Return Linie(0).IsMouseOver(e)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Registers under the ID passed in, not under the ID property.
    ''' </summary>
    Public Sub AddClickList(ByVal ID As String) Implements IViewClickObject.AddClickList
        Viewport.ClickObjectList.Add(Me, ID)
    End Sub
    ''' <summary>
    ''' Redraws only the text, underlined and blue, over what Draw produced. It reads Linie(0)'s
    ''' draw coordinates from the last Draw, so Draw must have run first.
    ''' </summary>
    Public Sub ShowMouseHover(ByVal objG As System.Drawing.Graphics) Implements IViewClickObject.ShowMouseHover
        Dim _TBackColor As Color = _DLText.Color
        Dim _TFont As Font = _DLText.Viewport.Font
        Dim _NFont As Font
        Dim _size As SizeF
        Dim _Rotate As Boolean

        ' The underlined font temporarily replaces the viewport's shared font while the text
        ' draws. The original font and colour are put back and the temporary font is disposed
        ' before returning.
        _NFont = New Font(_TFont.FontFamily, _TFont.SizeInPoints, FontStyle.Underline)
        _DLText.Viewport.Font = _NFont
        _DLText.Color = Color.Blue

        _size = _DLText.MeasureString(objG)
        _Rotate = False
        If _size.Width > _size.Height And _size.Width > 1.05 * Math.Sqrt((Linie(0).StartPoint.XDraw - Linie(0).EndPoint.XDraw) ^ 2 + (Linie(0).StartPoint.YDraw - Linie(0).EndPoint.YDraw) ^ 2) Then
            If TextWinkel + Math.PI / 2 >= Math.PI And TextWinkel + Math.PI / 2 <= (Math.PI * 1.5) Then
                _DLText.Angle = TextWinkel - Math.PI
                _Rotate = True
            End If
            _DLText.DirectionAlignment = vp_Text.DirectionTextAlign.BottomToTop
        Else
            _DLText.DirectionAlignment = vp_Text.DirectionTextAlign.LeftToRight
        End If

        _DLText.Draw(objG)
        _DLText.Color = _TBackColor
        _DLText.Viewport.Font.Dispose()
        _DLText.Viewport.Font = _TFont
        If _Rotate = True Then
            _DLText.Angle = TextWinkel
        End If
    End Sub
End Class
