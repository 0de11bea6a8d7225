' Groups child drawing objects into one object that shares a viewport. Add hands the group's
' viewport to each child. Draw and DXF skip the whole group when it is hidden, then skip hidden
' children, while Move, Drive and Mirror reach every child. The bounds are the union of the
' visible children's bounds, refreshed by SetMinMax, which resets each child first so nested
' groups update from the inside out.
Imports SellaVia.Def_CommonDialog

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

<Serializable()> Public Class vp_PartPicture
    Inherits vp_ViewBase

    Private m_ObjList As GraphicCollection = New GraphicCollection

    Public ReadOnly Property Collection() As GraphicCollection
        Get
            Return m_ObjList
        End Get
    End Property

    Public Sub New()
        m_ObjList.Clear()
    End Sub
    Public Sub New(ByRef _Viewport As ViewGraphic.vp_Viewport)
        Viewport = _Viewport
        m_ObjList.Clear()
    End Sub

    Public Overrides Sub Clear()
        m_ObjList.ClearList()
    End Sub
    ''' <summary>
    ''' Each child takes the group's viewport as it is at the moment of adding.
    ''' </summary>
    Public Sub Add(ByVal ViewObj As vp_ViewBase)
        ViewObj.Viewport = Viewport
        m_ObjList.Add(ViewObj)
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim i As Integer

        If Visible = False Then Exit Sub
        For i = 0 To m_ObjList.Count - 1
            If m_ObjList.Item(i).Visible = True Then m_ObjList.Item(i).Draw(objG)
        Next
    End Sub
    Public Overrides Sub DXF()
        Dim i As Integer

        If Visible = False Then Exit Sub
        For i = 0 To m_ObjList.Count - 1
            If m_ObjList.Item(i).Visible = True Then m_ObjList.Item(i).DXF()
        Next
    End Sub
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Dim i As Integer
        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Move(dx, dy)
        Next
        ' Only Move refreshes the bounds here; after Drive or Mirror they stay as they were until
        ' Reset or SetMinMax runs.
        SetMinMax()
    End Sub
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Drive(DrivePoint, Angle)
        Next
    End Sub
    Public Overrides Function Clone() As vp_ViewBase
        Dim i As Integer
        Dim _Zw As vp_PartPicture

        ' Activator.CreateInstance with no arguments needs a public parameterless constructor on
        ' the runtime type. The copy gets this viewport and a clone of each child, hidden ones
        ' included.
        _Zw = System.Activator.CreateInstance(Me.GetType)
        With _Zw
            .Viewport = Viewport
            For i = 0 To m_ObjList.Count - 1
                .Add(m_ObjList.Item(i).Clone)
            Next
        End With
        Return _Zw

    End Function
    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Mirror(BasisPoint, Angle)
        Next

    End Sub
    Public Overrides Sub Reset()
        ' A hidden group keeps its previous bounds.
        If Visible = False Then Exit Sub
        SetMinMax()
    End Sub

    Protected Overrides Sub SetBounds()
        Dim P1 As PointF
        Dim P2 As PointF
        Dim i As Integer

        ' With no children the previous bounds stay. Otherwise the box starts from the first
        ' visible child instead of (0,0), so the origin is not pulled in; children spanning X 5–10
        ' and 20–30 give X 5 and width 25. If no child is visible, the bounds become a zero-size
        ' box at the origin.
        If m_ObjList.Count = 0 Then Exit Sub
        P1 = New PointF(0, 0)
        P2 = New PointF(0, 0)
        For i = 0 To m_ObjList.Count - 1
            If m_ObjList.Item(i).Visible = True Then
                P1.X = m_ObjList.Item(i).Bounds.X
                P1.Y = m_ObjList.Item(i).Bounds.Y
                P2.X = m_ObjList.Item(i).Bounds.X
                P2.Y = m_ObjList.Item(i).Bounds.Y
                Exit For
            End If
        Next

        For i = 0 To m_ObjList.Count - 1
            If m_ObjList.Item(i).Visible = True Then
                P1.X = System.Math.Min(P1.X, m_ObjList.Item(i).Bounds.X)
                P2.X = System.Math.Max(P2.X, m_ObjList.Item(i).Bounds.X + m_ObjList.Item(i).Bounds.Width)

                P1.Y = System.Math.Min(P1.Y, m_ObjList.Item(i).Bounds.Y)
                P2.Y = System.Math.Max(P2.Y, m_ObjList.Item(i).Bounds.Y + m_ObjList.Item(i).Bounds.Height)
            End If
        Next

        _Bounds.X = P1.X
        _Bounds.Y = P1.Y
        _Bounds.Width = P2.X - P1.X
        _Bounds.Height = P2.Y - P1.Y
    End Sub
    Protected Overrides Sub SetMinMax()
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Reset()
        Next

        SetBounds()
    End Sub
    ''' <summary>
    ''' Shadows the base Print and draws between the viewport's StartDoc and EndDoc calls.
    ''' </summary>
    Public Shadows Sub Print(ByRef objG As System.Drawing.Graphics)
        Viewport.StartDoc()
        Draw(objG)
        Viewport.EndDoc()
    End Sub
End Class
