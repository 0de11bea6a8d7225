' Builds the plan view of a column with its shoes, dimension lines and stirrups, adding each shape
' to this graphic through Me.Add. SetValue is the entry point. It calls the base class for the
' selected bolt, then places the shoes according to Art_Bef: values below 9 give a rectangular
' layout, and 9 or more give a round column with shoes stepped around the origin. It then calls
' SetDimensional_Line and SetStirrupReinforcement, in that order. The round branch fills
' _RoundColumnShoesList, which SetDimensional_Line reads for its angle dimensions, so the shoes
' must be placed first. SetStirrupReinforcement restarts _PosNr, numbers the stirrup positions and
' hands round columns to SetCirclColumnStirrupReinforcement, which keeps counting.
Imports ViewGraphic

''' <summary>
''' SkizzePLANMitSpezial
''' </summary>
Public Class RGraphicPLAN_Shoes
    Inherits RGraphicPLAN_Geo


    ''' <summary>
    ''' Number of stirrup positions numbered so far. SetStirrupReinforcement sets it to 0 and raises
    ''' it by one for each new position. Each value becomes the number passed to a position circle
    ''' and its vp_PosReinforcement entry.
    ''' </summary>
    Private _PosNr As Integer = 0

    ''' <summary>
    ''' Shoes of a round column in placement order: entry 0 is the shoe at the start angle, and each
    ''' later entry is one angular step further round the origin. It is filled only when Art_Bef is
    ''' 9 or more, and SetDimensional_Line reads entries 0 and 1 from it.
    ''' </summary>
    Private _RoundColumnShoesList As New ArrayList

    ''' <summary>
    ''' PositionsNr Bew. AV-Bew.
    ''' </summary>
    Public ReadOnly Property CountPos() As Integer
        Get
            ' Holds the count left by the most recent SetStirrupReinforcement run, which restarts
            ' it at 0. It stays 0 until SetValue has run once.
            Return _PosNr
        End Get
    End Property

    ''' <summary>
    ''' Draws the whole plan for Cal. Every shoe after the first is a clone of a shoe already
    ''' placed, which is then moved, turned with Drive or mirrored with Mirror. A shoe's position
    ''' therefore depends on the shoe it was cloned from, so reordering the clone steps changes the
    ''' layout.
    ''' </summary>
    Public Overloads Sub SetValue(ByVal Cal As CalHCC)
        Dim shoeCreate As New RGraphicPLAN_Create_OneShoe(Me.Viewport)
        Dim coBoltName As String = Cal.SelectedBolt.Caption

        Dim ge_LC As LoadCase_Geometry = Cal.SelectedBolt.END_CONDITION.Geometry_LoadCase

        'Die gemachte Auswahl der Bef.

        Dim ART_BEF As Integer = Cal.Art_Bef

        ' Runs before any placement, because the code below reads _ColumMin, _ColumMax and
        ' _Column, which are inherited from the base class.
        MyBase.SetValue(coBoltName, ge_LC)


        ' Cleared so that a repeated SetValue does not keep round-column shoes from an earlier
        ' call.
        _RoundColumnShoesList.Clear()
        Dim OneShoe1 As RGraphicPLAN_OneShoe
        ' The first shoe is added before the branches, and every other shoe is a clone of it or of
        ' one of its clones.
        Dim OneShoe As RGraphicPLAN_OneShoe = shoeCreate.Create(coBoltName)
        Me.Add(OneShoe)

        ' Values below 9 give a rectangular layout with shoes at the corners, edges or third
        ' points. Values of 9 and above give a round column.
        If ART_BEF < 9 Then

            Select Case ART_BEF

                ' Case 5 has only two shoes. Drive by 45 about point 0, then Move so that point
                ' 1's Y becomes _ColumMin.Y + deltaCover. For example, _ColumMin.Y = -200, point 1
                ' at Y = 15 and deltaCover = 0 give a shift of -215. The clone, mirrored about the
                ' origin with axis 0, gives the opposite shoe.
                Case 5
                    'OBEN 
                    OneShoe.Drive(OneShoe(0), 45)
                    OneShoe.Move(0, _ColumMin.Y - OneShoe(1).Y + Cal.DataElement.deltaCover)
                    OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                    Me.Add(OneShoe1)
                    OneShoe1.Mirror(New vp_Point(0, 0), 0)

                ' Case 6 uses the same two-shoe pattern the other way round: Drive by -45, bring
                ' point 1's X to _ColumMin.X + deltaCover, and mirror with axis 90.
                Case 6
                    'right
                    OneShoe.Drive(OneShoe(0), -45)
                    OneShoe.Move(_ColumMin.X - OneShoe(1).X + Cal.DataElement.deltaCover, 0)
                    OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                    Me.Add(OneShoe1)
                    OneShoe1.Mirror(New vp_Point(0, 0), 90)

                ' Cases 1 to 4, 7 and 8 start from four corner shoes. The original is shifted by
                ' _ColumMin plus deltaCover in both directions, then mirrored copies fill the
                ' other three corners.
                Case Else


                    OneShoe.Move(_ColumMin.X + Cal.DataElement.deltaCover, _ColumMin.Y + Cal.DataElement.deltaCover)
                    OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                    Me.Add(OneShoe1)
                    ' First copy: the original mirrored with axis 90.
                    OneShoe1.Mirror(New vp_Point(0, 0), 90)

                    OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                    Me.Add(OneShoe1)
                    ' Second copy: the first copy mirrored with axis 0, so it is the original
                    ' mirrored through both axes.
                    OneShoe1.Mirror(New vp_Point(0, 0), 0)

                    ' Third copy: the original mirrored with axis 0. Cloning from OneShoe rather
                    ' than OneShoe1 matters here, because mirroring the second copy with axis 0
                    ' would just reproduce the first copy.
                    OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                    Me.Add(OneShoe1)
                    OneShoe1.Mirror(New vp_Point(0, 0), 0)

                    ' Extra shoes on top of the four corners. Value 2 adds one pair, 3 adds the
                    ' other pair and 4 adds both, giving 6, 6 and 8 shoes. Values 7 and 8 add six
                    ' each, giving 10, and 1 adds none.
                    Select Case ART_BEF
                        Case 2, 3, 4

                            If ART_BEF <> 3 Then
                                OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                                Me.Add(OneShoe1)
                                ' The clone of the corner shoe is shifted by the vector from its
                                ' point 1 to its point 0, plus -(_ColumMin.Y + deltaCover) in Y.
                                ' It is then turned by -45 about its own point 1, and mirroring it
                                ' with axis 90 gives its partner.
                                OneShoe1.Move(OneShoe1(0).X - OneShoe1(1).X, OneShoe1(0).Y - OneShoe1(1).Y - _ColumMin.Y - Cal.DataElement.deltaCover)
                                OneShoe1.Drive(OneShoe1(1), -45)
                                OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                                Me.Add(OneShoe1)
                                OneShoe1.Mirror(New vp_Point(0, 0), 90)
                            End If


                            If ART_BEF <> 2 Then
                                OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                                Me.Add(OneShoe1)

                                ' Counterpart of the block above for the other axis. The X shift
                                ' includes -(_ColumMin.X + deltaCover), the turn is +45 about
                                ' point 1, and the partner comes from mirroring with axis 0.
                                OneShoe1.Move(OneShoe1(0).X - OneShoe1(1).X - _ColumMin.X - Cal.DataElement.deltaCover, OneShoe1(0).Y - OneShoe1(1).Y)
                                OneShoe1.Drive(OneShoe1(1), 45)
                                OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                                Me.Add(OneShoe1)
                                OneShoe1.Mirror(New vp_Point(0, 0), 0)
                            End If

                        ' Case 7: the pair from the block above, plus four shoes set at the third
                        ' points along Y.
                        Case 7
                            OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Move(OneShoe1(0).X - OneShoe1(1).X - _ColumMin.X - Cal.DataElement.deltaCover, OneShoe1(0).Y - OneShoe1(1).Y)
                            OneShoe1.Drive(OneShoe1(1), 45)
                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 0)

                            OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            ' This shoe is turned by -45 about point 0 before the shift, unlike
                            ' the pair above, which turns after shifting.
                            OneShoe1.Drive(OneShoe1(0), -45)
                            ' The Y shift uses the spacing (_ColumMax.Y - _ColumMin.Y - 2*xd)/3
                            ' that also places the case 7 stirrups. For example, a span of 600
                            ' with xd = 60 gives 160, so the shift is 220 - deltaCover.
                            OneShoe1.Move(OneShoe1(0).X - OneShoe1(1).X, CSng((_ColumMax.Y - _ColumMin.Y - 2 * ShoesGeoData.Obj.xd) / 3 + ShoesGeoData.Obj.xd - Cal.DataElement.deltaCover))
                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            ' This and the next two mirrors produce s mirrored with 0, then that
                            ' with 90, then that with 0 again. Together with s, this covers all
                            ' four mirror combinations.
                            OneShoe1.Mirror(New vp_Point(0, 0), 0)

                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 90)

                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 0)

                        ' Case 8 is case 7 with the axes swapped: one pair along Y and four shoes
                        ' at the third points along X.
                        Case 8
                            OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Move(OneShoe1(0).X - OneShoe1(1).X, OneShoe1(0).Y - OneShoe1(1).Y - _ColumMin.Y - Cal.DataElement.deltaCover)
                            OneShoe1.Drive(OneShoe1(1), -45)
                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 90)

                            OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Drive(OneShoe1(0), 45)
                            ' Same third-point spacing as case 7, taken along X from _ColumMax.X -
                            ' _ColumMin.X.
                            OneShoe1.Move(CSng((_ColumMax.X - _ColumMin.X - 2 * ShoesGeoData.Obj.xd) / 3 + ShoesGeoData.Obj.xd - Cal.DataElement.deltaCover), OneShoe1(0).Y - OneShoe1(1).Y)
                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 90)

                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 0)

                            OneShoe1 = CType(OneShoe1.Clone, RGraphicPLAN_OneShoe)
                            Me.Add(OneShoe1)
                            OneShoe1.Mirror(New vp_Point(0, 0), 90)
                    End Select

            End Select
        Else
            ' Round column. The first shoe enters _RoundColumnShoesList ahead of its clones, so
            ' entry 0 is the shoe at the start angle.
            _RoundColumnShoesList.Add(OneShoe)
            OneShoe.Drive(OneShoe(0), 135)
            ' Central angle in radians of a chord of length lengthBasis on a circle of radius
            ' _ColumMax.X, computed as 2*asin(L/(2R)). The code treats _ColumMax.X as the radius
            ' about the origin. If lengthBasis exceeds 2*_ColumMax.X, Math.Asin returns NaN, and
            ' so do a and dMOffset.
            Dim a As Double = 2 * Math.Asin(OneShoe.lengthBasis / (2 * _ColumMax.X))
            ' 0.5*L*tan(a/4) equals R*(1 - cos(a/2)), the distance by which the chord's midpoint
            ' lies inside the arc. Example: lengthBasis 100 and radius 300 give a ≈ 0.335 and
            ' dMOffset ≈ 4.2.
            Dim dMOffset As Double = 0.5 * OneShoe.lengthBasis * Math.Tan(a / 4)
            ' Angular step in degrees. VB "/" yields a Double here, so 5 shoes give 72.
            Dim Winkel As Double = 360 / Cal.DataElement.CircleColumn_ReinCount
            ' Moves the shoe along X only, so that point 1's X becomes _ColumMax.X - dMOffset -
            ' deltaCover. The chord is pulled inward by that arc gap plus the cover.
            OneShoe.Move(_ColumMax.X - OneShoe(1).X - dMOffset - Cal.DataElement.deltaCover, 0)

            ' Angles within 0.001 of zero are skipped, so a zero start angle causes no turn.
            If Math.Abs(Cal.DataElement.CircleColumn_StartAngle) > 0.001 Then
                OneShoe.Drive(New vp_Point(0, 0), Cal.DataElement.CircleColumn_StartAngle)
            End If


            ' Each clone copies the already turned first shoe and is turned by (i-1)*Winkel about
            ' the origin. For example, 4 shoes with a start angle of 10 end up at 10, 100, 190 and
            ' 280. A count of 1 or less adds no clones.
            For i As Integer = 2 To Cal.DataElement.CircleColumn_ReinCount
                OneShoe1 = CType(OneShoe.Clone, RGraphicPLAN_OneShoe)
                Me.Add(OneShoe1)
                OneShoe1.Drive(New vp_Point(0, 0), (i - 1) * Winkel)
                _RoundColumnShoesList.Add(OneShoe1)
            Next

        End If
        ' Called before SetStirrupReinforcement. In the round case it reads the shoe list filled
        ' above.
        SetDimensional_Line(Cal)

        SetStirrupReinforcement(Cal)

    End Sub


    ''' <summary>
    ''' Picks the bar size ds and the factor N from the bolt caption, then adds stirrups for the
    ''' layout given by Art_Bef. For each new position it raises _PosNr, adds a position circle with
    ''' a leader anchored on the stirrup, and adds a vp_PosReinforcement entry shifted right and
    ''' down by one row per position. Round columns are passed on with the same ds and N.
    ''' </summary>
    Private Sub SetStirrupReinforcement(ByVal Cal As CalHCC)
        Dim ds As Single
        Dim N As Byte = 1
        Dim coBoltName As String = Cal.SelectedBolt.Caption
        Dim ART_BEF As Integer = Cal.Art_Bef
        ' Restarted so that repeated calls number positions from 1 again.
        _PosNr = 0

        'Zuerst die BügelnUmrechnen 
        Dim str As String = coBoltName.Substring(coBoltName.Length - 2)
        ' Only the caption's last two characters select the case. Substring throws
        ' ArgumentOutOfRangeException for a caption shorter than two characters. Example: a
        ' caption ending in "24" gives ds = 10 and N = 1.
        Select Case str
            Case "16"
                ds = 8
            Case "20", "24"
                ds = 10
            Case "30"

                ' A "30" ending depends on whether "M30" appears anywhere in the caption. With it,
                ' ds = 10 and N = 2; without it, ds = 12 and N stays 1.
                If coBoltName.IndexOf("M30") >= 0 Then
                    ds = 10
                    N = 2                   'Verdoppelt - relevant 2xA,
                Else
                    ds = 12
                End If

            Case "45", "52"
                ds = 12
                N = 3                   'Verdoppelt - relevant 2xA,
            ' Any ending not listed above gives ds = 12 and N = 2.
            Case Else
                ds = 12
                N = 2                   'Verdoppelt - relevant 2xA,

        End Select

        ' SetMinMax runs before any of the stirrup geometry below reads _ColumMin, _ColumMax and
        ' _Column.
        SetMinMax()

        If ART_BEF < 9 Then

            ' The outer stirrup is set in from each column face by 30 plus deltaCover.
            Dim dMOffset As Single = 30 + Cal.DataElement.deltaCover

            'RECHTECK OUTER
            Dim OneReinStirrupContur As New vp_StirrupReinforcementRectangle
            Me.Add(OneReinStirrupContur)

            ' Example: a 400 by 600 column with deltaCover 0 gives a 340 by 540 stirrup, starting
            ' 30 in from the minimum corner.
            OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + dMOffset, _ColumMin.Y + dMOffset), _Column.Bounds.Width - 2 * dMOffset, _Column.Bounds.Height - 2 * dMOffset, ds)

            _PosNr += 1
            Dim OnePosCircle As New vp_PositionCircle
            Me.Add(OnePosCircle)
            OneReinStirrupContur.Reset()
            ' The position circle gets two points. The first is the leader anchor, a quarter of
            ' the way along the stirrup's bounds at its Y + Height edge. The second is the label
            ' at X = _ColumMin.X + r*(3*_PosNr - 2), Y = _ColumMax.Y + 100 + r, so labels 1, 2 and
            ' 3 sit r, 4r and 7r from _ColumMin.X. Later stirrups use other fractions (1/3, 1/2,
            ' 2/3, 3/5) so the leaders do not share anchors.
            OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 4, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

            Dim OnePosReinforcement As New vp_PosReinforcement
            Me.Add(OnePosReinforcement)
            OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
            ' The first entry is shifted right by Bounds.X + Bounds.Width + 800, with no vertical
            ' shift.
            OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, 0)
            OnePosReinforcement.Reset()
            ' The height of the first entry after Reset becomes the row step VardY. Later entries
            ' move by -(_PosNr - 1)*VardY, so with VardY = 50, position 3 is shifted by -100.
            Dim VardY As Single = OnePosReinforcement.Bounds.Height

            'REchteck Innen

            If ART_BEF <> 5 And ART_BEF <> 6 Then
                ' Art_Bef 5 and 6 have only two shoes and get no inner stirrup.
                OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                Me.Add(OneReinStirrupContur)

                ' Inset of the inner rectangle on all four sides: K - dsR - 2*ds + deltaCover.
                Dim _d As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR - 2 * ds + Cal.DataElement.deltaCover
                OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + _d, _ColumMin.Y + _d), _Column.Bounds.Width - 2 * _d, _Column.Bounds.Height - 2 * _d, ds)

                _PosNr += 1
                OnePosCircle = New vp_PositionCircle
                Me.Add(OnePosCircle)
                OneReinStirrupContur.Reset()
                OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 3, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                OnePosReinforcement = New vp_PosReinforcement
                Me.Add(OnePosReinforcement)
                OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                ' -VardY puts this entry one row below the first. _PosNr is 2 here, which matches
                ' the -(_PosNr - 1)*VardY rule used below.
                OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, -VardY)
            End If


            'ART_BEF = 2   Schublade 2
            Select Case ART_BEF
                ' Narrow stirrup, 6*ds wide and Width - 2*dMOffsetI long. The length comes from
                ' the width because the Drive by 90 about the origin then lays it across the
                ' width. The Y start (Height - Width + 2*dMOffsetI)/2 from _ColumMin.Y puts the
                ' stirrup's midpoint at _ColumMin.Y + Height/2.
                Case 2, 6
                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    ' Inset of the narrow stirrups: K - dsR + x(1)/2*√2 - ds + deltaCover. The
                    ' same formula recurs in cases 3 to 8 and in the two-shoe round case.
                    Dim dMOffsetI As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, CSng(_ColumMin.Y + (_Column.Bounds.Height - _Column.Bounds.Width + 2 * dMOffsetI) / 2)), 6 * ds, _Column.Bounds.Width - 2 * dMOffsetI, ds)
                    OneReinStirrupContur.Drive(New vp_Point(0, 0), 90)

                    _PosNr += 1
                    OnePosCircle = New vp_PositionCircle
                    Me.Add(OnePosCircle)
                    OneReinStirrupContur.Reset()
                    OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                    OnePosReinforcement = New vp_PosReinforcement
                    Me.Add(OnePosReinforcement)
                    OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                    OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))
                ' The same narrow stirrup left upright, so its length comes from the column height
                ' and it starts dMOffsetI from _ColumMin.Y.
                Case 3, 5
                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    Dim dMOffsetI As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, _ColumMin.Y + dMOffsetI), 6 * ds, _Column.Bounds.Height - 2 * dMOffsetI, ds)

                    _PosNr += 1
                    OnePosCircle = New vp_PositionCircle
                    Me.Add(OnePosCircle)
                    OneReinStirrupContur.Reset()
                    OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                    OnePosReinforcement = New vp_PosReinforcement
                    Me.Add(OnePosReinforcement)
                    OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                    OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))

                ' Case 4 uses both narrow stirrups. For a square column (|Height - Width| <= 0.1)
                ' both have the same size, so the first entry gets the extra count 2 and the
                ' upright one only adds a leader to the same circle. Otherwise each stirrup gets
                ' its own number.
                Case 4

                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    Dim dMOffsetI As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, CSng(_ColumMin.Y + (_Column.Bounds.Height - _Column.Bounds.Width + 2 * dMOffsetI) / 2)), 6 * ds, _Column.Bounds.Width - 2 * dMOffsetI, ds)
                    OneReinStirrupContur.Drive(New vp_Point(0, 0), 90)

                    _PosNr += 1
                    OnePosCircle = New vp_PositionCircle
                    Me.Add(OnePosCircle)
                    OneReinStirrupContur.Reset()
                    OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + 2 * OneReinStirrupContur.Bounds.Width / 3, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                    OnePosReinforcement = New vp_PosReinforcement
                    Me.Add(OnePosReinforcement)
                    If Math.Abs(_Column.Bounds.Height - _Column.Bounds.Width) > 0.1 Then
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                    Else
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N, 2)
                    End If


                    OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))

                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    Dim dMOffsetI1 As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, _ColumMin.Y + dMOffsetI1), 6 * ds, _Column.Bounds.Height - 2 * dMOffsetI1, ds)


                    If Math.Abs(_Column.Bounds.Height - _Column.Bounds.Width) > 0.1 Then
                        _PosNr += 1
                        OnePosCircle = New vp_PositionCircle
                        Me.Add(OnePosCircle)
                        OneReinStirrupContur.Reset()
                        OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                        OnePosReinforcement = New vp_PosReinforcement
                        Me.Add(OnePosReinforcement)
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                        OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))
                    Else
                        ' Square column: no new number is issued, and the upright stirrup shares
                        ' the previous position.
                        OnePosCircle.AddRef(New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height))
                    End If

                    '#\ITEM7
                Case 7

                    ' Case 7: two crosswise narrow stirrups a distance d apart, symmetric about
                    ' the centred position, plus one upright stirrup.
                    Dim xd As Single = ShoesGeoData.Obj.xd
                    ' Example: a span of 600 with xd = 60 gives d = 160. After the shift by -d/2
                    ' and the clone's shift by +d, the two stirrups sit 80 either side of the
                    ' centred position.
                    Dim d As Single = (_ColumMax.Y - _ColumMin.Y - 2 * xd) / 3

                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    Dim dMOffsetI As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, CSng(_ColumMin.Y + (_Column.Bounds.Height - _Column.Bounds.Width + 2 * dMOffsetI) / 2)), 6 * ds, _Column.Bounds.Width - 2 * dMOffsetI, ds)
                    OneReinStirrupContur.Drive(New vp_Point(0, 0), 90)
                    OneReinStirrupContur.Move(0, -d / 2)

                    _PosNr += 1
                    OnePosCircle = New vp_PositionCircle
                    Me.Add(OnePosCircle)
                    OneReinStirrupContur.Reset()
                    OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + 3 * OneReinStirrupContur.Bounds.Width / 5, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                    OnePosReinforcement = New vp_PosReinforcement
                    Me.Add(OnePosReinforcement)
                    ' The count is 2 for the two crosswise stirrups, or 3 when the column is
                    ' square and the upright stirrup joins this position as well.
                    If Math.Abs(_Column.Bounds.Height - _Column.Bounds.Width) > 0.1 Then
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N, 2)
                    Else
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N, 3)
                    End If

                    OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))

                    ' The clone keeps the turn and the -d/2 shift, so Move by d puts it at +d/2.
                    ' It only adds a leader to the current circle.
                    OneReinStirrupContur = CType(OneReinStirrupContur.Clone, vp_StirrupReinforcementRectangle)
                    Me.Add(OneReinStirrupContur)

                    OneReinStirrupContur.Move(0, d)
                    OnePosCircle.AddRef(New vp_Point(OneReinStirrupContur.Bounds.X + 4 * OneReinStirrupContur.Bounds.Width / 5, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height))

                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)

                    Dim dMOffsetI1 As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, _ColumMin.Y + dMOffsetI1), 6 * ds, _Column.Bounds.Height - 2 * dMOffsetI1, ds)


                    If Math.Abs(_Column.Bounds.Height - _Column.Bounds.Width) > 0.1 Then
                        _PosNr += 1
                        OnePosCircle = New vp_PositionCircle
                        Me.Add(OnePosCircle)
                        OneReinStirrupContur.Reset()
                        OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                        OnePosReinforcement = New vp_PosReinforcement
                        Me.Add(OnePosReinforcement)
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                        OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))
                    Else
                        OnePosCircle.AddRef(New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height))
                    End If

                ' Case 8: one crosswise narrow stirrup plus two upright ones at the third points
                ' along X.
                Case 8


                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    Dim dMOffsetI As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, CSng(_ColumMin.Y + (_Column.Bounds.Height - _Column.Bounds.Width + 2 * dMOffsetI) / 2)), 6 * ds, _Column.Bounds.Width - 2 * dMOffsetI, ds)
                    OneReinStirrupContur.Drive(New vp_Point(0, 0), 90)

                    _PosNr += 1
                    OnePosCircle = New vp_PositionCircle
                    Me.Add(OnePosCircle)
                    OneReinStirrupContur.Reset()
                    OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                    OnePosReinforcement = New vp_PosReinforcement
                    Me.Add(OnePosReinforcement)
                    ' A square column folds both upright stirrups into this position with count 3.
                    ' Otherwise they get their own position with count 2.
                    If Math.Abs(_Column.Bounds.Height - _Column.Bounds.Width) > 0.1 Then
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N)
                    Else
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N, 3)
                    End If

                    OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))

                    Dim xd As Single = ShoesGeoData.Obj.xd
                    Dim d As Single = (_ColumMax.X - _ColumMin.X - 2 * xd) / 3

                    OneReinStirrupContur = New vp_StirrupReinforcementRectangle
                    Me.Add(OneReinStirrupContur)
                    Dim dMOffsetI1 As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                    ' This upright stirrup is centred on X = _ColumMin.X + xd + d, the first third
                    ' point. Its clone, shifted by d below, lands on the second third point.
                    OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + d + xd - 3 * ds, _ColumMin.Y + dMOffsetI1), 6 * ds, _Column.Bounds.Height - 2 * dMOffsetI1, ds)


                    If Math.Abs(_Column.Bounds.Height - _Column.Bounds.Width) > 0.1 Then
                        _PosNr += 1
                        OnePosCircle = New vp_PositionCircle
                        Me.Add(OnePosCircle)
                        OneReinStirrupContur.Reset()
                        OnePosCircle.SetValue(_PosNr, New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height), New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))

                        OnePosReinforcement = New vp_PosReinforcement
                        Me.Add(OnePosReinforcement)
                        OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, N, 2)
                        OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))
                    Else
                        OnePosCircle.AddRef(New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height))
                    End If

                    ' The clone, moved by d, lands on the second third point. AddRef goes to
                    ' whichever circle is current: the upright stirrups' own circle, or for a
                    ' square column the crosswise one.
                    OneReinStirrupContur = CType(OneReinStirrupContur.Clone, vp_StirrupReinforcementRectangle)
                    Me.Add(OneReinStirrupContur)
                    OneReinStirrupContur.Move(d, 0)
                    OnePosCircle.AddRef(New vp_Point(OneReinStirrupContur.Bounds.X + OneReinStirrupContur.Bounds.Width / 2, OneReinStirrupContur.Bounds.Y + OneReinStirrupContur.Bounds.Height))

            End Select

        Else

            ' Round column: the ds and N chosen above are passed on unchanged.
            SetCirclColumnStirrupReinforcement(Cal, ds, N)


        End If


    End Sub

    ''' <summary>
    ''' Adds the round-column stirrups, continuing _PosNr from the caller. A count of 4 gets two
    ''' square stirrups turned by the start angle less 45. A count of 2 gets an outer circular
    ''' stirrup plus one narrow rectangular stirrup. Any other count gets two circular stirrups.
    ''' </summary>
    Private Sub SetCirclColumnStirrupReinforcement(ByVal Cal As CalHCC, ByVal ds As Single, ByVal n As Byte)

        Dim count As Integer = Cal.DataElement.CircleColumn_ReinCount

        ' Only a count of exactly 4 takes the square-stirrup route.
        If count = 4 Then
            Dim STIRRUPI As New ArrayList


            ' With count 4 this is CInt(4/4) - 1 = 0. The clone loops below therefore add nothing,
            ' Angl is 90, and each entry gets the count 0 + 1 = 1.
            Dim circleCount As Integer = CInt(Cal.DataElement.CircleColumn_ReinCount / 4) - 1

            Dim OneReinStirrupContur As New vp_StirrupReinforcementRectangle
            ' Width/√2 is the side of a square whose diagonal equals the column width. The inset
            ' 30 + deltaCover, divided by √2, and a 3*ds*(1 - 1/√2) allowance adjust it. Example:
            ' Width 400, deltaCover 0 and ds 10 give 282.84 - 2*(21.21 - 8.79) ≈ 258.0.
            Dim _dx As Single = _Column.Bounds.Width / Math.Sqrt(2) - 2 * ((30 + Cal.DataElement.deltaCover) / Math.Sqrt(2) - 3 * ds * (1 - 1 / Math.Sqrt(2)))
            Me.Add(OneReinStirrupContur)
            ' The square is centred in the column's bounding box, with both offsets taken from
            ' Width.
            OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - _dx) / 2, _ColumMin.Y + (_Column.Bounds.Width - _dx) / 2), _dx, _dx, ds)
            STIRRUPI.Add(OneReinStirrupContur)


            _PosNr += 1
            Dim OnePosCircle As New vp_PositionCircle
            Me.Add(OnePosCircle)
            OneReinStirrupContur.Reset()

            Dim OnePosReinforcement As New vp_PosReinforcement
            Me.Add(OnePosReinforcement)
            OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, n, circleCount + 1)
            OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, 0)
            OnePosReinforcement.Reset()
            Dim VardY As Single = OnePosReinforcement.Bounds.Height

            For i As Integer = 1 To circleCount
                Dim oneShape As vp_ViewBase = OneReinStirrupContur.Clone
                Me.Add(oneShape)
                STIRRUPI.Add(oneShape)
            Next

            ' Angular spacing of the copies over 90 degrees. With a single stirrup, only i = 0 is
            ' used.
            Dim Angl As Double = 90 / (circleCount + 1)

            For i As Integer = 0 To STIRRUPI.Count - 1

                Dim stirrup As vp_StirrupReinforcementRectangle = CType(STIRRUPI(i), vp_StirrupReinforcementRectangle)
                ' For i = 0 the stirrup is turned by CircleColumn_StartAngle - 45 about the
                ' origin. SetPosPoint(120 - i*10) comes before PosAnchorPoint is read below.
                stirrup.Drive(New vp_Point(0, 0), Angl * i + Cal.DataElement.CircleColumn_StartAngle - 45)
                stirrup.SetPosPoint(120 - i * 10)

                ' The first stirrup sets the circle's number, anchor and label. Any further
                ' stirrups only add leaders through AddRef.
                If i = 0 Then
                    OnePosCircle.SetValue(_PosNr, stirrup.PosAnchorPoint, New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))
                Else
                    OnePosCircle.AddRef(stirrup.PosAnchorPoint)
                End If
            Next

            ' A fresh list, so the inner square's loop sees only its own stirrups.
            STIRRUPI = New ArrayList


            ' Der innere Bügel 
            OneReinStirrupContur = New vp_StirrupReinforcementRectangle
            Me.Add(OneReinStirrupContur)
            ' The inner square's side starts from the column width less 2*deltaCover, reduced by
            ' terms built from K, x(1), dsR and ds. It is centred the same way as the outer
            ' square.
            _dx = (_Column.Bounds.Width - 2 * Cal.DataElement.deltaCover) / Math.Sqrt(2) - 2 * (ShoesGeoData.Obj.K - ShoesGeoData.Obj.x(1) / 2 - 3 * ds * (1 - 1 / Math.Sqrt(2)) - (ShoesGeoData.Obj.dsR + ds + 5) / Math.Sqrt(2))
            OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - _dx) / 2, _ColumMin.Y + (_Column.Bounds.Width - _dx) / 2), _dx, _dx, ds)
            STIRRUPI.Add(OneReinStirrupContur)
            _PosNr += 1
            OnePosCircle = New vp_PositionCircle
            Me.Add(OnePosCircle)
            OneReinStirrupContur.Reset()

            OnePosReinforcement = New vp_PosReinforcement
            Me.Add(OnePosReinforcement)
            OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, n, circleCount + 1)
            OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))

            For i As Integer = 1 To circleCount
                Dim oneShape As vp_ViewBase = OneReinStirrupContur.Clone
                Me.Add(oneShape)
                STIRRUPI.Add(oneShape)
            Next

            For i As Integer = 0 To STIRRUPI.Count - 1

                Dim stirrup As vp_StirrupReinforcementRectangle = CType(STIRRUPI(i), vp_StirrupReinforcementRectangle)
                stirrup.Drive(New vp_Point(0, 0), Angl * i + Cal.DataElement.CircleColumn_StartAngle - 45)
                ' The inner stirrup uses 90 where the outer one uses 120, so the two leaders get
                ' different anchors.
                stirrup.SetPosPoint(90 - i * 10)
                If i = 0 Then
                    OnePosCircle.SetValue(_PosNr, stirrup.PosAnchorPoint, New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))
                Else
                    OnePosCircle.AddRef(stirrup.PosAnchorPoint)
                End If

            Next


        Else

            ' Any count other than 4: an outer circular stirrup starting 30 + deltaCover in from
            ' _ColumMin.X on the horizontal mid-line, with size Width - 60 - 2*deltaCover. For
            ' example, Width 500 and deltaCover 0 give 440.
            Dim OneStirrupCir As New vp_StirrupReinforcementCircle
            Me.Add(OneStirrupCir)
            OneStirrupCir.SetValue(New vp_Point(_ColumMin.X + 30 + Cal.DataElement.deltaCover, (_ColumMax.Y + _ColumMin.Y) / 2), _Column.Bounds.Width - 30 - 30 - 2 * Cal.DataElement.deltaCover, 0, ds)
            _PosNr += 1
            Dim OnePosCircle As New vp_PositionCircle
            Me.Add(OnePosCircle)
            OneStirrupCir.Reset()

            Dim OnePosReinforcement As New vp_PosReinforcement
            Me.Add(OnePosReinforcement)
            OnePosReinforcement.SetValue(OneStirrupCir, _PosNr, ds, n)
            OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, 0)
            OnePosReinforcement.Reset()
            Dim VardY As Single = OnePosReinforcement.Bounds.Height
            ' SetPosPoint is called before PosAnchorPoint is read for the leader.
            OneStirrupCir.SetPosPoint(120)
            OnePosCircle.SetValue(_PosNr, OneStirrupCir.PosAnchorPoint, New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))


            ' Counts other than 2 (and 4) get a second, inner circular stirrup. Exactly 2 gets a
            ' narrow rectangle instead.
            If Cal.DataElement.CircleColumn_ReinCount <> 2 Then
                OneStirrupCir = New vp_StirrupReinforcementCircle
                Me.Add(OneStirrupCir)
                ' Inset of the inner circle from each side: (K - dsR)*√2 - x(1)/2*√2 - ds +
                ' deltaCover. Its size is Width less twice that inset.
                Dim dMOffsetI As Double = (ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR) * System.Math.Sqrt(2) - ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                OneStirrupCir.SetValue(New vp_Point(_ColumMin.X + dMOffsetI, (_ColumMax.Y + _ColumMin.Y) / 2), _Column.Bounds.Width - 2 * dMOffsetI, 0, ds)

                _PosNr += 1
                OnePosCircle = New vp_PositionCircle
                Me.Add(OnePosCircle)
                OneStirrupCir.Reset()

                OnePosReinforcement = New vp_PosReinforcement
                Me.Add(OnePosReinforcement)
                OnePosReinforcement.SetValue(OneStirrupCir, _PosNr, ds, n)
                OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))
                OneStirrupCir.SetPosPoint(90)
                OnePosCircle.SetValue(_PosNr, OneStirrupCir.PosAnchorPoint, New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))


            Else
                ' RechteckStirrup 2 Stück
                Dim OneReinStirrupContur As New vp_StirrupReinforcementRectangle
                ' Two shoes: a narrow stirrup built as in the Art_Bef 2 case, turned by 90 and
                ' then by CircleColumn_StartAngle, the same start angle the first shoe received.
                Me.Add(OneReinStirrupContur)
                Dim dMOffsetI As Double = ShoesGeoData.Obj.K - ShoesGeoData.Obj.dsR + ShoesGeoData.Obj.x(1) / 2 * System.Math.Sqrt(2) - ds + Cal.DataElement.deltaCover
                OneReinStirrupContur.SetValue(New vp_Point(_ColumMin.X + (_Column.Bounds.Width - 6 * ds) / 2, CSng(_ColumMin.Y + (_Column.Bounds.Height - _Column.Bounds.Width + 2 * dMOffsetI) / 2)), 6 * ds, _Column.Bounds.Width - 2 * dMOffsetI, ds)
                OneReinStirrupContur.Drive(New vp_Point(0, 0), 90)

                _PosNr += 1
                OnePosCircle = New vp_PositionCircle
                Me.Add(OnePosCircle)
                OneReinStirrupContur.Reset()

                OnePosReinforcement = New vp_PosReinforcement
                Me.Add(OnePosReinforcement)
                OnePosReinforcement.SetValue(OneReinStirrupContur, _PosNr, ds, n)
                OnePosReinforcement.Move(Bounds.Width + Bounds.X + 800, (-(_PosNr - 1) * VardY))

                ' The stirrup is turned only after its entry is set up. The leader anchor is then
                ' taken from the turned stirrup.
                OneReinStirrupContur.Drive(New vp_Point(0, 0), Cal.DataElement.CircleColumn_StartAngle)
                OneReinStirrupContur.SetPosPoint(90)
                OnePosCircle.SetValue(_PosNr, OneReinStirrupContur.PosAnchorPoint, New vp_Point(_ColumMin.X + OnePosCircle.r * (3 * _PosNr - 2), _ColumMax.Y + 100 + OnePosCircle.r))


            End If

        End If


    End Sub


    ''' <summary>
    ''' Rectangular layouts get a chain of dimensions along _ColumMin.Y (hL, h1 to h3, hR) and one
    ''' along _ColumMax.X (vB, v1 to v3, vT), broken at the shoe offsets. Overall "a" and "b"
    ''' dimensions are added beyond these chains. Round columns get dotted centre lines, an "e"
    ''' dimension turned by the start angle, and angle dimensions taken from _RoundColumnShoesList.
    ''' Every layout ends with "b" across the full width.
    ''' </summary>
    Private Sub SetDimensional_Line(ByVal Cal As CalHCC)
        Dim ART_BEF As Integer = Cal.Art_Bef
        Dim OneDimLine As vp_Dimensional_Line
        Dim MyY As Double = _ColumMin.Y
        Dim MyX As Double = _ColumMax.X
        Dim dMOffset As Single = ShoesGeoData.Obj.xd
        ' dMOffset starts as xd. offx = √2*(xd - x(1)/2) is the edge offset used for Art_Bef 5 and
        ' 6, whose shoes are turned by ±45.
        Dim offx As Single = CSng((System.Math.Sqrt(2) * (dMOffset - ShoesGeoData.Obj.x(1) / 2)))
        If ART_BEF < 9 Then

            ' Rectangular chains break at xd + deltaCover from each face.
            dMOffset += Cal.DataElement.deltaCover

            ' Art_Bef 5 and 6 skip the xd-based edge pieces. Where they need edge pieces, they get
            ' offx-based ones below.
            If ART_BEF <> 5 And ART_BEF <> 6 Then
                OneDimLine = New vp_Dimensional_Line(Viewport)
                Me.Add(OneDimLine)
                OneDimLine.SetValue(_ColumMin.X, MyY, _ColumMin.X + dMOffset, MyY, "hL", vp_DimensionalObject.DL_TextAlign.eDLText_Right)
            End If


            Select Case ART_BEF
                Case 1, 2
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    ' h1 spans the whole gap between the two edge offsets.
                    OneDimLine.SetValue(_ColumMin.X + dMOffset, MyY, _ColumMax.X - dMOffset, MyY, "h1")

                Case 3, 4, 7
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)

                    ' Cases 3, 4 and 7 split the gap at the column's mid-X into h1 and h2.
                    OneDimLine.SetValue(_ColumMin.X + dMOffset, MyY, (_ColumMax.X + _ColumMin.X) / 2, MyY, "h1")


                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue((_ColumMax.X + _ColumMin.X) / 2, MyY, _ColumMax.X - dMOffset, MyY, "h2")

                ' Case 5 measures the full width split at the middle, with no edge offsets.
                Case 5
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMin.X, MyY, (_ColumMax.X + _ColumMin.X) / 2, MyY, "h1")
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue((_ColumMax.X + _ColumMin.X) / 2, MyY, _ColumMax.X, MyY, "h2")


                ' Case 6 measures its two shoes at offx + deltaCover from each side.
                Case 6
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMin.X, MyY, _ColumMin.X + offx + Cal.DataElement.deltaCover, MyY, "hL", vp_DimensionalObject.DL_TextAlign.eDLText_Right)
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMin.X + offx + Cal.DataElement.deltaCover, MyY, _ColumMax.X - offx - Cal.DataElement.deltaCover, MyY, "h1")
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMax.X - offx - Cal.DataElement.deltaCover, MyY, _ColumMax.X, MyY, "hR", vp_DimensionalObject.DL_TextAlign.eDLText_Left)

                Case 8

                    ' Thirds of the gap. Example: width 600 from X = 0, xd 60 and deltaCover 0
                    ' give d = 160 and breaks at 60, 220, 380 and 540.
                    Dim d As Single = (_ColumMax.X - _ColumMin.X - 2 * dMOffset) / 3
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMin.X + dMOffset, MyY, _ColumMin.X + dMOffset + d, MyY, "h1")

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMin.X + dMOffset + d, MyY, _ColumMin.X + dMOffset + 2 * d, MyY, "h2")

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(_ColumMin.X + dMOffset + 2 * d, MyY, _ColumMax.X - dMOffset, MyY, "h3")
            End Select


