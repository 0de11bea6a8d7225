' Builds the plan-view drawing layers of the base anchorages as a chain of subclasses. Each
' SetValue first calls its base, so every layer draws on top of what the parent already added.
' RGraphicPLAN_Anchor draws one circle per anchor point and keeps the diameter and the anchor
' points in protected fields. RGraphicPLAN_NL adds anchor numbers, a line and marker circles, and
' RGraphicPLAN_ABCD adds column letters on top of that. RGraphicPLAN_DL builds on the anchor
' circles only and adds dimension chains chosen by Cal.Art_Bef; SetDimensional_Line runs after the
' base call because the round layout reads the stored anchor points.
Imports ViewGraphic

''' <summary>
'''     Graphic di piantina che evidenzia la posizione degli ancoraggi di base
''' </summary>
''' <remarks></remarks>
Public Class RGraphicPLAN_Anchor
    Inherits RGraphicPLAN_Geo

    ''' <summary>
    ''' Anchor circle diameter, read from the caption's last two characters; the derived layers also
    ''' use it to push labels away from the anchors.
    ''' </summary>
    Protected _ds As Double

    ''' <summary>
    ''' Anchor points of the last SetValue, in the order of LC.AnchorPoint; RGraphicPLAN_DL reads
    ''' them back as PointF for the round layout dimensions.
    ''' </summary>
    Protected _RoundColumnAnchorList As New ArrayList()


    Public Overrides Sub SetValue(ByVal Caption As String, ByVal LC As LoadCase_Geometry)


        _ds = Convert.ToDouble(Caption.Substring(Caption.Length - 2))

        ' Emptied on each call so a repeated SetValue does not keep points of an earlier load
        ' case.
        _RoundColumnAnchorList.Clear()

        MyBase.SetValue(Caption, LC)

        Dim i As Integer
        Dim ACR As vp_Circle
        For i = 0 To LC.AnchorPoint.Count - 1
            ACR = New vp_Circle
            ' The circle is added before it is styled and positioned; each anchor gets exactly one
            ' circle and one list entry, so list index i matches anchor i.
            Me.Add(ACR)

            _RoundColumnAnchorList.Add(LC.AnchorPoint(i))

            ACR.SetLineWidth(1, 0.2)
            ACR.FillColor = Color.Silver
            ACR.SetValue(LC.AnchorPoint(i).X, LC.AnchorPoint(i).Y, _ds / 2)
        Next


    End Sub

End Class

