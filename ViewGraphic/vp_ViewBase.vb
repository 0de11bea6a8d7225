Option Explicit On
Option Strict On
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
''' <summary>
''' Base of every drawing element. Coordinates are model units with Y up; Bounds holds the
''' element's extent with X/Y at the minimum corner.
''' </summary>
<Serializable()> Public MustInherit Class vp_ViewBase
    Implements IDisposable

    ''' <summary>
    ''' Not serialized: the viewport holds controls. Clone hands the copy the same viewport.
    ''' </summary>
    <NonSerialized()> Private _Viewport As vp_Viewport
    Private _Visible As Boolean = True
    Private _DXFColor As Integer = 7
    Protected _Bounds As RectangleF

    Public Sub New()
    End Sub

    Public Property Viewport() As vp_Viewport
        Get
            Return _Viewport
        End Get
        Set(ByVal value As vp_Viewport)
            _Viewport = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property

    Public ReadOnly Property Bounds() As RectangleF
        Get
            Return _Bounds
        End Get
    End Property

    ''' <summary>
    ''' DXF colour number: 1 red, 5 blue, 7 black/white.
    ''' </summary>
    Public Property DXFColor() As Integer
        Get
            Return _DXFColor
        End Get
        Set(ByVal value As Integer)
            _DXFColor = value
        End Set
    End Property

    Public MustOverride Sub Draw(ByRef objG As Graphics)
    Public MustOverride Sub Move(ByVal dx As Double, ByVal dy As Double)
    ''' <summary>
    ''' Rotates counter-clockwise by Angle degrees about DrivePoint.
    ''' </summary>
    Public MustOverride Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
    ''' <summary>
    ''' Reflects across the axis through BasisPoint at Angle degrees.
    ''' </summary>
    Public MustOverride Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
    ''' <summary>
    ''' Adds a visible element to the viewport extents again and renews its Bounds.
    ''' </summary>
    Public MustOverride Sub Reset()
    Protected MustOverride Sub SetBounds()
    Protected MustOverride Sub SetMinMax()

    ''' <summary>
    ''' Writes the element to the DXF file opened by clsDXF.Obj.
    ''' </summary>
    Public Overridable Sub DXF()
    End Sub

    Public Overridable Sub Clear()
    End Sub

    Public Overridable Sub FreeObject()
    End Sub

    Public Overridable Function IsMouseOver(ByRef e As MouseEventArgs) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Deep copy of the runtime type: moving or mirroring the copy leaves this element as it is.
    ''' The runtime type must be Serializable.
    ''' </summary>
    Public Overridable Function Clone() As vp_ViewBase
        Dim Formatter As New BinaryFormatter
        Dim Copy As vp_ViewBase
        Using Stream As New MemoryStream
            Formatter.Serialize(Stream, Me)
            Stream.Position = 0
            Copy = DirectCast(Formatter.Deserialize(Stream), vp_ViewBase)
        End Using
        Copy.Viewport = Me.Viewport
        Return Copy
    End Function

    ''' <summary>
    ''' Draws at print size (zoom 1, printer line widths) and restores the screen view afterwards.
    ''' </summary>
    Public Sub Print(ByRef objG As Graphics)
        Viewport.StartDoc()
        Draw(objG)
        Viewport.EndDoc()
    End Sub

    ''' <summary>
    ''' Frees what FreeObject frees; the element stays usable and may be added again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FreeObject()
    End Sub
End Class

''' <summary>
''' Base of line elements: colour, dash style, line width and transparency.
''' </summary>
<Serializable()> Public MustInherit Class vp_LineBase
    Inherits vp_ViewBase

    Private _LineColor As Color = Color.Black
    Private _LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Private _LineWidth As New cLineWith
    Private _Transparent As Byte = 255

    Public Property LineColor() As Color
        Get
            Return _LineColor
        End Get
        Set(ByVal value As Color)
            _LineColor = value
        End Set
    End Property

    Public Property LineStyle() As Drawing2D.DashStyle
        Get
            Return _LineStyle
        End Get
        Set(ByVal value As Drawing2D.DashStyle)
            _LineStyle = value
        End Set
    End Property

    Public Property LineWidth() As cLineWith
        Get
            Return _LineWidth
        End Get
        Set(ByVal value As cLineWith)
            _LineWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Alpha of line and fill, 0 (invisible) to 255 (opaque).
    ''' </summary>
    Public Property Transparent() As Byte
        Get
            Return _Transparent
        End Get
        Set(ByVal value As Byte)
            _Transparent = value
        End Set
    End Property

    ''' <summary>
    ''' Screen width in pixels, printer width in millimetres.
    ''' </summary>
    Public Sub SetLineWidth(ByVal Screen As Integer, ByVal Printer As Double)
        _LineWidth = New cLineWith(Screen, Printer)
    End Sub

    ''' <summary>
    ''' The pen width for the current output: millimetres while the viewport prints, else pixels.
    ''' </summary>
    Public ReadOnly Property CurrentLineWith() As Single
        Get
            If Viewport.IsPrinting Then Return CSng(_LineWidth.Printer)
            Return _LineWidth.Screen
        End Get
    End Property
End Class

''' <summary>
''' Base of closed, filled elements.
''' </summary>
<Serializable()> Public MustInherit Class vp_AreaBasis
    Inherits vp_LineBase

    Private _FillColor As Color = Color.White

    Public Property FillColor() As Color
        Get
            Return _FillColor
        End Get
        Set(ByVal value As Color)
            _FillColor = value
        End Set
    End Property

    ''' <summary>
    ''' White when the viewport is optimized for fax, else the fill colour, in grey for black-and-white.
    ''' </summary>
    Public Function GetFillColor() As Color
        If Viewport.OptimizedForFax Then Return Color.White
        Return Viewport.ConvertColor(_FillColor)
    End Function
End Class