#Region " vertical H Bemaßung"

            If ART_BEF <> 5 And ART_BEF <> 6 Then
                OneDimLine = New vp_Dimensional_Line(Viewport)
                Me.Add(OneDimLine)
                OneDimLine.SetValue(_ColumMax.X - dMOffset, MyY, _ColumMax.X, MyY, "hR", vp_DimensionalObject.DL_TextAlign.eDLText_Left)

            End If

            If ART_BEF <> 5 And ART_BEF <> 6 Then
                OneDimLine = New vp_Dimensional_Line(Viewport)
                Me.Add(OneDimLine)
                ' vB runs from _ColumMin.Y to the first offset, mirroring hL on the other chain.
                OneDimLine.SetValue(MyX, _ColumMin.Y, MyX, _ColumMin.Y + dMOffset, "vB", vp_DimensionalObject.DL_TextAlign.eDLText_Right)
            End If

            Select Case ART_BEF
                Case 1, 3
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y + dMOffset, MyX, _ColumMax.Y - dMOffset, "v1")
                ' Cases 2, 4 and 8 split the vertical gap at the column's mid-Y.
                Case 2, 4, 8
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y + dMOffset, MyX, (_ColumMax.Y + _ColumMin.Y) / 2, "v1")
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, (_ColumMax.Y + _ColumMin.Y) / 2, MyX, _ColumMax.Y - dMOffset, "v2")
                Case 5

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    ' Case 5 uses the same offx + deltaCover offsets as case 6 does horizontally,
                    ' here on the vertical chain.
                    OneDimLine.SetValue(MyX, _ColumMin.Y, MyX, _ColumMin.Y + offx + Cal.DataElement.deltaCover, "v1", vp_DimensionalObject.DL_TextAlign.eDLText_Right)
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y + offx + Cal.DataElement.deltaCover, MyX, _ColumMax.Y - offx - Cal.DataElement.deltaCover, "v2")

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMax.Y - offx - Cal.DataElement.deltaCover, MyX, _ColumMax.Y, "v3", vp_DimensionalObject.DL_TextAlign.eDLText_Left)
                Case 6

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y, MyX, (_ColumMax.Y + _ColumMin.Y) / 2, "v1")
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, (_ColumMax.Y + _ColumMin.Y) / 2, MyX, _ColumMax.Y, "v2")
                Case 7
                    ' Thirds along Y, matching case 8 along X.
                    Dim d As Single = (_ColumMax.Y - _ColumMin.Y - 2 * dMOffset) / 3
                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y + dMOffset, MyX, _ColumMin.Y + dMOffset + d, "v1")

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y + dMOffset + d, MyX, _ColumMin.Y + dMOffset + 2 * d, "v2")

                    OneDimLine = New vp_Dimensional_Line(Viewport)
                    Me.Add(OneDimLine)
                    OneDimLine.SetValue(MyX, _ColumMin.Y + dMOffset + 2 * d, MyX, _ColumMax.Y - dMOffset, "v3")

            End Select


            If ART_BEF <> 5 And ART_BEF <> 6 Then
                OneDimLine = New vp_Dimensional_Line(Viewport)
                Me.Add(OneDimLine)
                OneDimLine.SetValue(MyX, _ColumMax.Y - dMOffset, MyX, _ColumMax.Y, "vT", vp_DimensionalObject.DL_TextAlign.eDLText_Left)

            End If
            ' The overall "a" dimension is shifted outward by the height of the last dimension
            ' line created, whichever line Art_Bef made last.
            MyX += OneDimLine.Height


            OneDimLine = New vp_Dimensional_Line(Viewport)
            Me.Add(OneDimLine)
            OneDimLine.SetValue(MyX, _ColumMin.Y, MyX, _ColumMax.Y, "a")