''' <summary>
'''     Graphic che evidenzia la numerazione degli ancoraggi 
'''         e si potrebbe aggiungere il centro travi
'''     soprattutto determina il centro di roatazione
''' </summary>
''' <remarks></remarks>
Public Class RGraphicPLAN_NL
    Inherits RGraphicPLAN_Anchor


    ''' <summary>
    ''' Draws the anchor circles through the base, then a 1-based number beside each anchor, the
    ''' line through the first two points of LC.NullinePoint, and a circle with a sign for each
    ''' usable point of LC.TenCompPoint.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal Caption As String, ByVal LC As LoadCase_Geometry)

        MyBase.SetValue(Caption, LC)

        Dim i As Integer
        Dim textAlpha As Double
        For i = 0 To LC.AnchorPoint.Count - 1
            Dim vPoint As New vp_Point(LC.AnchorPoint(i).X, LC.AnchorPoint(i).Y)
            Dim VTextAnc As New vp_Text()
            Me.Add(VTextAnc)

            VTextAnc.HorizontalAlignment = StringAlignment.Center
            VTextAnc.VerticalAlignment = StringAlignment.Center

            ' The label starts to the right of the anchor by the diameter, but never by less than
            ' 25, and uses the cover font only when the viewport has a cover.
            If Me.Viewport.Cover IsNot Nothing Then
                VTextAnc.SetValue(LC.AnchorPoint(i).X + Math.Max(25.0, _ds), LC.AnchorPoint(i).Y, (i + 1).ToString(), Me.Viewport.Cover.Font)
            Else
                VTextAnc.SetValue(LC.AnchorPoint(i).X + Math.Max(25.0, _ds), LC.AnchorPoint(i).Y, (i + 1).ToString())
            End If

            ' Atan2 gives the anchor's direction from the origin, from -π to π. Every branch below
            ' passes that direction turned by π, differing only by a full turn, so it points from
            ' the anchor back toward the origin: (100, 100) gives π/4 and passes -3π/4; (100,
            ' -100) gives -π/4, falls to Case Else and passes 3π/4. An anchor at the origin gives
            ' 0 and passes -π.
            textAlpha = Math.Atan2(vPoint.Y, vPoint.X)
            Select Case textAlpha
                Case 0 To Math.PI / 2
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, textAlpha - Math.PI)
                Case Math.PI / 2 To Math.PI
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, textAlpha - Math.PI)
                Case -Math.PI To -Math.PI / 2
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, Math.PI + textAlpha)
                Case Else
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, Math.PI + textAlpha)
            End Select
        Next

        Dim vLine As New vp_Line()
        Me.Add(vLine)
        vLine.SetLineWidth(1, 0.2)
        ' Needs at least two entries in LC.NullinePoint; only the first two are drawn.
        vLine.SetValue(LC.NullinePoint(0).X, LC.NullinePoint(0).Y, LC.NullinePoint(1).X, LC.NullinePoint(1).Y)

        ' The marker radius scales with the column: bounds of 400 by 300 give a radius of 8, and
        ' the sign text sits 16 to the right of the marker centre.
        Dim rad As Double = Math.Max(_Column.Bounds.Width, _Column.Bounds.Height) / 50
        Dim iCenterofMass As Integer
        For iCenterofMass = 0 To LC.TenCompPoint.Count - 1
            ' A point with either coordinate at 9998 or beyond in absolute value gets neither
            ' marker nor text.
            If Math.Abs(LC.TenCompPoint(iCenterofMass).X) < 9998 And _
            Math.Abs(LC.TenCompPoint(iCenterofMass).Y) < 9998 Then
                Dim vCenterofMass As New vp_Circle()
                Me.Add(vCenterofMass)
                vCenterofMass.SetLineWidth(1, 0.2)
                Dim vtext As New vp_Text
                Me.Add(vtext)
                Dim _PlusMinus As String
                ' Only index 0 is drawn blue with "(+)"; every later point is red with "(-)".
                If iCenterofMass = 0 Then
                    vCenterofMass.FillColor = Drawing.Color.Blue
                    _PlusMinus = "(+)"
                Else
                    vCenterofMass.FillColor = Drawing.Color.Red
                    _PlusMinus = "(-)"
                End If
                If Me.Viewport.Cover IsNot Nothing Then
                    vtext.SetValue(LC.TenCompPoint(iCenterofMass).X + (2.0 * rad), LC.TenCompPoint(iCenterofMass).Y, _PlusMinus, Me.Viewport.Cover.Font)
                Else
                    vtext.SetValue(LC.TenCompPoint(iCenterofMass).X + (2.0 * rad), LC.TenCompPoint(iCenterofMass).Y, _PlusMinus)
                End If
                vCenterofMass.SetValue(LC.TenCompPoint(iCenterofMass).X, LC.TenCompPoint(iCenterofMass).Y, rad)
            Else
                Continue For
            End If

        Next
    End Sub

End Class

