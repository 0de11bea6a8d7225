' Builds stirrup outlines as polygons by appending points and bends in a fixed order. The
' rectangular shape traces a hooked loop with bends of 2·ds and then a second pass with bends of
' 3·ds. The circular subclass replaces only the geometry, using a turn about a centre half a width
' to the right of the base point plus hooks drawn through a rotated matrix frame. SetPosPoint
' reads the finished points to pick an anchor for a position label, so it must run after SetValue.
Imports ViewGraphic
Imports System.Math
<Serializable()> _
Public Class vp_StirrupReinforcementRectangle
  Inherits vp_Polygon

  ''' <summary>
  ''' Stays Nothing until SetPosPoint has run.
  ''' </summary>
  Protected _PosAnchorPoint As vp_Point = Nothing
  Public ReadOnly Property PosAnchorPoint() As vp_Point
    Get
      Return _PosAnchorPoint
    End Get
  End Property

  ''' <summary>
  ''' Overridable so the circular subclass can supply its own outline while sharing SetPosPoint.
  ''' </summary>
  Public Overridable Sub SetValue(ByVal BasisPoint As vp_Point, _
                  ByVal Width As Single, ByVal Height As Single, _
                  ByVal ds As Single)
    Dim nCurve As Integer = 5
    ' Bend sizes scale with bar diameter: ds = 10 gives OffsetBend = 20 and Offset = 30, so the
    ' straight runs are Width − 60 and Height − 60.
    Dim OffsetBend As Single = 2 * ds
    Dim Offset As Single = 3 * ds

    '######################################################################
    'Rechteckig
    '		|-------------------Width--------------------|
    '		c_____________/-------------------\_________d
    '		|             |                   |         |
    '	   a|				
    '		|             H                   |         H
    '		|		      |                   |         |
    '		|             |                   |         |
    '		|			  |                   |         |
    '		|			  |                   |         |
    '		|			  |                   |         |
    '		b             |       Height      |         |
    '		|             |				    |         |
    '		|             |                   |         |
    '		|			  |                   |         |
    '		|			  |                   |         |
    '		|			  |                   |         |
    '		|		      |                   |         |
    '		|             \-------------------/         |
    '		e_____________________________________________f
    '######################################################################

    'Basis
    NewPoint(BasisPoint.X, BasisPoint.Y + Offset + 5 * ds) 'a -> Startpunkt
    ' The hook starts Offset + 5·ds away from the base point and steps ds across and then 5·ds
    ' back before the first bend.
    NewPointDelta(ds, 0)
    NewPointDelta(0, -5 * ds)                           'b
    CreateCurve(OffsetBend, 0, 90, nCurve)              'c

    NewPointDelta(Width - 2 * Offset, 0)                'd
    CreateCurve(0, OffsetBend, 90, nCurve)              'e

    NewPointDelta(0, Height - 2 * Offset)                'f
    CreateCurve(-OffsetBend, 0, 90, nCurve)             'g

    NewPointDelta(-Width + 2 * Offset, 0)               'h
    CreateCurve(0, -OffsetBend, 90, nCurve)             'i

    ' Returns along the last side with 5·ds added, so the loop comes back to the hook start before
    ' the −ds step.
    NewPointDelta(0, -Height + 2 * Offset + 5 * ds)     'j
    NewPointDelta(-ds, 0)

    '######################################################################
    'Rote Linie
    NewPointDelta(0, Height - 2 * Offset - 5 * ds)
    ' The second pass uses bends of radius Offset with the opposite sign of angle, so it runs the
    ' other way round inside the first.
    CreateCurve(Offset, 0, -90, nCurve)                 '1

    NewPointDelta(Width - 2 * Offset, 0)                '2
    CreateCurve(0, -Offset, -90, nCurve)                '3

    NewPointDelta(0, -Height + 2 * Offset)              '4
    CreateCurve(-Offset, 0, -90, nCurve)                '5

    NewPointDelta(-Width + 2 * Offset, 0)               'Startpunkt
    CreateCurve(0, Offset, -90, nCurve)

  End Sub

  Public Sub SetPosPoint(ByVal Alfa As Single)
    Dim CutPoints As New ArrayList
    ' Ende lies at twice the bounds diagonal, e.g. 1000 for a 300 × 400 shape, before being
    ' rotated by Alfa degrees about the origin.
    Dim Start As New vp_Point(0, 0) 'Das Cutlines änder den Startpunkt
    Dim Ende As New vp_Point(2 * Sqrt((Bounds.Width) ^ 2 + (Bounds.Height) ^ 2), 0)
    Geo.DrivePoint_DEG(Ende, Start, Alfa)
    Dim CutLinesPoint As vp_Point

    ' Tests each consecutive pair of points as an edge against the ray.
    For i As Integer = 0 To Count - 2
      CutLinesPoint = Geo.CutLines(Start, Ende, Me(i), Me(i + 1))
      If CutLinesPoint IsNot Nothing Then
        CutPoints.Add(CutLinesPoint)
      End If
    Next

    ' Closes the outline with the edge from the last point back to the first.
    CutLinesPoint = Geo.CutLines(Start, Ende, Me(Count - 1), Me(0))
    If CutLinesPoint IsNot Nothing Then
      CutPoints.Add(CutLinesPoint)
    End If

    ' Keeps the crossing farthest from the origin, so when several edges are hit the outermost one
    ' becomes the anchor.
    If CutPoints.Count > 0 Then
      CutLinesPoint = CutPoints(0)
      Dim d As Double = Geo.Distance(Start, CutLinesPoint)
      Dim d_tmp As Double
      For i As Integer = 1 To CutPoints.Count - 1
        d_tmp = Geo.Distance(Start, CutPoints(i))
        If d_tmp > d Then
          d = d_tmp
          CutLinesPoint = CutPoints(i)
        End If
      Next
      _PosAnchorPoint = CutLinesPoint
    Else
      ' Without any crossing the anchor falls back to the origin.
      _PosAnchorPoint = New vp_Point(0, 0)
    End If
  End Sub