#End Region
        Else
            'Drawing the line at the center of pile  and Angle Line

            Dim HLine As New vp_Line
            Dim VLine As New vp_Line
            Me.Add(HLine)
            Me.Add(VLine)

            ' Dotted centre lines through the origin, overrunning the column by 50 on each side.
            HLine.LineStyle = Drawing2D.DashStyle.Dot
            VLine.LineStyle = Drawing2D.DashStyle.Dot


            HLine.SetValue(_ColumMin.X - 50, 0, _ColumMax.X + 50, 0)
            VLine.SetValue(0, _ColumMin.Y - 50, 0, _ColumMax.Y + 50)

            OneDimLine = New vp_Dimensional_Line(Viewport)
            Me.Add(OneDimLine)
            ' "e" runs along the X axis from xd + deltaCover inside _ColumMax.X out to
            ' _ColumMax.X. It is then turned about the origin by the start angle, the same turn
            ' the first shoe receives.
            OneDimLine.SetValue(_ColumMax.X - dMOffset - Cal.DataElement.deltaCover, 0, _ColumMax.X, 0, "e", vp_DimensionalObject.DL_TextAlign.eDLText_Left)
            OneDimLine.Drive(New vp_Point(0, 0), Cal.DataElement.CircleColumn_StartAngle)

            Dim Angle1 As New vp_DimensionalAngle(Viewport)
            Me.Add(Angle1)
            ' Measures from the positive X axis, at point (MyX, 0), to point 0 of the first shoe,
            ' drawn at radius MyX + 50. MyX is still _ColumMax.X here.
            Angle1.SetValue(New vp_Point(0, 0), New vp_Point(MyX, 0), CType(_RoundColumnShoesList(0), RGraphicPLAN_OneShoe)(0), MyX + 50, "Angle 1")

            ' The loop runs once, for the angle between the first two shoes, with Multiplier set
            ' to the number of shoes. Reading entry i + 1 requires at least two shoes in the list,
            ' that is, a CircleColumn_ReinCount of 2 or more.
            For i As Integer = 0 To 0
                Angle1 = New vp_DimensionalAngle(Viewport)
                Me.Add(Angle1)

                If i = 0 Then
                    Angle1.Multiplier = _RoundColumnShoesList.Count
                End If

                Angle1.SetValue(New vp_Point(0, 0), CType(_RoundColumnShoesList(i), RGraphicPLAN_OneShoe)(0), CType(_RoundColumnShoesList(i + 1), RGraphicPLAN_OneShoe)(0), MyX + 50, "Angle W" & i.ToString)


            Next


        End If

        ' In rectangular layouts OneDimLine is the "a" line here, and "b" is moved off by that
        ' line's height. Round columns put "b" on _ColumMin.Y itself.
        If ART_BEF < 9 Then
            MyY -= OneDimLine.Height
        End If

        OneDimLine = New vp_Dimensional_Line(Viewport)
        Me.Add(OneDimLine)
        OneDimLine.SetValue(_ColumMin.X, MyY, _ColumMax.X, MyY, "b")

    End Sub

End Class