''' <summary>
'''     Graphic che evidenzia la lettera con la quale si identificano gli ancoraggi 
'''     tal lettera compare nella tabella di calcolo
''' </summary>
''' <remarks></remarks>
Public Class RGraphicPLAN_ABCD
    Inherits RGraphicPLAN_NL

    ''' <summary>
    ''' Draws everything RGraphicPLAN_NL draws, then a lower-case letter beside each point of
    ''' LC.ColumnPoint, placed with the same offset and the same orientation rule as the anchor
    ''' numbers.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal Caption As String, ByVal LC As LoadCase_Geometry)

        MyBase.SetValue(Caption, LC)

        Dim i As Integer
        Dim textAlpha As Double
        For i = 0 To LC.ColumnPoint.Count - 1
            Dim vPoint As New vp_Point(LC.ColumnPoint(i).X, LC.ColumnPoint(i).Y)
            Dim VTextAnc As New vp_Text()
            Me.Add(VTextAnc)

            VTextAnc.HorizontalAlignment = StringAlignment.Center
            VTextAnc.VerticalAlignment = StringAlignment.Center

            If Me.Viewport.Cover IsNot Nothing Then
                ' Character code 97 + i gives "a" for the first column point, "b" for the second,
                ' up to "z" at index 25; a 27th point would get "{".
                VTextAnc.SetValue(LC.ColumnPoint(i).X + Math.Max(25.0, _ds), LC.ColumnPoint(i).Y, Convert.ToChar(97 + i).ToString(), Me.Viewport.Cover.Font)
            Else
                VTextAnc.SetValue(LC.ColumnPoint(i).X + Math.Max(25.0, _ds), LC.ColumnPoint(i).Y, Convert.ToChar(97 + i).ToString())
            End If


            ' The angle here comes straight from the column point's coordinates, giving the same
            ' turned-by-π direction as for the anchor numbers.
            textAlpha = Math.Atan2(LC.ColumnPoint(i).Y, LC.ColumnPoint(i).X)
            Select Case textAlpha
                Case 0 To Math.PI / 2
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, textAlpha - Math.PI)
                Case Math.PI / 2 To Math.PI
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, textAlpha - Math.PI)
                Case -Math.PI To -Math.PI / 2
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, Math.PI + textAlpha)
                Case Else
                    Geo.DrivePoint_RAD(VTextAnc.InsertPoint, vPoint, Math.PI + textAlpha)
            End Select

        Next
    End Sub
End Class

''' <summary>
''' DL = Draw First Level
''' Graphic obbligatoria che disegna le quote della geometria dei basamenti
''' Analiziamo il caso di CalculationBase
''' </summary>
''' <remarks>
''' Tale classe elenca i modi di disegnare le quote in funzione della geometria dei basamenti
''' in quote BASE BASEMENT
''' UNDER BASEMENT
''' </remarks>
Public Class RGraphicPLAN_DL
    Inherits RGraphicPLAN_Anchor

    ''' <summary>
    ''' Overloads rather than overrides: the caption-and-load-case SetValue stays the anchor
    ''' layer's, and this one calls it with the selected bolt's data, so this drawing gets anchor
    ''' circles but no numbers or letters.
    ''' </summary>
    Public Overloads Sub SetValue(ByVal Cal As CalHCC)

        MyBase.SetValue(Cal.SelectedBolt.Caption, Cal.SelectedBolt.END_CONDITION.Geometry_LoadCase)

        Dim v As vp_ViewBase
        ' Every vp_Polygon already in the layer's collection becomes dash-dot; the dimension lines
        ' are added afterwards and keep their own style.
        For Each v In Me.Collection
            If TypeOf v Is vp_Polygon Then
                CType(v, vp_Polygon).LineStyle = Drawing2D.DashStyle.DashDot
            End If
        Next

        SetDimensional_Line(Cal)

    End Sub

    Private Sub SetDimensional_Line(ByVal Cal As CalHCC)

        ' Values below 9 select one of the rectangular dimension layouts; 9 and above select the
        ' round layout with axes, angles and a radius.
        Dim indexColumn As Integer = Cal.Art_Bef

        Dim VDimL As vp_Dimensional_Line
        ' hDimY is the Y of the horizontal dimensions (the column's bottom edge), vDimX the X of
        ' the vertical dimensions (the right edge).
        Dim hDimY As Double = _ColumMin.Y
        Dim vDimX As Double = _ColumMax.X

        ' Edge offset of the outer dimension pieces; deltaCover is added to it only in the
        ' rectangular branch.
        Dim NBcp As Single = ShoesGeoData.Obj.xd

        ' Half of x(1) times √2 added to xd, taken before deltaCover is added to NBcp: xd = 50 and
        ' x(1) = 40 give 50 + 28.28 = 78.28. Cases 5 and 6 add deltaCover to it explicitly.
        Dim dxc As Single = NBcp + ShoesGeoData.Obj.x(1) / 2 * Math.Sqrt(2)

        If indexColumn < 9 Then
            NBcp += Cal.DataElement.deltaCover
            ' Cases 5 and 6 draw their own edge pieces, so the standard hL, hR, vB and vT pieces
            ' are skipped for them; any other index below 9, including one with no case, still
            ' gets those pieces.
            If indexColumn <> 5 And indexColumn <> 6 Then
                VDimL = New vp_Dimensional_Line(Viewport)
                Me.Add(VDimL)
                VDimL.SetValue(_ColumMin.X, hDimY, _ColumMin.X + NBcp, hDimY, "hL", vp_DimensionalObject.DL_TextAlign.eDLText_Left)
            End If

            ' The middle of the horizontal chain: one span for 1 and 2, halves from the inner
            ' offsets to the mid X for 3, 4 and 7, halves over the full width for 5, a dxc-based
            ' three-part chain for 6, and three equal spans for 8.
            Select Case indexColumn
                Case 1, 2 ' case B unico e C unico
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X + NBcp, hDimY, _ColumMax.X - NBcp, hDimY, "h1")

                Case 3, 4, 7 ' E due B divise, FodusCL2M e C diviso FocusCL1M
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X + NBcp, hDimY, (_ColumMax.X + _ColumMin.X) / 2, hDimY, "h1")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue((_ColumMax.X + _ColumMin.X) / 2, hDimY, _ColumMax.X - NBcp, hDimY, "h2")

                Case 5 ' dx e sx
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X, hDimY, (_ColumMax.X + _ColumMin.X) / 2, hDimY, "h1")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue((_ColumMax.X + _ColumMin.X) / 2, hDimY, _ColumMax.X, hDimY, "h2")

                Case 6 ' D dx e SX
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X, hDimY, _ColumMin.X + dxc + Cal.DataElement.deltaCover, hDimY, "hL", vp_DimensionalObject.DL_TextAlign.eDLText_Left)

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X + dxc + Cal.DataElement.deltaCover, hDimY, _ColumMax.X - dxc - Cal.DataElement.deltaCover, hDimY, "h1")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMax.X - dxc - Cal.DataElement.deltaCover, hDimY, _ColumMax.X, hDimY, "hR", vp_DimensionalObject.DL_TextAlign.eDLText_Right)

                Case 8 ' N xd e yd coincidenti e tutto dx verso sx
                    ' The width left between the two edge offsets, split in three: a width of 600
                    ' with NBcp 60 gives NBc 160, so the marks fall at 60, 220, 380 and 540 from
                    ' the left edge.
                    Dim NBc As Single = ((_ColumMax.X - _ColumMin.X) - 2 * NBcp) / 3
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X + NBcp, hDimY, _ColumMin.X + NBcp + NBc, hDimY, "h1")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X + NBcp + NBc, hDimY, _ColumMin.X + NBcp + 2 * NBc, hDimY, "h2")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(_ColumMin.X + NBcp + 2 * NBc, hDimY, _ColumMax.X - NBcp, hDimY, "h3")
            End Select
            If indexColumn <> 5 And indexColumn <> 6 Then
                VDimL = New vp_Dimensional_Line(Viewport)
                Me.Add(VDimL)
                VDimL.SetValue(_ColumMax.X - NBcp, hDimY, _ColumMax.X, hDimY, "hR", vp_DimensionalObject.DL_TextAlign.eDLText_Right)
            End If
            If indexColumn <> 5 And indexColumn <> 6 Then
                VDimL = New vp_Dimensional_Line(Viewport)
                Me.Add(VDimL)
                VDimL.SetValue(vDimX, _ColumMin.Y, vDimX, _ColumMin.Y + NBcp, "vB", vp_DimensionalObject.DL_TextAlign.eDLText_Left)
            End If

            ' The vertical chain groups the cases differently: 7 gets three equal spans here while
            ' 8 gets halves, and 5 gets the dxc-based three-part chain while 6 gets halves.
            Select Case indexColumn
                Case 1, 3
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y + NBcp, vDimX, _ColumMax.Y - NBcp, "v1")

                Case 2, 4, 8
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y + NBcp, vDimX, (_ColumMax.Y + _ColumMin.Y) / 2, "v2")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, (_ColumMax.Y + _ColumMin.Y) / 2, vDimX, _ColumMax.Y - NBcp, "v2")

                Case 5
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y, vDimX, _ColumMin.Y + dxc + Cal.DataElement.deltaCover, "v1", vp_DimensionalObject.DL_TextAlign.eDLText_Left)

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y + dxc + Cal.DataElement.deltaCover, vDimX, _ColumMax.Y - dxc - Cal.DataElement.deltaCover, "v2")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMax.Y - dxc - Cal.DataElement.deltaCover, vDimX, _ColumMax.Y, "v3", vp_DimensionalObject.DL_TextAlign.eDLText_Right)

                Case 6
                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y, vDimX, (_ColumMax.Y + _ColumMin.Y) / 2, "v1")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, (_ColumMax.Y + _ColumMin.Y) / 2, vDimX, _ColumMax.Y, "v2")


                Case 7 ' seconda opzione tre colonne per lato
                    ' Same thirds rule as the horizontal case 8, applied to the column height.
                    Dim NBc As Single = ((_ColumMax.Y - _ColumMin.Y) - 2 * NBcp) / 3

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y + NBcp, vDimX, _ColumMin.Y + NBcp + NBc, "v1")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y + NBcp + NBc, vDimX, _ColumMin.Y + NBcp + 2 * NBc, "v2")

                    VDimL = New vp_Dimensional_Line(Viewport)
                    Me.Add(VDimL)
                    VDimL.SetValue(vDimX, _ColumMin.Y + NBcp + 2 * NBc, vDimX, _ColumMax.Y - NBcp, "v3")
            End Select
            If indexColumn <> 5 And indexColumn <> 6 Then
                VDimL = New vp_Dimensional_Line(Viewport)
                Me.Add(VDimL)
                VDimL.SetValue(vDimX, _ColumMax.Y - NBcp, vDimX, _ColumMax.Y, "vT", vp_DimensionalObject.DL_TextAlign.eDLText_Right)
            End If

            ' VDimL is the last dimension added, which exists for every index below 9 because
            ' either vT or the case 5 or case 6 pieces were added; the overall height "a" is moved
            ' right by that line's height so it sits outside the chain.
            vDimX += VDimL.Height

            VDimL = New vp_Dimensional_Line(Viewport)
            Me.Add(VDimL)
            VDimL.SetValue(vDimX, _ColumMin.Y, vDimX, _ColumMax.Y, "a")
        Else
            ' Round layout: dotted X and Y axes through the origin, reaching 50 beyond the column
            ' extents.
            Dim rx As New vp_Line()
            Me.Add(rx)
            Dim ry As New vp_Line()
            Me.Add(ry)
            rx.LineStyle = Drawing2D.DashStyle.Dot
            ry.LineStyle = Drawing2D.DashStyle.Dot
            rx.SetValue(_ColumMin.X - 50, 0, _ColumMax.X + 50, 0)
            ry.SetValue(0, _ColumMin.Y - 50, 0, _ColumMax.Y + 50)

            Dim AL As vp_DimensionalAngle = New vp_DimensionalAngle(Viewport)
            Me.Add(AL)
            ' Angle from the positive X axis to the first stored anchor, drawn at radius
            ' _ColumMax.X + 50; the items of _RoundColumnAnchorList must be PointF values for
            ' these casts.
            AL.SetValue(New vp_Point(0.0, 0.0), New vp_Point(_ColumMax.X, 0.0), New vp_Point(CType(_RoundColumnAnchorList(0), PointF).X, CType(_RoundColumnAnchorList(0), PointF).Y), _ColumMax.X + 50, "Angle 1")
            ' Runs once, for i = 0; indexing i + 1 needs at least two stored anchors.
            For i As Integer = 0 To 0  'se N=2 devo settare anche le altre quote
                AL = New vp_DimensionalAngle(Viewport)
                Me.Add(AL)
                If i = 0 Then
                    ' The angle between the first two anchors carries the number of anchors as its
                    ' multiplier.
                    AL.Multiplier = _RoundColumnAnchorList.Count()
                End If
                AL.SetValue(New vp_Point(0.0, 0.0), New vp_Point(CType(_RoundColumnAnchorList(i), PointF).X, CType(_RoundColumnAnchorList(i), PointF).Y), New vp_Point(CType(_RoundColumnAnchorList(i + 1), PointF).X, CType(_RoundColumnAnchorList(i + 1), PointF).Y), _ColumMax.X + 50, "Angle W" & i.ToString())

            Next

            VDimL = New vp_Dimensional_Line(Viewport)
            Me.Add(VDimL)
            ' Radius dimension from the origin to the first anchor.
            VDimL.SetValue(0, 0, CType(_RoundColumnAnchorList(0), PointF).X, CType(_RoundColumnAnchorList(0), PointF).Y, "R")
        End If
        ' VDimL is "a" in the rectangular layouts and "R" in the round one; the overall width "b"
        ' is placed below the column by that line's height.
        hDimY -= VDimL.Height
        VDimL = New vp_Dimensional_Line(Viewport)
        Me.Add(VDimL)
        VDimL.SetValue(_ColumMin.X, hDimY, _ColumMax.X, hDimY, "b")


    End Sub

End Class
