' Top-level drawing that owns a viewport and a list of drawing objects. When the viewport raises
' Change, the objects are redrawn onto its UnderCover image over BackColor, and its Cover is
' refreshed. Printing, DXF export, image saving, clipboard copy and resizing all go through the
' same viewport. Unlike vp_PartPicture, its bounds come from the viewport's Min and Max rather
' than from the objects' extent.
Imports SellaVia.Def_CommonDialog

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
<Serializable()> Public NotInheritable Class vp_Picture
    Inherits vp_GraphicBasisClass

    ''' <summary>
    ''' WithEvents lets mViewPort_Change handle the viewport's Change event.
    ''' </summary>
    Private WithEvents mViewPort As vp_Viewport
    Private m_ObjList As New GraphicCollection
    Private m_BackColor As Color = System.Drawing.Color.White

    Public Property BackColor() As Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As Color)
            m_BackColor = value
        End Set
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return m_ObjList.Count
        End Get
    End Property

    Public Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New(_Viewport)
        mViewPort = _Viewport
        m_ObjList.Clear()
    End Sub
    ''' <summary>
    ''' Objects added here take this picture's viewport.
    ''' </summary>
    Public Sub Add(ByVal ViewObj As vp_ViewBase)
        ViewObj.Viewport = mViewPort
        m_ObjList.Add(ViewObj)
    End Sub
    ''' <summary>
    ''' Empties the object list and the viewport, and refreshes only when there is a Cover to
    ''' refresh.
    ''' </summary>
    Public Overrides Sub Clear()
        m_ObjList.ClearList()
        mViewPort.Clear()
        If mViewPort.Cover IsNot Nothing Then
            mViewPort.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Unlike vp_PartPicture, this does not check the picture's own Visible flag; only hidden
    ''' top-level objects are skipped.
    ''' </summary>
    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            If m_ObjList.Item(i).Visible Then m_ObjList.Item(i).Draw(objG)
        Next
    End Sub
    ''' <summary>
    ''' Page units become millimetres at scale 1, and output is clipped to the printer's margin
    ''' bounds. The previous clip is saved first and restored after EndDoc.
    ''' </summary>
    Public Overloads Sub Print(ByRef Printer As SellaVia.Print_PHYSICAL, ByRef objG As System.Drawing.Graphics)
        Dim r As Region

        objG.PageUnit = GraphicsUnit.Millimeter
        objG.PageScale = 1
        r = objG.Clip
        objG.SetClip(Printer.MarginBounds)

        mViewPort.StartDoc(Printer)
        Draw(objG)
        mViewPort.EndDoc()

        objG.Clip = r
    End Sub
    Public Overloads Sub Print(ByRef objG As System.Drawing.Graphics)
        mViewPort.StartDoc()
        Draw(objG)
        mViewPort.EndDoc()
    End Sub
    Public Overloads Sub DXF(ByVal FileName As String)
        Dim i As Integer

        ' Nothing is written unless DXF_Start returns True. The limits are fixed at 0,0 to 100,100
        ' and the viewport's DXFLayer is passed on. Each object then writes itself whatever its
        ' Visible flag, though a vp_PartPicture returns on its own when hidden.
        If clsDXF.Obj.DXF_Start(FileName, 1) = True Then
            clsDXF.Obj.DXF_Limiten(0, 0, 100, 100)

            clsDXF.Obj.DXF_Layer(mViewPort.DXFLayer)
            For i = 0 To m_ObjList.Count - 1
                m_ObjList.Item(i).DXF()
            Next
            clsDXF.Obj.DXF_Close()
        End If
    End Sub

    Private Sub mViewPort_Change() Handles mViewPort.Change
        Dim objG As System.Drawing.Graphics

        ' Without an UnderCover image there is nowhere to draw, so the event is ignored.
        If Viewport.UnderCover Is Nothing Then Exit Sub
        objG = System.Drawing.Graphics.FromImage(Viewport.UnderCover)
        ' Finally disposes the Graphics even if drawing fails.
        Try
            objG.Clear(m_BackColor)
            Draw(objG)
        Finally
            objG.Dispose()
        End Try
        If Viewport.Cover IsNot Nothing Then
            Viewport.Cover.Refresh()
        End If
    End Sub

    Public Sub Size(ByVal BasisX As Single, ByVal BasisY As Single, ByVal Width As Single, ByVal Height As Single, ByVal Refresh As Boolean)
        mViewPort.Size(BasisX, BasisY, Width, Height, Refresh)
    End Sub
    Public Sub CopyToClipboard()
        mViewPort.CopyToClipboard()
    End Sub
    ''' <summary>
    ''' GIF is the default format.
    ''' </summary>
    Public Overloads Sub Save(ByVal FileName As String)
        Save(FileName, ImageFormat.Gif)
    End Sub
    Public Overloads Sub Save(ByVal FileName As String, ByVal ImageFormat As System.Drawing.Imaging.ImageFormat)
        mViewPort.Save(FileName, ImageFormat)
    End Sub
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Move(dx, dy)
        Next
    End Sub
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Drive(DrivePoint, Angle)
        Next
    End Sub
    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Mirror(BasisPoint, Angle)
        Next
    End Sub
    ''' <summary>
    ''' Resets the viewport first, then each object, and takes the bounds from the viewport's Min
    ''' and Max.
    ''' </summary>
    Public Overrides Sub Reset()
        mViewPort.Reset()
        SetMinMax()
    End Sub

    Protected Overrides Sub SetBounds()
        _Bounds.X = Viewport.Min.X
        _Bounds.Y = Viewport.Min.Y
        _Bounds.Width = Viewport.Max.X - Viewport.Min.X
        _Bounds.Height = Viewport.Max.Y - Viewport.Min.Y
    End Sub

    Protected Overrides Sub SetMinMax()
        Dim i As Integer

        For i = 0 To m_ObjList.Count - 1
            m_ObjList.Item(i).Reset()
        Next

        SetBounds()
    End Sub
End Class