End Class

<Serializable()> _
Public Class vp_StirrupReinforcementCircle
  Inherits vp_StirrupReinforcementRectangle

  Public Overrides Sub SetValue(ByVal BasisPoint As vp_Point, ByVal Width As Single, ByVal Height As Single, ByVal ds As Single)
    Dim nCurve As Integer = 72
    ' For Width = 300 this gives 54000 / (π · 150) ≈ 114.6 degrees, used both to overrun the first
    ' turn and to rotate the hook frames.
    Dim Dreheung As Single = 54000 / (PI * Width / 2) '360/Umfang (gekürzt)
    ' The matrix supplies a rotated local frame for the hook segments.
    Dim M As New System.Drawing.Drawing2D.Matrix
    Dim Offset As Single = 5 * ds


    '######################################################################
    'Rund
    '			       f 
    '                  |
    '			    /--|--\
    '	           |       d   
    '	           e       
    '		        \     /     
    '                 b___/             
    '                     
    '                      
    '                         
    '######################################################################

    'Basis
    NewPoint(BasisPoint.X, BasisPoint.Y)

    '######################################################################
    'Schwarz
    '                   c  
    '			       /  
    '       a______/b

    CreateCurve(Width / 2, 0, -360 - Dreheung, nCurve)    'a
    ' Moves the frame origin to the current end point and rotates it by Dreheung, so the following
    ' deltas are read in that rotated frame.
    M.Translate(LastPoint.X, LastPoint.Y)
    M.Rotate(Dreheung)
    ' nCurve / 4 gives 18 points for each quarter bend.
    CreateCurve(2 * ds + ds, 0, -90, nCurve / 4, M)       'b
    '######################################################################

    '######################################################################
    'Rot
    M.Reset()
    M.Translate(LastPoint.X, LastPoint.Y)
    M.Rotate(Dreheung)
    ' Steps 5·ds out, ds across and 5·ds back to form the hook end.
    NewPointDelta(ds * 5, 0, M)
    NewPointDelta(0, -ds, M)
    NewPointDelta(-5 * ds, 0, M)

    M.Reset()
    M.Translate(LastPoint.X, LastPoint.Y)
    M.Rotate(Dreheung)
    CreateCurve(0, -2 * ds, 90, nCurve / 4, M)
    '######################################################################

    CreateCurve(BasisPoint.X + Width / 2 - LastPoint.X, BasisPoint.Y - LastPoint.Y, 360 + Dreheung, nCurve)

    '######################################################################
    'Rot
    CreateCurve(2 * ds, 0, 90, nCurve / 4)
    NewPointDelta(ds * 5, 0)
    NewPointDelta(0, -ds)
    NewPointDelta(-5 * ds, 0)

    CreateCurve(0, 2 * ds + ds, -90, nCurve / 4)
    '######################################################################

  End Sub

End Class
