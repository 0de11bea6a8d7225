' Maps drawing coordinates in physical units onto a picture box or a print page, and handles
' zooming, panning, print layout and clickable objects for that box. MinMaxXY gathers bounds point
' by point into a list of views. SetScale turns the current view, the target size, the base offset
' and the zoom factor into one scale and an origin (m_P_help). TransformPoint and the
' X_phys/Y_phys properties then use that scale and origin in opposite directions. Zooming and
' panning adjust base and zoom, call SetScale and raise Change, while StartDoc and EndDoc save and
' restore that state around printing. Mouse and key handlers on the WithEvents picture box drive
' the zoom rectangle, middle-button panning, wheel zoom, and hover and click dispatch to the click
' objects.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Windows.Forms
Imports HD.Util
Imports SellaVia

<Serializable()> _
Public Class vp_Viewport
    ''' <summary>
    ''' Length units. PrinterMeasure maps e_MM, e_CM and e_M to print factors 1, 10 and 1000 and
    ''' keeps the old factor for e_Scale; SecondaryLMeasure_Str has no text for e_Scale.
    ''' </summary>
    Public Enum eLongMeasure
        e_MM
        e_CM
        e_M
        e_Scale
    End Enum
    Public Enum eForceMeasure
        e_N = 1
        e_kN = 2
        e_MN = 3
    End Enum
    Public Enum eTextPortrayal
        Text = 1
        Number = 2
    End Enum

    ''' <summary>
    ''' Interaction mode of the cover; only ZoomWindow changes what mouse down and mouse up do.
    ''' </summary>
    Private Enum eStatus
        Null = 0
        ZoomWindow = 1
    End Enum
    Public Enum eRepresentation
        e_2D = 1
        e_3D = 2
    End Enum

    ''' <summary>
    ''' Raised by Size when Refresh is True, and by Move, ZoomFenster, ZoomAll and Refresh; apart
    ''' from Refresh, SetScale has already run when it fires.
    ''' </summary>
    Event Change()

    Private Const MinZoom As Single = 0.01
    ''' <summary>
    ''' Caps the product of all zoom steps in ZoomFenster.
    ''' </summary>
    Private Const MaxZoom As Single = 500.0#

    ''' <summary>
    ''' Assigning this field, as SetPictureControls and SetCoverFree do, moves the Handles
    ''' subscriptions below to the new box, so the mouse, key, paint and resize handling works only
    ''' while a box is set.
    ''' </summary>
    Private WithEvents m_Cover As PictureBox
    ''' <summary>
    ''' Finished picture that the paint, zoom-rectangle and export code copy onto the box; when
    ''' Nothing, export falls back to the box's own Image and painting draws nothing.
    ''' </summary>
    Private m_UnderCover As Bitmap
    ''' <summary>
    ''' True from a mouse down in zoom-window mode until the mouse up that applies the zoom; while
    ''' it is set, mouse moves draw the rubber-band rectangle.
    ''' </summary>
    Private m_ZoomRectangle As Boolean

    ''' <summary>
    ''' Screen point of the last mouse down; panning moves it along, so each move pans only by the
    ''' step since the previous event.
    ''' </summary>
    Private m_MouseStart As New Point
    Private m_Status As eStatus

    ''' <summary>
    ''' Screen position of the physical origin, set by SetScale: screen = m_P_help + physical *
    ''' m_GlobalScale, with the Y term subtracted.
    ''' </summary>
    Private m_P_help As New PointF
    ''' <summary>
    ''' Screen or print units per physical unit, the same for both axes.
    ''' </summary>
    Private m_GlobalScale As Double
    ''' <summary>
    ''' Cumulative zoom factor; 1 means the current view exactly fits the area inside its margins.
    ''' </summary>
    Private m_ZoomValue As Double
    ''' <summary>
    ''' Offset of the drawing area, moved by panning and zooming; m_FirstBase keeps the value from
    ''' the last Size call for ZoomAll, Reset and Clear.
    ''' </summary>
    Private m_Base As New PointF
    Private m_FirstBase As New PointF
    ''' <summary>
    ''' Target area in screen or print units that SetScale fits the current view into.
    ''' </summary>
    Private m_Width As Double
    Private m_Height As Double
    Private m_Margin As New MyPointF
    ''' <summary>
    ''' Running extents collected by MinMaxXY. ClearViews hands these same objects to the first
    ''' view, so that view scales to whatever bounds have been gathered.
    ''' </summary>
    Private m_Min As New MyPointF
    Private m_Max As New MyPointF
    Private mM0_graf As New PointF        'Bildmittelpunkt, bezogen auf die Kaumitte
    Private mM0_phys As New PointF        'Bildmittelpunkt

    Private m_PrintScaleFactor As Int32 = 1

    ''' <summary>
    ''' While True, the next MinMaxXY call restarts the extents at its point instead of widening
    ''' them.
    ''' </summary>
    Private m_Change As Boolean
    Private m_IsSelect As Boolean = False

    Private m_TextPortrayal As eTextPortrayal
    Private m_PrinterScale As Double

    Private m_CurrentFontSize As Single
    Private m_BaseFontSize As Single = 10
    Private m_Empty As Boolean
    Private m_DXFLayer As String
    ''' <summary>
    ''' Weights for the grey value in ConvertColor; they add up to 1, so white maps to 255.
    ''' </summary>
    Dim fColor() As Single = {0.3F, 0.59F, 0.11F}

    Public Event FontSize(ByVal Sender As Object, ByVal deltaSize As Single)
    Public Event FontChanged(ByVal Sender As Object, ByVal e As EventArgs)

    Private m_ColorBlackWhite As Boolean
    Private m_Representation As eRepresentation

    Private m_Printer As Print_PHYSICAL
    Private m_PrintScale As Single
    Private m_IsPrinting As Boolean = False

    Private m_PrimeLMeasure As eLongMeasure = eLongMeasure.e_MM
    Private m_SecondaryLMeasure As eLongMeasure = eLongMeasure.e_MM

    ''' <summary>
    ''' Screen zoom, base and size saved by StartDoc and restored by EndDoc.
    ''' </summary>
    Private m_OLD_ZoomValue As Double
    Private m_OLD_Base As New PointF
    Private m_OLD_Width As Double
    Private m_OLD_Height As Double

    Public Property ColorBlackWhite() As Boolean
        Get
            Return m_ColorBlackWhite
        End Get
        Set(ByVal Value As Boolean)
            m_ColorBlackWhite = Value
        End Set
    End Property


    Public Property OptimizedForFax() As Boolean
        Get
            Return _OptimizedForFax
        End Get
        Set(ByVal value As Boolean)
            _OptimizedForFax = value
        End Set
    End Property

    ''' <summary>
    ''' Receives the ID of a clicked object from the mouse-down handler; without it, clicks are only
    ''' detected and not passed on.
    ''' </summary>
    Public Property ViewClickHandle() As IViewClickHandle
        Get
            Return _ViewClickHandle
        End Get
        Set(ByVal value As IViewClickHandle)
            _ViewClickHandle = value
        End Set
    End Property

    Public Delegate Sub MouseDownDelegate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Event MouseDown As MouseDownDelegate

    ''' <summary>
    ''' Setting a font also sets CurrentFontSize to its size and raises FontChanged.
    ''' </summary>
    Public Property Font As Font
        Get
            Return _Font
        End Get
        Set(ByVal value As Font)
            _Font = value
            m_CurrentFontSize = _Font.Size
            RaiseEvent FontChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Sizes below 1 become 1 and sizes above 72 become 72. A new font with the old name and style
    ''' replaces the current one, but unlike the Font setter this raises no FontChanged.
    ''' </summary>
    Public Property CurrentFontSize() As Single
        Get
            Return m_CurrentFontSize
        End Get
        Set(ByVal Value As Single)
            If Value < 1 Then Value = 1 Else If Value > 72 Then Value = 72
            m_CurrentFontSize = Value
            _Font = New Font(_Font.Name, m_CurrentFontSize, _Font.Style)
        End Set
    End Property

    Public ReadOnly Property BaseFontSize() As Single
        Get
            Return m_BaseFontSize
        End Get
    End Property


    Public Property IsSelect() As Boolean
        Get
            Return m_IsSelect
        End Get
        Set(ByVal Value As Boolean)
            m_IsSelect = Value
        End Set
    End Property

    Public ReadOnly Property IsPrinting() As Boolean
        Get
            Return m_IsPrinting
        End Get
    End Property

    Public Property PrintScale() As Single
        Get
            Return m_PrintScale
        End Get
        Set(ByVal Value As Single)
            m_PrintScale = Value
        End Set
    End Property


    Public Property Printer() As Print_PHYSICAL
        Get
            Return m_Printer
        End Get
        Set(ByVal Value As Print_PHYSICAL)
            m_Printer = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting True shows a cross cursor. Setting False repaints the stored picture over the box to
    ''' wipe any rectangle drawn while dragging, restores the cursor and ends the drag.
    ''' </summary>
    Public Property ZoomWindow() As Boolean
        Get
            Return (m_Status = eStatus.ZoomWindow)
        End Get
        Set(ByVal Value As Boolean)

            Dim Rect As Rectangle

            If Value Then
                m_Status = eStatus.ZoomWindow
                m_Cover.Cursor = Cursors.Cross
            Else
                ' Bildschirm zurücksetzen
                Dim cur_graph As Graphics = m_Cover.CreateGraphics()
                Rect = New Rectangle(0, 0, m_Cover.Width, m_Cover.Height)
                If m_UnderCover IsNot Nothing Then cur_graph.DrawImage(m_UnderCover, 0, 0, Rect, GraphicsUnit.Pixel)
                cur_graph.Dispose()

                m_Cover.Cursor = Cursors.Default
                m_Status = eStatus.Null
                m_ZoomRectangle = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default property, so viewport(x) reads it. It inverts TransformPoint for X: origin 100,
    ''' scale 5 and screen X 150 give 10. It is valid only after SetScale has produced a nonzero
    ''' scale.
    ''' </summary>
    Default Public ReadOnly Property X_phys(ByVal X As Double) As Double
        Get
            X_phys = (X - m_P_help.X) / m_GlobalScale
        End Get
    End Property

    ''' <summary>
    ''' Inverse for Y with the axis flipped: origin 300, scale 5 and screen Y 250 give +10, so
    ''' points above the origin come out positive.
    ''' </summary>
    Public ReadOnly Property Y_phys(ByVal Y As Double) As Double
        Get
            Y_phys = (m_P_help.Y - Y) / m_GlobalScale
        End Get
    End Property

    Public ReadOnly Property Cover() As PictureBox
        Get
            Return m_Cover
        End Get
    End Property

    Public ReadOnly Property UnderCover() As Bitmap
        Get
            Return m_UnderCover
        End Get
    End Property

    Public ReadOnly Property PrimeLMeasure() As vp_Viewport.eLongMeasure
        Get
            Return m_PrimeLMeasure
        End Get
    End Property

    ''' <summary>
    ''' Sets the primary unit and the factor that GetPrintScale_PageFrame and StartDoc(Printer)
    ''' multiply physical extents by.
    ''' </summary>
    Public WriteOnly Property PrinterMeasure() As vp_Viewport.eLongMeasure
        Set(ByVal Value As eLongMeasure)
            Select Case Value
                Case eLongMeasure.e_MM
                    m_PrintScaleFactor = 1
                Case eLongMeasure.e_CM
                    m_PrintScaleFactor = 10
                Case eLongMeasure.e_M
                    m_PrintScaleFactor = 1000
            End Select
            m_PrimeLMeasure = Value
        End Set
    End Property

    Public Property SecondaryLMeasure As vp_Viewport.eLongMeasure
        Get
            Return m_SecondaryLMeasure
        End Get
        Set(ByVal value As vp_Viewport.eLongMeasure)
            m_SecondaryLMeasure = value
        End Set
    End Property

    ''' <summary>
    ''' Reading gives "mm", "cm" or "m", or Nothing for e_Scale. Writing trims the text, and any
    ''' other text leaves the unit unchanged.
    ''' </summary>
    Public Property SecondaryLMeasure_Str As String
        Get
            Select Case m_SecondaryLMeasure
                Case eLongMeasure.e_MM
                    Return "mm"
                Case eLongMeasure.e_CM
                    Return "cm"
                Case eLongMeasure.e_M
                    Return "m"
            End Select
            Return Nothing
        End Get
        Set(value As String)
            Select Case value.Trim
                Case "mm"
                    m_SecondaryLMeasure = eLongMeasure.e_MM
                Case "cm"
                    m_SecondaryLMeasure = eLongMeasure.e_CM
                Case "m"
                    SecondaryLMeasure = eLongMeasure.e_M
            End Select
        End Set
    End Property

    Public Property DXFLayer() As String
        Get
            Return m_DXFLayer
        End Get
        Set(ByVal Value As String)
            m_DXFLayer = Value
        End Set
    End Property

    Public ReadOnly Property Min() As MyPointF
        Get
            Return m_Min
        End Get
    End Property

    Public ReadOnly Property Max() As MyPointF
        Get
            Return m_Max
        End Get
    End Property

    Public Property TextPortrayal() As eTextPortrayal
        Get
            Return m_TextPortrayal
        End Get
        Set(ByVal Value As eTextPortrayal)
            m_TextPortrayal = Value
        End Set
    End Property


    Public ReadOnly Property ClickObjectList() As ViewClickObjectList
        Get
            Return _ClickObjectList
        End Get
    End Property

    Public Property Enabled() As Boolean
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)
            _Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Click objects are tested in list order by the mouse handlers, and the first hit wins.
    ''' </summary>
    Private _ClickObjectList As New ViewClickObjectList()
    ''' <summary>
    ''' Object under the pointer, kept so its hover highlight is not redrawn on every move.
    ''' </summary>
    Private _CurrentViewClickObject As IViewClickObject
    Private _ViewClickHandle As IViewClickHandle
    ''' <summary>
    ''' Click and hover handling stays off until Enabled is set.
    ''' </summary>
    Private _Enabled As Boolean = False
    Private _ViewList As New ViewCollection()
    Private _CurrentView As View
    Private _OptimizedForFax As Boolean = False
    Private _Font As Drawing.Font

    ' Standardkonstruktor
    Public Sub New()
        ' These fields are set before ClearViews so the default view is built from these margin
        ' and extent objects; the Font property is used so CurrentFontSize follows the font.
        m_Status = eStatus.Null
        m_Margin.X = 10
        m_Margin.Y = 10
        m_ZoomValue = 1
        m_Max.X = 1
        m_Min.X = 0
        m_Max.Y = 1
        m_Min.Y = 0
        m_TextPortrayal = eTextPortrayal.Number
        m_Change = True
        m_ZoomRectangle = False
        m_PrinterScale = 0
        Font = New Drawing.Font("Arial", 10)
        m_Empty = True
        m_DXFLayer = "BRA"
        m_IsSelect = False
        m_ColorBlackWhite = False
        m_Representation = eRepresentation.e_2D
        ClearViews()
    End Sub

    ''' <summary>
    ''' One set of physical extents and margins; SetScale, GetPrintScale_PageFrame and StartDoc read
    ''' whichever view is current.
    ''' </summary>
    Private Class View
        Public ReadOnly Property Min() As MyPointF
            Get
                Return _Min
            End Get
        End Property
        Public ReadOnly Property Max() As MyPointF
            Get
                Return _Max
            End Get
        End Property
        Public ReadOnly Property Margin() As MyPointF
            Get
                Return _Margin
            End Get
        End Property
        Private _Min As MyPointF
        Private _Max As MyPointF
        Private _Margin As MyPointF

        Public Sub New(ByVal Min As MyPointF, ByVal Max As MyPointF, ByVal Margin As MyPointF)
            _Min = Min
            _Max = Max
            _Margin = Margin
        End Sub
    End Class

    ''' <summary>
    ''' Typed list of views over CollectionBase; Item casts each entry back to View.
    ''' </summary>
    Private Class ViewCollection
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As View
            Get
                Return CType(List(index), View)
            End Get
            Set(ByVal Value As View)
                List(index) = Value
            End Set
        End Property
        Public Sub Add(ByVal objViewBase As View)
            List.Add(objViewBase)
        End Sub
    End Class

    ''' <summary>
    ''' Leaves exactly one view, built from the viewport's own extents and margins, and makes it
    ''' current.
    ''' </summary>
    Public Sub ClearViews()
        _ViewList.Clear()
        AddView(m_Min, m_Max, m_Margin)
        _CurrentView = _ViewList.Item(0)
    End Sub

    ''' <summary>
    ''' Indices past the end are ignored. The current view keeps its reference even when the removed
    ''' entry is that view.
    ''' </summary>
    Public Sub DelView(ByVal ViewNr As Int32)
        If ViewNr <= _ViewList.Count - 1 Then
            _ViewList.RemoveAt(ViewNr)
        End If
    End Sub

    ''' <summary>
    ''' Out-of-range numbers leave the current view unchanged; the transform follows the new view
    ''' only at the next SetScale.
    ''' </summary>
    Public Sub SetView(ByVal ViewNr As Int32)
        If ViewNr <= _ViewList.Count - 1 Then
            _CurrentView = _ViewList.Item(ViewNr)
        End If
    End Sub

    ''' <summary>
    ''' Adds a view with a new default margin object; the view is not made current.
    ''' </summary>
    Public Sub AddView(ByVal Min As MyPointF, ByVal Max As MyPointF)
        _ViewList.Add(New View(Min, Max, New MyPointF))
    End Sub

    Public Sub AddView(ByVal Min As MyPointF, ByVal Max As MyPointF, ByVal Margin As MyPointF)
        _ViewList.Add(New View(Min, Max, Margin))
    End Sub

    ''' <summary>
    ''' Drops the picture box, which unhooks the cover event handlers, and keeps only the bitmap.
    ''' </summary>
    Public Sub SetPictureControls(ByVal VPUnderCover As Drawing.Bitmap)
        m_Cover = Nothing
        m_UnderCover = VPUnderCover
    End Sub

    ''' <summary>
    ''' Hooks the box's events through WithEvents. The bitmap may stay Nothing, in which case export
    ''' uses the box's own image.
    ''' </summary>
    Public Sub SetPictureControls(ByVal VPCover As PictureBox, Optional ByVal VPUnderCover As Bitmap = Nothing)
        m_Cover = VPCover
        m_UnderCover = VPUnderCover
    End Sub

    ''' <summary>
    ''' Leaves zoom-window mode; in any other state it does nothing.
    ''' </summary>
    Public Sub Escape()

        Select Case m_Status
            Case eStatus.ZoomWindow
                ZoomWindow = False
        End Select
    End Sub

    ''' <summary>
    ''' Fits the current view into m_Width by m_Height minus the margins on each side. It takes the
    ''' smaller of the two axis scales so the whole view fits, then multiplies by the zoom. A view
    ''' with zero extent on one axis gives that axis an infinite Double scale, so the other axis
    ''' decides.
    ''' </summary>
    Public Sub SetScale()

        Try
            'Bestimmung des Maßstabs
            m_GlobalScale = ((m_Width - (2 * _CurrentView.Margin.X)) / (_CurrentView.Max.X - _CurrentView.Min.X)) * m_ZoomValue
            ' Example: area 800 by 600, margins 10, view 100 by 100 units. X gives 780/100 = 7.8
            ' and Y gives 580/100 = 5.8, so the scale is 5.8 at zoom 1.
            Dim Scale As Double = ((m_Height - (2 * _CurrentView.Margin.Y)) / (_CurrentView.Max.Y - _CurrentView.Min.Y)) * m_ZoomValue
            If m_GlobalScale > Scale Then m_GlobalScale = Scale

            'Berechnung der neuen Kaumposition
            mM0_graf.X = CSng(m_Base.X + (m_Width / 2 * m_ZoomValue))
            mM0_graf.Y = CSng(m_Base.Y + (m_Height / 2 * m_ZoomValue))
            ' The graphic centre is the base plus half the area times the zoom; the physical
            ' centre is the middle of the view.
            mM0_phys.X = (_CurrentView.Max.X + _CurrentView.Min.X) / 2
            mM0_phys.Y = (_CurrentView.Max.Y + _CurrentView.Min.Y) / 2
            ' The origin is placed so the physical centre lands on the graphic centre. With base
            ' 0, area 800 by 600, zoom 1, scale 5.8 and centre (50, 50), the origin becomes (110,
            ' 590).
            m_P_help.X = CSng(mM0_graf.X - (mM0_phys.X * m_GlobalScale))
            m_P_help.Y = CSng(mM0_graf.Y + (mM0_phys.Y * m_GlobalScale))
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' X grows rightward and Y is subtracted, so physical up is screen up. With origin (110, 590)
    ''' and scale 5.8, the point (50, 50) maps to (400, 300).
    ''' </summary>
    Public Sub TransformPoint(ByRef TPoint As vp_Point)
        TPoint.XDraw = CSng(m_P_help.X + (TPoint.X * m_GlobalScale))
        TPoint.YDraw = CSng(m_P_help.Y - (TPoint.Y * m_GlobalScale))
    End Sub

    ''' <summary>
    ''' Widens the running extents to include the point. The first call after construction, Reset or
    ''' Clear starts the extents at this point.
    ''' </summary>
    Public Sub MinMaxXY(ByVal TPoint As vp_Point)
        If m_Change Then
            m_Min.X = TPoint.X
            m_Max.X = TPoint.X
            m_Min.Y = TPoint.Y
            m_Max.Y = TPoint.Y

            m_Change = False
        Else
            If TPoint.X < m_Min.X Then m_Min.X = TPoint.X
            If TPoint.X > m_Max.X Then m_Max.X = TPoint.X
            If TPoint.Y < m_Min.Y Then m_Min.Y = TPoint.Y
            If TPoint.Y > m_Max.Y Then m_Max.Y = TPoint.Y
        End If
    End Sub 'MinMaxXY

    ''' <summary>
    ''' Print scale as a whole number. It is the physical extent times the unit factor over the
    ''' printable size minus margins, taking the larger axis, then truncated and increased by 1.
    ''' Example: 2000 units over a 200-wide area with margins 10 gives 11.1, so 12; an exact 10.0
    ''' becomes 11. The result is also kept in PrintScale for StartDoc.
    ''' </summary>
    Public Function GetPrintScale_PageFrame(ByRef Printer As Print_PHYSICAL) As Single
        Dim PrintScale_x As Single
        Dim PrintScale_y As Single

        PrintScale_x = (_CurrentView.Max.X - _CurrentView.Min.X) * m_PrintScaleFactor / (Printer.MarginBounds.Width - (2 * _CurrentView.Margin.X))
        PrintScale_y = (_CurrentView.Max.Y - _CurrentView.Min.Y) * m_PrintScaleFactor / (Printer.MarginBounds.Height - (2 * _CurrentView.Margin.Y))

        If PrintScale_x > PrintScale_y Then
            m_PrintScale = Int(PrintScale_x) + 1
        Else
            m_PrintScale = Int(PrintScale_y) + 1
        End If
        GetPrintScale_PageFrame = m_PrintScale
    End Function

    ''' <summary>
    ''' Sets the area and its base, remembers the base for ZoomAll and Reset, resets the zoom to 1
    ''' and rescales.
    ''' </summary>
    Public Sub Size(ByVal BaseX As Single, ByVal BaseY As Single, ByVal Width As Single, ByVal Height As Single, ByVal Refresh As Boolean)
        Dim Size_res(0) As PointF
        Size_res(0).X = Width
        Size_res(0).Y = Height

        m_Base.X = BaseX
        m_Base.Y = BaseY
        m_FirstBase.X = BaseX
        m_FirstBase.Y = BaseY
        m_Width = Width
        m_Height = Height
        m_ZoomValue = 1

        SetScale()

        If Refresh Then
            RaiseEvent Change()
        End If
    End Sub

    ''' <summary>
    ''' MouseMove passes start minus current, so subtracting moves the base by current minus start
    ''' and the picture follows the mouse.
    ''' </summary>
    Private Sub Move(ByVal DeltaX As Single, ByVal DeltaY As Single)
        m_Base.X = m_Base.X - DeltaX
        m_Base.Y = m_Base.Y - DeltaY
        SetScale()
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' Zooms so the screen rectangle from (x1, y1) to (x2, y2), with y1 as its lower edge, fills
    ''' the area. The smaller of the two ratios keeps the whole rectangle visible, and the total
    ''' zoom is capped at MaxZoom. A zero-size rectangle gives an infinite ratio, which the cap
    ''' turns into a zoom to MaxZoom.
    ''' </summary>
    Public Sub ZoomFenster(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim Zoom_x As Double
        Dim Zoom_y As Double
        Zoom_x = m_Width / (x2 - x1)
        Zoom_y = m_Height / (y1 - y2)
        If Zoom_y < Zoom_x Then Zoom_x = Zoom_y
        If (m_ZoomValue * Zoom_x) > MaxZoom Then Zoom_x = MaxZoom / m_ZoomValue
        m_ZoomValue = m_ZoomValue * Zoom_x
        ' Example: base 0, area 800 by 600 and the ZoomPlus rectangle (100, 525)-(700, 75) give a
        ' factor of 800/600 = 1.33, and the base becomes (-133, -100).
        m_Base.X = CSng((m_Base.X - x1) * Zoom_x)
        m_Base.Y = CSng((m_Base.Y - y1) * Zoom_x + m_Height)

        SetScale()
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' Returns to the base from the last Size call and zoom 1, so the current view fits the area
    ''' again.
    ''' </summary>
    Public Sub ZoomAll()
        m_Base.X = m_FirstBase.X
        m_Base.Y = m_FirstBase.Y
        m_ZoomValue = 1
        SetScale()
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' Trims an eighth of the box from each side: on an 800 by 600 box the rectangle is 600 by 450,
    ''' a factor of 1.33.
    ''' </summary>
    Public Sub ZoomPlus()
        ZoomCenter(0.25)
    End Sub

    ''' <summary>
    ''' A negative delta reaches an eighth beyond each side: 1000 by 750 on an 800 by 600 box, a
    ''' factor of 0.8.
    ''' </summary>
    Public Sub ZoomMinus()
        ZoomCenter(-0.25)
    End Sub

    ''' <summary>
    ''' Builds a rectangle centred on the box and inset by DeltaZoom/2 of its size on every side; it
    ''' needs a picture box.
    ''' </summary>
    Public Sub ZoomCenter(ByVal DeltaZoom As Single)
        ZoomFenster(m_Cover.Width * DeltaZoom / 2, _
                    m_Cover.Height * (1 - DeltaZoom / 2), _
                    m_Cover.Width * (1 - DeltaZoom / 2), _
                    m_Cover.Height * DeltaZoom / 2)
    End Sub

    ''' <summary>
    ''' Shifts the same rectangle by the cursor's offset from the box centre times DeltaZoom.
    ''' Zooming in with the cursor at the right edge of an 800-wide box gives dx = 400 * 0.25 = 100,
    ''' so X runs from 200 to 800.
    ''' </summary>
    Public Sub ZoomCenter(ByVal DeltaZoom As Single, ByVal e As MouseEventArgs, ByVal dxMouse As Single, ByVal dyMouse As Single)
        Dim dx As Single
        Dim dy As Single
        dx = CSng(((e.X - dxMouse) - (m_Cover.Width / 2)) * DeltaZoom)
        dy = CSng(((e.Y - dyMouse) - (m_Cover.Height / 2)) * DeltaZoom)
        ZoomFenster(m_Cover.Width * DeltaZoom / 2 + dx, _
                    m_Cover.Height * (1 - DeltaZoom / 2) + dy, _
                    m_Cover.Width * (1 - DeltaZoom / 2) + dx, _
                    m_Cover.Height * DeltaZoom / 2 + dy)
    End Sub

    ''' <summary>
    ''' Like ZoomAll, but it also restarts extent gathering and clears the selection, without
    ''' raising Change.
    ''' </summary>
    Public Sub Reset()
        m_Base.X = m_FirstBase.X
        m_Base.Y = m_FirstBase.Y
        m_ZoomValue = 1
        m_Change = True
        m_IsSelect = False
        SetScale()
    End Sub

    ''' <summary>
    ''' Also empties the click objects and views and zeroes the extents. It neither rescales nor
    ''' raises Change, so the transform stays as it was until SetScale runs.
    ''' </summary>
    Public Sub Clear()
        m_Base.X = m_FirstBase.X
        m_Base.Y = m_FirstBase.Y
        m_ZoomValue = 1
        m_Change = True
        m_IsSelect = False
        _ClickObjectList.Clear()
        ClearViews()
        m_Max.X = 0
        m_Max.Y = 0
        m_Min.X = 0
        m_Min.Y = 0
    End Sub

    ''' <summary>
    ''' Changes only the current view's margins; they take effect at the next SetScale.
    ''' </summary>
    Public Sub SetMargin(ByVal RandX As Single, ByVal RandY As Single)
        _CurrentView.Margin.X = RandX
        _CurrentView.Margin.Y = RandY
    End Sub

    Public Sub Refresh()
        RaiseEvent Change()
    End Sub


    Public Sub SetCoverFree()
        m_Cover = Nothing
    End Sub

    ''' <summary>
    ''' Printing without a page layout: saves the screen state and only resets the zoom to 1,
    ''' keeping base and size.
    ''' </summary>
    Public Sub StartDoc()
        m_OLD_ZoomValue = m_ZoomValue
        m_OLD_Base.X = m_Base.X
        m_OLD_Base.Y = m_Base.Y
        m_OLD_Width = m_Width
        m_OLD_Height = m_Height
        m_ZoomValue = 1
        SetScale()
        m_IsPrinting = True
    End Sub

    ''' <summary>
    ''' Sizes the area to the view at the print scale plus margins and centres it in the printer's
    ''' margin bounds. The area minus margins then equals extent times factor over PrintScale, so
    ''' SetScale gives a scale of factor / PrintScale on both axes. PrintScale must already be
    ''' nonzero.
    ''' </summary>
    Public Sub StartDoc(ByRef Printer As Print_PHYSICAL)
        m_OLD_ZoomValue = m_ZoomValue
        m_OLD_Base.X = m_Base.X
        m_OLD_Base.Y = m_Base.Y
        m_OLD_Width = m_Width
        m_OLD_Height = m_Height

        m_Width = ((_CurrentView.Max.X - _CurrentView.Min.X) * m_PrintScaleFactor) / m_PrintScale + (2 * _CurrentView.Margin.X)
        m_Height = ((_CurrentView.Max.Y - _CurrentView.Min.Y) * m_PrintScaleFactor) / m_PrintScale + (2 * _CurrentView.Margin.Y)

        m_Base.X = CSng(Printer.MarginBounds.X + ((Printer.MarginBounds.Width - m_Width) / 2))
        m_Base.Y = CSng(Printer.MarginBounds.Y + ((Printer.MarginBounds.Height - m_Height) / 2))
        m_ZoomValue = 1
        SetScale()
        m_IsPrinting = True
    End Sub

    ''' <summary>
    ''' Restores what either StartDoc saved and rescales, without raising Change.
    ''' </summary>
    Public Sub EndDoc()
        m_IsPrinting = False
        'Return zoom and base
        m_ZoomValue = m_OLD_ZoomValue
        m_Base.X = m_OLD_Base.X
        m_Base.Y = m_OLD_Base.Y
        m_Width = m_OLD_Width
        m_Height = m_OLD_Height
        SetScale()
    End Sub

    ''' <summary>
    ''' Copies the stored picture, drawn at the top left of a box-sized bitmap, or else the box's
    ''' own image; without a box nothing happens. Passing True keeps the data on the clipboard after
    ''' the application exits.
    ''' </summary>
    Public Sub CopyToClipboard()
        If Not (m_Cover Is Nothing) Then
            Dim cur_bitmap As Bitmap
            Dim cur_graph As Graphics
            cur_bitmap = New Bitmap(m_Cover.Width, m_Cover.Height)
            If m_UnderCover IsNot Nothing Then
                cur_graph = Graphics.FromImage(cur_bitmap)
                cur_graph.DrawImage(m_UnderCover, 0, 0)
                Clipboard.SetDataObject(cur_bitmap, True)
                cur_graph.Dispose()
            Else
                If m_Cover.Image IsNot Nothing Then Clipboard.SetDataObject(m_Cover.Image, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same choice of picture as CopyToClipboard and writes it in the given format.
    ''' </summary>
    Public Sub Save(ByVal FileName As String, ByVal ImageFormat As ImageFormat)
        If Not (m_Cover Is Nothing) Then
            Dim cur_bitmap As Bitmap
            Dim cur_graph As Graphics
            cur_bitmap = New Bitmap(m_Cover.Width, m_Cover.Height)
            If m_UnderCover IsNot Nothing Then
                cur_graph = Graphics.FromImage(cur_bitmap)
                cur_graph.DrawImage(m_UnderCover, 0, 0)
                cur_bitmap.Save(FileName, ImageFormat)
                cur_graph.Dispose()
            Else
                If m_Cover.Image IsNot Nothing Then m_Cover.Image.Save(FileName, ImageFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a length from the primary unit to the secondary unit through MeasureConvert.
    ''' </summary>
    Public Function LConv(ByVal value As Double) As Double
        Return MeasureConvert.Obj.ConvL(value, m_PrimeLMeasure, m_SecondaryLMeasure)
    End Function


    ''' <summary>
    ''' A delta under 0.001 resets the size to the base of 10; otherwise the delta is added and
    ''' CurrentFontSize clamps the result to 1..72. Listeners receive the requested delta, not the
    ''' clamped change.
    ''' </summary>
    Public Sub SetFontSize(ByVal deltaSize As Single)
        If Abs(deltaSize) < 0.001 Then
            CurrentFontSize = m_BaseFontSize
        Else
            CurrentFontSize += deltaSize
        End If
        RaiseEvent FontSize(Me, deltaSize)

    End Sub

    ''' <summary>
    ''' Grey value as a weighted sum of red, green and blue, so pure green gives about 150; the
    ''' result is always opaque.
    ''' </summary>
    Public Function ConvertColor(ByVal CurrentColor As Color) As Color

        If m_ColorBlackWhite Then
            Dim Luminance As Integer
            Luminance = CInt(CurrentColor.R * (fColor(0)) + _
                         CurrentColor.G * (fColor(1)) + CurrentColor.B * (fColor(2)))
            Return Color.FromArgb(255, Luminance, Luminance, Luminance)
        Else
            Return CurrentColor
        End If
    End Function

    ''' <summary>
    ''' Selecting the box gives it focus, so the key handler receives keys. In zoom-window mode the
    ''' press starts the rectangle. Otherwise, when enabled, the first object hit gets the click:
    ''' hover state is dropped, a repaint is queued and the handle receives its ID.
    ''' </summary>
    Private Sub m_Cover_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_Cover.MouseDown

        m_MouseStart.X = e.X
        m_MouseStart.Y = e.Y

        m_Cover.Select()

        Select Case m_Status
            Case eStatus.ZoomWindow
                m_ZoomRectangle = True
            Case Else
                If _Enabled Then
                    For i As Int32 = 0 To _ClickObjectList.Count - 1
                        If _ClickObjectList.Item(i).CheckClick(e) Then
                            m_Cover.Cursor = Cursors.Default
                            _CurrentViewClickObject = Nothing
                            If _ViewClickHandle IsNot Nothing Then
                                m_Cover.Invalidate()
                                _ViewClickHandle.DoHandle(_ClickObjectList.Item(i).ID)
                            End If
                            Exit For
                        End If
                    Next
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Handles three cases: dragging a zoom rectangle, panning with the middle button, or tracking
    ''' hover over click objects.
    ''' </summary>
    Private Sub m_Cover_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_Cover.MouseMove

        Dim X As Int32
        Dim Y As Int32
        Dim Rect As Rectangle
        If m_ZoomRectangle Then
            X = Math.Min(m_MouseStart.X, e.X)
            Y = Math.Min(m_MouseStart.Y, e.Y)
            ' Repainting the stored image first erases the rectangle from the previous move; without
            ' a stored image nothing is repainted, as in m_Cover_Paint.
            Dim cur_graph As Graphics = m_Cover.CreateGraphics()
            Rect = New Rectangle(0, 0, m_Cover.Width, m_Cover.Height)
            If m_UnderCover IsNot Nothing Then cur_graph.DrawImage(m_UnderCover, 0, 0, Rect, GraphicsUnit.Pixel)
            cur_graph.Dispose()

            ' The rectangle is drawn straight onto the control. Using the smaller corner and
            ' absolute sizes makes any drag direction work.
            Dim cur_graph_2 As Graphics = m_Cover.CreateGraphics()
            Dim My_Pen As New Pen(Color.Black)
            cur_graph_2.DrawRectangle(My_Pen, X, Y, Abs(e.X - m_MouseStart.X), Abs(e.Y - m_MouseStart.Y))
            cur_graph_2.Dispose()
            My_Pen.Dispose()
        Else
            ' After each step the start point moves to the cursor, so Move receives only the last
            ' increment.
            If e.Button = MouseButtons.Middle Then
                Move(m_MouseStart.X - e.X, m_MouseStart.Y - e.Y)

                m_MouseStart.X = e.X
                m_MouseStart.Y = e.Y
            Else
                ' weitere
                If _Enabled Then
                    ' While the pointer stays on the same object nothing is redrawn; leaving it
                    ' queues a repaint that clears its highlight before the search below.
                    If Not (_CurrentViewClickObject Is Nothing) Then
                        If _CurrentViewClickObject.CheckClick(e) Then Exit Sub
                        m_Cover.Invalidate()
                    End If
                    For i As Int32 = 0 To _ClickObjectList.Count - 1
                        If _ClickObjectList.Item(i).CheckClick(e) Then
                            m_Cover.Cursor = Cursors.Hand
                            _CurrentViewClickObject = _ClickObjectList.Item(i)
                            Dim Graph As Graphics = m_Cover.CreateGraphics()
                            _CurrentViewClickObject.ShowMouseHover(Graph)
                            Graph.Dispose()
                            Exit Sub
                        End If
                    Next
                    ' With no object under the pointer, the cursor and hover state return to
                    ' default.
                    If Not (_CurrentViewClickObject Is Nothing) Then
                        m_Cover.Cursor = Cursors.Default
                        _CurrentViewClickObject = Nothing
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ends zoom-window mode first, which repaints the stored picture over the rubber band. It then
    ''' passes the corners with the larger Y as y1, as ZoomFenster expects.
    ''' </summary>
    Private Sub m_Cover_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_Cover.MouseUp

        If m_ZoomRectangle Then
            ZoomWindow = False
            ZoomFenster(Math.Min(m_MouseStart.X, e.X), Math.Max(m_MouseStart.Y, e.Y), Math.Max(m_MouseStart.X, e.X), Math.Min(m_MouseStart.Y, e.Y))
        End If

    End Sub

    Private Sub m_Cover_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles m_Cover.Paint
        Dim Rect As Rectangle
        Rect = New Rectangle(0, 0, m_Cover.Width, m_Cover.Height)
        ' Without a stored image the picture box shows its own image, as in CopyToClipboard.
        If m_UnderCover IsNot Nothing Then e.Graphics.DrawImage(m_UnderCover, 0, 0, Rect, GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' At zoom 1 the view is refitted to the new size from base 0 and Change is raised. Otherwise
    ''' zoom and base are recomputed from the viewport's own extents and margins, so that SetScale
    ''' on the new size keeps the previous scale and graphic centre for a view with those extents.
    ''' This branch neither rescales nor raises Change.
    ''' </summary>
    Private Sub m_Cover_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles m_Cover.Resize
        If Abs(m_ZoomValue - 1) < 0.0001 Then
            Size(0, 0, m_Cover.Width, m_Cover.Height, True)
        Else
            m_Width = m_Cover.Width
            m_Height = m_Cover.Height
            m_ZoomValue = Math.Max((m_GlobalScale * (m_Max.X - m_Min.X)) / (m_Width - (2 * m_Margin.X)), (m_GlobalScale * (m_Max.Y - m_Min.Y)) / (m_Height - (2 * m_Margin.Y)))
            m_Base.X = CSng(mM0_graf.X - (m_Width / 2 * m_ZoomValue))
            m_Base.Y = CSng(mM0_graf.Y - (m_Height / 2 * m_ZoomValue))
        End If
    End Sub

    ''' <summary>
    ''' A wheel delta of zero or more zooms in a quarter toward the cursor; a negative delta zooms
    ''' out.
    ''' </summary>
    Private Sub m_Cover_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_Cover.MouseWheel
        Dim Zoom As Integer = e.Delta
        If Zoom >= 0 Then ZoomCenter(0.25, e, 0, 0)
        If Zoom < 0 Then ZoomCenter(-0.25, e, 0, 0)
    End Sub

    ''' <summary>
    ''' KeyData includes modifier keys, so Shift+Escape, for example, matches no case. Add and
    ''' Subtract are the numeric keypad keys.
    ''' </summary>
    Private Sub m_Cover_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_Cover.KeyDown

        Select Case e.KeyData
            Case Keys.Escape
                Escape()
            Case Keys.F2
                ZoomAll()
            Case Keys.Add
                ZoomPlus()
            Case Keys.Subtract
                ZoomMinus()
        End Select
    End Sub


End Class
