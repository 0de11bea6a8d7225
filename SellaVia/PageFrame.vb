Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Convert
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class PageFrame
    ''' <summary>
    ''' Placeholder 1x1 logo so Draw has an image to scale before LogoBitmap is assigned; Draw turns
    ''' its pixel size into millimetres through its resolution.
    ''' </summary>
    Private _LogoBitmap As New Bitmap(1, 1)
    ''' <summary>
    ''' Offsets and the logo, BV, Pos, Date, header and footer sizes are millimetres, because Init
    ''' measures and Draw draws with GraphicsUnit.Millimeter. The offsets pad the client area inside
    ''' the margins on each side.
    ''' </summary>
    Private _Offset_LeftRight As Single = 10
    Private _Offset_TopBottom As Single = 3
    Private _Logo_Width As Single = 45
    ''' <summary>
    ''' _BV_Width and _Date_Width only start here; Draw recomputes both on every call, from the
    ''' margin width and from the measured footer texts.
    ''' </summary>
    Private _BV_Width As Single = 75
    Private _Pos_Width As Single = 60
    Private _Date_Width As Single = 25
    Private _Header_Height As Single = 20
    Private _Footer_Height As Single = 10
    ''' <summary>
    ''' Area for row output: margin bounds minus header, footer and both offsets, set by Init and
    ''' replaceable through ClientBound.
    ''' </summary>
    Private _ClientBounds As New RectangleF
    Private _Printer As Print_PHYSICAL
    ''' <summary>
    ''' Fallback heading texts, read only after a heading setter has cleared _useResources.
    ''' </summary>
    Private _Project_Heading As String = My.Resources.Development
    Private _ProNr_Heading As String = My.Resources.ProNr
    Private _Side_Heading As String = My.Resources.Side
    Private _Pos_Heading As String = My.Resources.Pos
    Private _Date_Heading As String = My.Resources.DateText
    Private _FileName As String = ""
    Private _addInfo As String = String.Empty
    Private _TextDALNONO_LANLADEX As String = String.Empty

    Public Property Copyright() As String = My.Resources.DALNONOCompany

    ''' <summary>
    ''' Source of the project lines, number and address that Draw prints; while Nothing those parts
    ''' stay blank, but headings, side, position and additional info still print.
    ''' </summary>
    Private _Project As IStructureProject
    Private _Visible As Boolean = True
    ''' <summary>
    ''' _Row counts rows over all pages, row 1 being the first row of page 1. _StartRow and _EndRow
    ''' are the absolute rows of the page being rendered, e.g. 53 to 104 for page 2 with 52 rows per
    ''' page. _HeightRow and _RowsPage come from Init.
    ''' </summary>
    Private _Page As Int32
    Private _MaxPage As Int32
    Private _HeightRow As Single
    Private _RowsPage As Integer
    Private _Row As Integer
    Private _StartRow As Integer
    Private _EndRow As Integer
    Private _Font As New Font("Arial", 10)
    Private _fString As New FString
    ''' <summary>
    ''' Cursor: output calls set X to the end of what they drew, the Current getter recomputes Y,
    ''' and NewPage resets Y.
    ''' </summary>
    Private _Current As New PointF
    ''' <summary>
    ''' Origin for the MeasureString overloads that take a point.
    ''' </summary>
    Private _ptf As New PointF(0, 0)
    ''' <summary>
    ''' One measuring format shared by every MeasureString call in the class.
    ''' </summary>
    Private _strfmt As StringFormat = StringFormat.GenericTypographic
    Private _ColorBlackWhite As Boolean = False
    ''' <summary>
    ''' Applied to the logo in Draw; the parameterless ColorMatrix is the identity and leaves
    ''' colours unchanged.
    ''' </summary>
    Private _ColorMatrix As New ColorMatrix
    ''' <summary>
    ''' Shared by all five heading properties. While True, each getter reads its resource at call
    ''' time. Setting any one heading clears it and switches all five to their stored fields, which
    ''' still hold the resource texts from construction unless they were set.
    ''' </summary>
    Private _useResources As Boolean = True
    ''' <summary>
    ''' A CultureInfo with an empty name is the invariant culture; it is used to parse tab
    ''' positions.
    ''' </summary>
    Private _neutralCultur As New Globalization.CultureInfo("")

    Public ReadOnly Property Printer() As Print_PHYSICAL
        Get
            Return _Printer
        End Get
    End Property
    ''' <summary>
    ''' The watermark size is the em size given to GraphicsPath.AddString, so it is in the units of
    ''' the Graphics it is drawn on (millimetres once Draw has run on it). The pen width works the
    ''' same way.
    ''' </summary>
    Public Property WaterMarkFontSize() As Single = 20
    Public Property WaterMarkVisible() As Boolean = False
    Public Property WaterMarkText() As String = String.Empty
    Public Property WaterMarkPenWidth() As Single = 0.25
    Public Property WaterMarkColor() As Color = Drawing.Color.Black
    ''' <summary>
    ''' When set, the watermark path is filled with this colour before its outline is drawn; Nothing
    ''' gives an outline only.
    ''' </summary>
    Public Property WaterMarkFillColor() As Color? = Nothing

    Public Sub New()
        ' Assigning FormatFlags replaces the format's existing flags rather than adding to them.
        ' With MeasureTrailingSpaces, trailing blanks count in measured widths, so the cursor X
        ' lands after text that ends in spaces.
        _strfmt.FormatFlags = StringFormatFlags.MeasureTrailingSpaces
        ' Mono gives a new bitmap 0 dpi, which Draw divides by; .NET gives the screen's 96.
        _LogoBitmap.SetResolution(96, 96)
        ' The footer date defaults to the day of construction; set Date to print another one.
        [Date] = Date.Today
    End Sub

#Region "  P U B L I C   P R O P E R T Y  ( G E T / S E T )  "
    Public Property Data_Project() As IStructureProject
        Get
            Return _Project
        End Get
        Set(ByVal value As IStructureProject)
            _Project = value
        End Set
    End Property


    Public Property ColorBlackWhite() As Boolean
        Get
            Return _ColorBlackWhite
        End Get
        Set(ByVal value As Boolean)
            ' The matrix is rebuilt only when the value actually changes.
            If _ColorBlackWhite <> value Then
                _ColorBlackWhite = value
                If value Then
                    ' Luminance weights: each output R, G and B becomes 0.3 R + 0.59 G + 0.11 B,
                    ' so the logo prints in grey while alpha passes through.
                    _ColorMatrix = New ColorMatrix(New Single()() { _
                                        New Single() {0.3F, 0.3F, 0.3F, 0, 0}, _
                                        New Single() {0.59F, 0.59F, 0.59F, 0, 0}, _
                                        New Single() {0.11F, 0.11F, 0.11F, 0, 0}, _
                                        New Single() {0, 0, 0, 1, 0}, _
                                        New Single() {0, 0, 0, 0, 1}})
                Else
                    _ColorMatrix = New ColorMatrix()
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Setting this after Init moves where rows are drawn, but the row height and rows-per-page
    ''' from Init stay as they were.
    ''' </summary>
    Public Property ClientBound() As RectangleF
        Get
            Return _ClientBounds
        End Get
        Set(ByVal value As RectangleF)
            _ClientBounds = value
        End Set
    End Property


    ''' <summary>
    ''' Header and footer heights and the offsets reach the client area only at the next Init, while
    ''' Draw reads them directly.
    ''' </summary>
    Public Property Header_Height() As Single
        Get
            Return _Header_Height
        End Get
        Set(ByVal value As Single)
            _Header_Height = value
        End Set
    End Property

    Public Property Footer_Height() As Single
        Get
            Return _Footer_Height
        End Get
        Set(ByVal Value As Single)
            _Footer_Height = Value
        End Set
    End Property

    Public Property Offset_LeftRight() As Single
        Get
            Return _Offset_LeftRight
        End Get
        Set(ByVal value As Single)
            _Offset_LeftRight = value
        End Set
    End Property

    Public Property Offset_TopBottom() As Single
        Get
            Return _Offset_TopBottom
        End Get
        Set(ByVal value As Single)
            _Offset_TopBottom = value
        End Set
    End Property

    Public Property LogoBitmap() As Bitmap
        Get
            Return _LogoBitmap
        End Get
        Set(ByVal value As Bitmap)
            _LogoBitmap = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the page being rendered and rewinds _Row to 1. It needs _RowsPage from Init: with 52
    ''' rows, page 2 gives _StartRow 53 and _EndRow 104. Before Init, _RowsPage is 0, so StartRow is
    ''' 1, EndRow is 0 and nothing is drawn.
    ''' </summary>
    Public Property Page() As Int32
        Get
            Return _Page
        End Get
        Set(ByVal value As Int32)
            _Page = value
            _StartRow = (_Page - 1) * _RowsPage + 1
            _EndRow = _Page * _RowsPage
            _Row = 1
        End Set
    End Property

    ''' <summary>
    ''' Default property giving the page that holds an absolute row, by ceiling division. With 52
    ''' rows per page, row 52 gives 1, row 53 gives 2 and row 0 gives 0. Before Init, the integer
    ''' division by a zero _RowsPage throws DivideByZeroException.
    ''' </summary>
    Default Public ReadOnly Property PageOfRow(ByVal Row As Int32) As Int32
        Get
            Dim n As Int32 = Row \ _RowsPage
            ' A nonzero fraction means the row lies past n full pages.
            If (Row / _RowsPage - n) > 0 Then
                n += 1
            End If
            Return n
        End Get
    End Property

    ''' <summary>
    ''' Position of _Row within its own page, from 1 to _RowsPage: with 52 rows, row 53 gives 1 and
    ''' row 52 gives 52.
    ''' </summary>
    Public ReadOnly Property RowOfPage() As Int32
        Get
            Return _Row - ((_Row - 1) \ _RowsPage) * _RowsPage
        End Get
    End Property

    Public Property AddInfo() As String
        Get
            Return _addInfo
        End Get
        Set(ByVal Value As String)
            _addInfo = Value
        End Set
    End Property

    ' =======================================================================
    '    Object Name: Row
    '   Description: Property to get and set the actual row on a page
    ' =======================================================================
    Public Property Row() As Int32
        Get
            Return _Row
        End Get
        Set(ByVal value As Int32)
            _Row = value
        End Set
    End Property

    ''' <summary>
    ''' Row pitch measured by Init from the main font; it is 0 until Init runs.
    ''' </summary>
    Public ReadOnly Property HeightRow() As Single
        Get
            Return (_HeightRow)
        End Get
    End Property

    Public Property Font() As Font
        Get
            Return _Font
        End Get
        Set(ByVal value As Font)
            _Font = value
        End Set
    End Property

    ''' <summary>
    ''' Y is Top plus the in-page position times the row height, which is the lower edge of the
    ''' current row: in-page row 3 with 4.6 mm rows gives Top + 13.8. X is whatever the last output
    ''' call left. PointF is a structure, so callers get a copy.
    ''' </summary>
    Public ReadOnly Property Current() As PointF
        Get
            _Current.Y = _ClientBounds.Top + (_Row - ((_Row - 1) \ _RowsPage) * _RowsPage) * _HeightRow
            Return _Current
        End Get
    End Property

    Public Property TextDALNONO_LANLADEX() As String
        Get
            Return _TextDALNONO_LANLADEX
        End Get
        Set(ByVal value As String)
            _TextDALNONO_LANLADEX = value
        End Set
    End Property

    ''' <summary>
    ''' While _useResources is set, the getter returns the live resource, so a culture change shows
    ''' up; after any heading setter has run, it returns the stored field.
    ''' </summary>
    Public Property Project_Heading() As String
        Get
            If _useResources Then
                Return My.Resources.Development
            End If
            Return _Project_Heading
        End Get
        Set(ByVal value As String)
            _Project_Heading = value
            _useResources = False
        End Set
    End Property

    Public Property ProNr_Heading() As String
        Get
            If _useResources Then
                Return My.Resources.ProNr
            End If
            Return _ProNr_Heading
        End Get
        Set(ByVal value As String)
            _ProNr_Heading = value
            _useResources = False
        End Set
    End Property

    Public Property Side_Heading() As String
        Get
            If _useResources Then
                Return My.Resources.Side
            End If
            Return _Side_Heading
        End Get
        Set(ByVal value As String)
            _Side_Heading = value
            _useResources = False
        End Set
    End Property

    Public Property Pos_Heading() As String
        Get
            If _useResources Then
                Return My.Resources.Pos
            End If
            Return _Pos_Heading
        End Get
        Set(ByVal value As String)
            _Pos_Heading = value
            _useResources = False
        End Set
    End Property


    Public Property Date_Heading() As String
        Get
            If _useResources Then
                Return My.Resources.DateText
            End If
            Return _Date_Heading
        End Get
        Set(ByVal value As String)
            _Date_Heading = value
            _useResources = False
        End Set
    End Property

    ''' <summary>
    ''' Printed in the footer date field in short date form.
    ''' </summary>
    Public Property [Date]() As DateTime

#End Region

    ' =======================================================================
    '    Object Name: Init
    '   Description: Initializes the printer object.  In the initialization
    '    routine will be calculated the real Clientsize of the printer Doccument
    '    and the heigth of a row with the current Font 
    ' =======================================================================
    Public Sub Init(ByVal MainFont As Font)
        ' Reuses the printer from an earlier Init. On a fresh instance _Printer is Nothing, and
        ' Init(Printer) then fails on MarginBounds.
        _Font = MainFont
        Init(_Printer)
    End Sub

    Public Sub Init(ByVal Printer As Print_PHYSICAL, ByVal MainFont As Font)
        _Font = MainFont
        Init(Printer)
    End Sub

    Public Sub Init(ByVal Printer As Print_PHYSICAL)
        Dim g As Graphics
        Dim rcm As Rectangle

        _Printer = Printer

        ' Client Area without Logo, Footer,ProjectData ..
        rcm = _Printer.MarginBounds

        ' Example: a 190 x 277 margin area with the defaults gives X = Left + 10, Y = Top + 23,
        ' width 170 and height 277 - 20 - 10 - 6 = 241.
        _ClientBounds.X = rcm.Left + _Offset_LeftRight
        _ClientBounds.Y = rcm.Top + _Header_Height + _Offset_TopBottom
        _ClientBounds.Width = rcm.Width - 2 * _Offset_LeftRight
        _ClientBounds.Height = rcm.Height - _Header_Height - _Footer_Height - 2 * _Offset_TopBottom

        ' Measured on the printer's own graphics in millimetres, so the row height matches
        ' ClientBounds.
        ' Without a printer (or on Mono, which lacks it) a bitmap measures the same in millimetres.
        Try
            g = _Printer.PrintDocument.PrinterSettings.CreateMeasurementGraphics()
        Catch ex As Exception
            g = Graphics.FromImage(New Bitmap(1, 1))
        End Try
        ' PageScale 1 with millimetres makes the measured height come out in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter
        g.PageScale = 1
        ' The row pitch is the measured height of sample capitals in the main font.
        _HeightRow = PageGraphics.MeasureString(g, "ABC", _Font).Height
        ' Int truncates: 241 mm at 4.6 mm per row gives 52 rows and leaves 1.8 mm unused. Every
        ' row method divides by this value.
        _RowsPage = Int(_ClientBounds.Height / _HeightRow)
    End Sub

    ''' <summary>
    ''' True when _Row falls in the window set by Page. Output methods draw only then, but they
    ''' advance _Row either way.
    ''' </summary>
    Private Function IsPage() As Boolean
        Return _Row >= _StartRow And _Row <= _EndRow
    End Function

    ' =======================================================================
    '    Object Name: RowDistanceToPageEnd
    '   Description: Function that returns the distance in rows to the end of the current page.
    ' =======================================================================
    Public Function RowDistanceToPageEnd() As Integer
        ' The ceiling of _Row / _RowsPage gives the page of _Row, and the result is the number of
        ' rows left after _Row on it. With 52 rows, row 60 gives 104 - 60 = 44, and the last row
        ' of a page gives 0.
        Dim nPage As Integer = Int(_Row / _RowsPage)

        If (_Row / _RowsPage - nPage) > 0 Then
            nPage += 1
        End If

        Return (nPage * _RowsPage - _Row)
    End Function


    ' =======================================================================
    '    Object Name: OutTextRow
    '   Description: Procedure that display a text in the row actual and increments the row number.
    ' =======================================================================
    Public Sub OutTextRow()
        ' Draws nothing and only advances _Row, and only when _Row is not the first row of its
        ' page, so a blank line never opens a page. With 52 rows, row 53 stays 53 and row 54
        ' becomes 55.
        Dim nPage As Integer = Int(_Row / _RowsPage)
        If (_Row / _RowsPage - nPage) > 0 Then
            nPage += 1
        End If
        ' _Row minus the rows of all earlier pages is its position within the page.
        If (_Row - (_RowsPage * (nPage - 1))) > 1 Then
            _Row += 1
        End If
    End Sub

    ''' <summary>
    ''' Repeated blank lines stop at a page start: once _Row reaches the first row of a page,
    ''' further calls leave it there.
    ''' </summary>
    Public Sub OutTextRow(ByVal nLF As Int32)
        Dim nCount As Integer

        For nCount = 1 To nLF
            OutTextRow()
        Next
    End Sub

    ''' <summary>
    ''' Draws at the left edge of the client area, with row _StartRow at Top, and sets _Current.X to
    ''' the absolute end of the text. _Row advances even off-page, which keeps rows counted on pages
    ''' that are not being rendered.
    ''' </summary>
    Public Sub OutTextRow(ByVal g As Graphics, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            PageGraphics.DrawString(g, Text, _Font, Brushes.Black, _
                                 _ClientBounds.Left, _
                                 _ClientBounds.Top + (_Row - _StartRow) * _HeightRow)
            _Current.X = _ClientBounds.Left + PageGraphics.MeasureString(g, Text, _Font, _ptf, _strfmt).Width
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub

    Public Sub OutTextRow(ByVal g As Graphics, ByVal Text As String)
        OutTextRow(g, Text, True)
    End Sub

    Public Sub OutTextRow(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String)
        OutTextRow(g, x, Row, Text, True)
    End Sub

    ''' <summary>
    ''' The Row argument shadows the Row property. The page test uses _Row, while y uses the given
    ''' absolute row against _StartRow: on page 2 with _StartRow 53, Row 55 lands two row heights
    ''' below Top. Only _Row advances, not the argument.
    ''' </summary>
    Public Sub OutTextRow(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            PageGraphics.DrawString(g, Text, _Font, Brushes.Black, _
                                x, _
                                _ClientBounds.Top + (Row - _StartRow) * _HeightRow)
            _Current.X = x + PageGraphics.MeasureString(g, Text, _Font, _ptf, _strfmt).Width
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub


    ' =======================================================================
    '    Object Name: OutLineRow
    '   Description: Procedure that draw a line in the row actual and increments the row number.
    ' =======================================================================
    Public Sub LineRow(ByVal g As Graphics)
        ' Draws the line across the full client width, then advances.
        LineRow(g, 0, _ClientBounds.Width, True)
    End Sub

    Public Sub LineRow(ByVal g As Graphics, ByVal CrLf As Boolean)
        LineRow(g, 0, _ClientBounds.Width, CrLf)
    End Sub

    ''' <summary>
    ''' The line runs through the vertical middle of the current row, with x and length measured
    ''' from the client area's left edge. _Current.X becomes x + length, relative to that edge,
    ''' whereas the text methods store an absolute X.
    ''' </summary>
    Public Sub LineRow(ByVal g As Graphics, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        Dim y As Single
        If IsPage() Then
            y = _ClientBounds.Top + (Row - _StartRow) * _HeightRow + _HeightRow / 2
            g.DrawLine(New Pen(Color.Black, 0.25F), _
                       _ClientBounds.Left + x, y, _
                       _ClientBounds.Left + x + length, y)
            _Current.X = x + length
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub


    ' =======================================================================
    '    Object Name: OutLineRow
    '   Description: Procedure that display a dashed line in the row actual and increments the row number.
    ' =======================================================================
    Public Sub LineRow(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As Drawing2D.DashStyle, ByVal penColor As Color)
        LineRow(g, penWidth, penDashStyle, penColor, 0, _ClientBounds.Width, True)
    End Sub


    ' =======================================================================
    '    Object Name: OutLineRow
    '   Description: Procedure that display a dashed line in the row actual and increments the row number.
    ' =======================================================================
    Public Sub LineRow(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As Drawing2D.DashStyle, ByVal penColor As Color, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        Dim y As Single
        If IsPage() Then
            y = _ClientBounds.Top + (Row - _StartRow) * _HeightRow + _HeightRow / 2
            ' Using disposes the caller-styled pen after its single line.
            Using myPen As New Pen(penColor, penWidth)
                myPen.DashStyle = penDashStyle
                g.DrawLine(myPen, _
                           _ClientBounds.Left + x, y, _
                           _ClientBounds.Left + x + length, y)
            End Using
            _Current.X = x + length
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub


    ' =======================================================================
    '    Object Name: OutLineRowPage
    '   Description: Procedure that draw a line in the row actual and increments the row number.
    ' =======================================================================
    Public Sub LineRowPage(ByVal g As Graphics)
        ' Uses the width of the whole margin area rather than the client area.
        LineRowPage(g, 0, _Printer.MarginBounds.Width, True)
    End Sub

    Public Sub LineRowPage(ByVal g As Graphics, ByVal CrLf As Boolean)
        LineRowPage(g, 0, _Printer.MarginBounds.Width, CrLf)
    End Sub

    ''' <summary>
    ''' The line over the complete page where clip is disabled or removed.
    ''' </summary>
    ''' <param name="g">drawing object</param>
    ''' <param name="x">x coordinate on printer drawingboard </param>
    ''' <param name="length">length of the line</param>
    ''' <param name="CrLf">increment row position</param>
    ''' <remarks></remarks>
    Public Sub LineRowPage(ByVal g As Graphics, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        Dim y As Single
        If IsPage() Then
            ' Save comes before SetClip so that Restore removes the margin clip and brings back
            ' the caller's clip. SetClip replaces the current clip, so the line can reach past the
            ' client area into the side offsets but not beyond the margins.
            Dim oldState As GraphicsState = g.Save
            g.SetClip(_Printer.MarginBounds)
            y = _ClientBounds.Top + (Row - _StartRow) * _HeightRow + _HeightRow / 2
            ' x is measured from Printer.Margins.Left, not from the client left as in LineRow.
            g.DrawLine(New Pen(Color.Black, 0.25F), _
                       _Printer.Margins.Left + x, y, _
                       _Printer.Margins.Left + x + length, y)
            _Current.X = x + length
            g.Restore(oldState)
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub


    ' =======================================================================
    '    Object Name: OutLineRow
    '   Description: Procedure that display a dashed line in the row actual and increments the row number.
    ' =======================================================================
    Public Sub LineRowPage(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As Drawing2D.DashStyle, ByVal penColor As Color)
        LineRowPage(g, penWidth, penDashStyle, penColor, 0, _Printer.MarginBounds.Width, True)
    End Sub


    ''' <summary>
    ''' The line over the complete page where clip is disabled or removed.
    ''' </summary>
    ''' <param name="g">drawing object</param>
    ''' <param name="x">x coordinate on printer drawingboard </param>
    ''' <param name="length">length of the line</param>
    ''' <param name="CrLf">increment row position</param>
    ''' <remarks></remarks>
    Public Sub LineRowPage(ByVal g As Graphics, ByVal penWidth As Single, ByVal penDashStyle As Drawing2D.DashStyle, ByVal penColor As Color, ByVal x As Single, ByVal length As Single, ByVal CrLf As Boolean)
        Dim y As Single
        If IsPage() Then
            Dim oldState As GraphicsState = g.Save
            g.SetClip(_Printer.MarginBounds)
            y = _ClientBounds.Top + (Row - _StartRow) * _HeightRow + _HeightRow / 2
            Using myPen As New Pen(penColor, penWidth)
                myPen.DashStyle = penDashStyle
                g.DrawLine(myPen, _
                           _Printer.Margins.Left + x, y, _
                           _Printer.Margins.Left + x + length, y)
            End Using
            _Current.X = x + length
            g.Restore(oldState)
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            ' Same row logic as OutTextRow, except that the text goes through _fString and the
            ' cursor X is taken from _fString.TextWidth, read right after its Draw call.
            _fString.Draw(Text, g, _Font, Brushes.Black, _
                                 _ClientBounds.Left, _
                                 _ClientBounds.Top + (_Row - _StartRow) * _HeightRow)
            _Current.X = _ClientBounds.Left + _fString.TextWidth
        End If
        If CrLf Then
            _Row += 1
        End If

    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String)
        OutTextRowf(g, Text, True)
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String, ByVal FontColor As Color)
        OutTextRowf(g, Text, True, FontColor)
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal Text As String, ByVal CrLf As Boolean, ByVal FontColor As Color)
        If IsPage() Then
            ' FontColor gives a new solid brush on each call in place of black.
            _fString.Draw(Text, g, _Font, New SolidBrush(FontColor), _
                                 _ClientBounds.Left, _
                                 _ClientBounds.Top + (_Row - _StartRow) * _HeightRow)
            _Current.X = _ClientBounds.Left + _fString.TextWidth
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String)
        OutTextRowf(g, x, Row, Text, True)
    End Sub

    ''' <summary>
    ''' As in the plain positioned overload, visibility comes from _Row and y from the Row argument.
    ''' </summary>
    Public Sub OutTextRowf(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String, ByVal CrLf As Boolean)
        If IsPage() Then
            _fString.Draw(Text, g, _Font, Brushes.Black, _
                                x, _
                                _ClientBounds.Top + (Row - _StartRow) * _HeightRow)
            _Current.X = x + _fString.TextWidth
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub

    Public Sub OutTextRowf(ByVal g As Graphics, ByVal x As Single, ByVal Row As Integer, ByVal Text As String, ByVal CrLf As Boolean, ByVal FontColor As Color)
        If IsPage() Then
            _fString.Draw(Text, g, _Font, New SolidBrush(FontColor), _
                                x, _
                                _ClientBounds.Top + (Row - _StartRow) * _HeightRow)
            _Current.X = x + _fString.TextWidth
        End If
        If CrLf Then
            _Row += 1
        End If
    End Sub

    ''' <summary>
    ''' Print Text beginning at current position with follow on lines.
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="text"></param>
    ''' <remarks></remarks>
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal text As String)
        OutTextMultiRowf(g, text, "{0}")
    End Sub

    ''' <summary>
    ''' Print Text in the format with beginning at current position with follow on lines. Format must contain {0}
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="text"></param>
    ''' <param name="format"></param>
    ''' <remarks></remarks>
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal text As String, ByVal format As String)
        OutTextMultiRowf(g, text, format, True)
    End Sub

    ''' <summary>
    ''' Print Text in the format with beginning at current position with follow on lines. Format must contain {0}
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="text"></param>
    ''' <param name="format"></param>
    ''' <param name="CrLf"></param>
    ''' <remarks></remarks>
    Public Sub OutTextMultiRowf(ByVal g As Graphics, ByVal text As String, ByVal format As String, ByVal CrLf As Boolean)

        ' Empty or Nothing text counts as one blank line through OutTextRow(), which ignores CrLf
        ' and does not advance at the top of a page.
        If text Is Nothing OrElse text.Length = 0 Then
            OutTextRow()
        Else
            ' maxLenght estimates how many characters fit on one client-width line. With a 170 mm
            ' client width and "abcdefghij" 20 mm wide, it is 170 / 20 * 10 = 85. A tag-free text
            ' longer than 10 characters uses its own average instead: 200 characters measuring 400
            ' mm also give 85.
            Dim maxLenght As Integer
            ' A format containing BOLD is measured with a bold copy of the font, and four
            ' characters are taken off as a margin.
            If format.Contains("BOLD") Then
                Using FontBOLD As New Font(Font, FontStyle.Bold)
                    maxLenght = CInt(Fix((Me.ClientBound.Width / (PageGraphics.MeasureString(g, "abcdefghij", FontBOLD).Width)) * 10))
                    Dim s As String = GetPurText(text)
                    If s.Length > 10 Then maxLenght = CInt(Fix((Me.ClientBound.Width / (PageGraphics.MeasureString(g, s, FontBOLD).Width)) * s.Length))

                    maxLenght = maxLenght - 4
                End Using
            Else
                maxLenght = CInt(Fix((Me.ClientBound.Width / (PageGraphics.MeasureString(g, "abcdefghij", Me.Font).Width)) * 10))
                Dim s As String = GetPurText(text)
                If s.Length > 10 Then maxLenght = CInt(Fix((Me.ClientBound.Width / (PageGraphics.MeasureString(g, s, Me.Font).Width)) * s.Length))
            End If

            ' Each carriage return starts a new paragraph. Line feeds are dropped, so CRLF and CR
            ' behave alike, while a lone LF does not break the line.
            Dim textArr() As String = text.Split(vbCr)
            For Each line As String In textArr
                line = line.Replace(vbLf, "") ' ignore all lf
                Dim words() As String
                ' Under zh-CN each character counts as a word and words are joined without spaces;
                ' in other cultures words split on single spaces.
                If Thread.CurrentThread.CurrentCulture.Name <> "zh-CN" Then
                    words = line.Split(" ")
                Else
                    words = (From ch As Char In line Select str = ch.ToString).ToArray
                End If
                ' Greedy fill: s grows word by word while its tag-free length, taken without the
                ' joining space, stays under maxLenght. When a word would overflow, s is printed
                ' and j steps back so the same word starts the next line; a word too long on its
                ' own becomes a line by itself. With limit 12, "alpha beta gamma" prints "alpha
                ' beta", then "gamma" as the last piece.
                Dim s = words(0)
                For j As Integer = 1 To words.Length - 1
                    Dim ss = GetPurText(s + words(j))
                    If ss.Length < maxLenght Then
                        If s <> String.Empty AndAlso Thread.CurrentThread.CurrentCulture.Name <> "zh-CN" Then s &= " "
                        s &= words(j)
                    Else
                        If s = String.Empty Then
                            s = words(j)
                        Else
                            ' Intermediate lines always advance the row; only the last piece of
                            ' each paragraph follows CrLf.
                            OutTextRowf(g, String.Format(format, s))
                            s = String.Empty
                            j = j - 1
                        End If
                    End If
                Next
                ' An empty paragraph, such as between two CRs, still prints the format applied to
                ' an empty string.
                OutTextRowf(g, String.Format(format, s), CrLf)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the auto-property backing fields, and draws only when the watermark is visible and has
    ''' text.
    ''' </summary>
    Public Sub OutTextWatermark(ByVal g As Graphics)
        If _WaterMarkVisible AndAlso _WaterMarkText.Length > 0 Then
            OutTextWatermark(g, Me.WaterMarkText)
        End If
    End Sub

    ''' <summary>
    ''' Draws the text as an outlined path, centred in the client area and turned to follow the
    ''' diagonal from lower left to upper right of the client area plus offsets.
    ''' </summary>
    Public Sub OutTextWatermark(ByVal g As Graphics, ByVal text As String)

        Dim oldState As GraphicsState = g.Save

        ' Create a path that contains the outline of the text.
        Dim gP As New GraphicsPath()
        Dim fontsize As Single = _WaterMarkFontSize
        Dim Arial = New Font("Arial", fontsize)
        ' The path takes only the Arial family and style from this font; the em size is in world
        ' units of g, not in points.
        gP.AddString(text, _
                     Arial.FontFamily, _
                     CType(Arial.Style, Integer), _
                     fontsize, _
                     New PointF(0, 0), _
                     New StringFormat)

        ' Now transform the path to draw it on a rotated state.
        ' First get the bounds of the path to know the exact
        ' size of the text to draw.
        Dim rect As RectangleF = gP.GetBounds()

        ' Position that centers the text in the client area.
        Dim posX As Integer = CInt(ClientBound.Left + (ClientBound.Width - rect.Width) / 2 - rect.Left)
        ' Subtracting rect.Left and rect.Top removes the path's own offset from its origin, so the
        ' visible glyphs are centred rather than the layout box; CInt rounds to whole units.
        Dim posY As Integer = CInt(ClientBound.Top + (ClientBound.Height - rect.Height) / 2 - rect.Top)

        ' First, translate to the target position.
        Dim TranslateMx As New Matrix()
        TranslateMx.Translate(posX, posY)

        ' Then translate to the path's center.
        Dim translateCntrMx As New Matrix()
        translateCntrMx.Translate(0.5 * rect.Width, 0.5 * rect.Height)

        ' Then do the rotation.
        Dim rotateMx As New Matrix()
        ' Angle of the diagonal: a 170 x 241 client area with offsets 10 and 3 gives atan(247 /
        ' 190), about 52.4 degrees. On a y-down page positive angles turn clockwise, so the
        ' negative angle makes the text rise to the right.
        rotateMx.Rotate(-Atan((ClientBound.Height + 2 * _Offset_TopBottom) / (ClientBound.Width + 2 * _Offset_LeftRight)) * 180 / Math.PI)

        ' Then translate back from the path's center.
        Dim translateBackMx As New Matrix()
        translateBackMx.Translate(-0.5 * rect.Width, -0.5 * rect.Height)

        ' Multiply each successive transform matrix.
        TranslateMx.Multiply(translateCntrMx)
        ' Multiply prepends by default, so points pass through the matrices in reverse order of
        ' these calls: shift by minus half the size, rotate, shift back, then move to posX, posY.
        ' The text therefore turns about the point half the bounds' width and height from the path
        ' origin.
        TranslateMx.Multiply(rotateMx)
        TranslateMx.Multiply(translateBackMx)

        Dim waterMarkPen As New Pen(_WaterMarkColor, _WaterMarkPenWidth)

        ' Draw the rotated text path.
        g.Transform = TranslateMx

        ' Assigning Transform replaced the whole world transform of g. The fill goes first so the
        ' outline lies on top of it, and Restore brings back the saved transform.
        If Me.WaterMarkFillColor.HasValue Then g.FillPath(New SolidBrush(Me.WaterMarkFillColor.Value), gP)

        g.DrawPath(waterMarkPen, gP)
        g.Restore(oldState)

    End Sub


    ' =======================================================================
    '    Object Name: NewPage
    '   Description: Procedure that set the row number to the beginning of next page
    ' =======================================================================
    Public Sub NewPage()
        ' Moves _Row to the first row of the next page by ceiling division: with 52 rows, row 60
        ' becomes 105 and row 52 becomes 53. A row already at the top of a page, such as 53, still
        ' moves on, to 105; row 0 gives 1.
        Dim nPage As Integer = Int(_Row / _RowsPage)
        If (_Row / _RowsPage - nPage) > 0 Then nPage += 1
        _Row = nPage * _RowsPage + 1
        ' Only the cursor Y is reset; X keeps the last output position.
        _Current.Y = _ClientBounds.Top
    End Sub


    ' =======================================================================
    '    Object Name: Draw
    '   Description: Procedure that draws heading and footer information
    ' =======================================================================
    Public Sub Draw(ByVal g As Graphics)
        Draw(g, "", "")
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal side As String)
        Draw(g, side, "")
    End Sub


    ' =======================================================================
    '    Object Name: Draw
    '   Description: Procedure that draws heading and footer information
    '         Input: g Graphics object
    '                 Side , Position Currently Page Side , Position 
    '                 PrintDate The Date
    ' =======================================================================
    Public Sub Draw(ByVal g As Graphics, ByVal Side As String, ByVal Position As String)
        If Not _Visible Then Return
        Dim pen As New Pen(Color.Black, 0.2F)
        Dim textFont As New Font("Arial", 8)
        Dim x As Single
        Dim y As Single
        Dim field As RectangleF
        ' PageUnit and PageScale are set before Save, so g stays in millimetres after Draw
        ' returns. Everything below, the margin rectangle included, is drawn in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter
        g.PageScale = 1
        Dim oldState As GraphicsState = g.Save

        If _Printer.PrintDocument.DefaultPageSettings.Landscape Then
        End If

        Dim rcm As Rectangle = _Printer.MarginBounds

        ' Logo size to Millimeter
        Dim w As Single
        Dim h As Single
        ' Pixels divided by dots per inch, times 25.4, give millimetres: a 300 x 100 logo at 96
        ' dpi is 79.4 x 26.5 mm.
        w = _LogoBitmap.Width / _LogoBitmap.HorizontalResolution * 25.4!
        h = _LogoBitmap.Height / _LogoBitmap.VerticalResolution * 25.4!

        ' scale to fit
        Dim nScale As Single
        ' Fits the logo into its cell less 1 mm, keeping the aspect ratio and scaling up or down.
        ' For that logo the scale is min(44 / 79.4, 19 / 26.5) = 0.554, giving 44 x 14.7 mm, which
        ' is then centred in the 45 x 20 cell.
        nScale = Min((_Logo_Width - 1) / w, (_Header_Height - 1) / h)
        w *= nScale
        h *= nScale

        Dim rcDest As New Rectangle(CInt(rcm.Left + (_Logo_Width - w) / 2), _
                                    CInt(rcm.Top + (_Header_Height - h) / 2), _
                                    CInt(w), _
                                    CInt(h))
        ' The colour matrix from ColorBlackWhite either greys the logo or leaves it unchanged.
        Dim imageAttributes As New ImageAttributes
        imageAttributes.SetColorMatrix(_ColorMatrix)
        PageGraphics.DrawImage(g, _LogoBitmap, rcDest, _
                    0, 0, _
                    _LogoBitmap.Width, _LogoBitmap.Height, _
                    GraphicsUnit.Pixel, imageAttributes)

        g.DrawRectangle(pen, _Printer.MarginBounds)
        ' The file name goes just below the bottom margin edge, outside the frame.
        PageGraphics.DrawString(g, _FileName, textFont, Brushes.Black, rcm.Left, rcm.Top + rcm.Height)

        ' The header splits into logo, BV and Pos columns; with a 190 mm margin width, BV is 190 -
        ' 45 - 60 = 85.
        _BV_Width = rcm.Width - _Logo_Width - _Pos_Width
        ' Draw fields
        Dim pt1 As New PointF(rcm.Left, rcm.Top + _Header_Height)
        Dim pt2 As New PointF(pt1.X + rcm.Width, pt1.Y)

        ' Upper line
        g.DrawLine(pen, pt1, pt2)

        pt1.X = pt1.X + _Logo_Width
        pt1.Y = rcm.Top
        pt2.X = pt1.X
        g.DrawLine(pen, pt1, pt2) ' vertical logo to BV

        pt1.X = pt1.X + _BV_Width
        pt2.X = pt1.X
        g.DrawLine(pen, pt1, pt2) ' vertical BV to Pos.

        ' The Pos column is halved horizontally. The next vertical line runs only from the top to
        ' this middle line, splitting the upper half into number and side fields.
        pt1.Y = pt1.Y + _Header_Height / 2
        pt2.X = pt2.X + _Pos_Width
        pt2.Y = pt1.Y
        g.DrawLine(pen, pt1, pt2) ' Horizonal Pos.

        pt1.X = pt1.X + _Pos_Width / 2
        pt1.Y = rcm.Top
        pt2.X = pt1.X
        g.DrawLine(pen, pt1, pt2) ' vertical Pos.

        ' Lower line 
        pt1.X = rcm.Left
        pt1.Y = rcm.Top + rcm.Height - _Footer_Height
        pt2.X = pt1.X + rcm.Width
        pt2.Y = pt1.Y
        g.DrawLine(pen, pt1, pt2)
        Dim Text As String = ProgramTitle()
        Dim sDate As String = String.Format("{0}", [Date].ToShortDateString)
        ' The date column is at least 25 mm wide, and otherwise 2 mm wider than the wider of
        ' program title and date, after rounding; a 31.6 mm title gives 34.
        _Date_Width = Max(25, 2 + Round(Max(PageGraphics.MeasureString(g, Text, textFont).Width, PageGraphics.MeasureString(g, sDate, textFont).Width), 0))
        pt1.X = pt1.X + (rcm.Width - _Date_Width)
        pt2.X = pt1.X

        ' vertical from Line to bottom
        pt2.Y = pt1.Y + _Footer_Height
        g.DrawLine(pen, pt1, pt2)


        ' Line pitch for the 8 pt header and footer texts.
        Dim lineSize As SizeF = PageGraphics.MeasureString(g, "ABC", textFont)

        ' " Project", start with "BV"
        field.X = rcm.Left + _Logo_Width + 1
        field.Y = rcm.Top + 1
        field.Width = _BV_Width - 2
        field.Height = _Header_Height - 2

        g.SetClip(field)
        PageGraphics.DrawString(g, Project_Heading, textFont, Brushes.Black, field.X, field.Y)
        ' The default indexer of _Project supplies the three project lines. Additional info goes
        ' on the fifth line and prints even without a project.
        If Not _Project Is Nothing Then
            PageGraphics.DrawString(g, _Project(0), textFont, Brushes.Black, field.X, field.Y + lineSize.Height)
            PageGraphics.DrawString(g, _Project(1), textFont, Brushes.Black, field.X, field.Y + 2 * lineSize.Height)
            PageGraphics.DrawString(g, _Project(2), textFont, Brushes.Black, field.X, field.Y + 3 * lineSize.Height)
        End If

        PageGraphics.DrawString(g, _addInfo, textFont, Brushes.Black, field.X, field.Y + 4 * lineSize.Height)

        ' " ProNr", start with "POS"
        field.X = field.X + _BV_Width
        ' Upper left quarter of the Pos column: half its width, half the header height, same top
        ' as the project field.
        field.Width = _Pos_Width / 2 - 2
        field.Height = _Header_Height / 2 - 2

        g.SetClip(field)
        PageGraphics.DrawString(g, ProNr_Heading, textFont, Brushes.Black, field.X, field.Y)
        If Not _Project Is Nothing Then
            PageGraphics.DrawString(g, _Project.PrNr, textFont, Brushes.Black, field.X, field.Y + lineSize.Height)
        End If

        ' " Side"
        field.X = field.X + (_Pos_Width / 2)
        field.Width = _Pos_Width / 2 - 2

        g.SetClip(field)
        PageGraphics.DrawString(g, Side_Heading, textFont, Brushes.Black, field.X, field.Y)
        PageGraphics.DrawString(g, Side, textFont, Brushes.Black, field.X, field.Y + lineSize.Height)

        ' " Position", start with "BV"
        field.X = field.X - (_Pos_Width / 2)
        ' Lower half of the Pos column at full Pos width; X steps back over the side field.
        field.Y = field.Y + _Header_Height / 2
        field.Width = _Pos_Width - 2
        field.Height = _Header_Height / 2 - 2

        g.SetClip(field)
        PageGraphics.DrawString(g, Pos_Heading, textFont, Brushes.Black, field.X, field.Y)
        PageGraphics.DrawString(g, Position, textFont, Brushes.Black, field.X, field.Y + lineSize.Height)

        field.X = rcm.Left + 1
        ' Footer cell to the left of the date column, holding the project address on two lines.
        field.Y = rcm.Top + rcm.Height - _Footer_Height + 1
        field.Width = rcm.Width - _Date_Width - 2
        field.Height = _Footer_Height - 2

        ' " Adresse"
        g.SetClip(field)
        If Not _Project Is Nothing Then
            PageGraphics.DrawString(g, _Project.Adr(0), textFont, Brushes.Black, field.X, field.Y)
            PageGraphics.DrawString(g, _Project.Adr(1), textFont, Brushes.Black, field.X, field.Y + lineSize.Height)
        End If

        ' " Date"
        field.X = field.X + (rcm.Width - _Date_Width)
        field.Width = _Date_Width - 2

        g.SetClip(field)
        PageGraphics.DrawString(g, Text, textFont, Brushes.Black, field.X, field.Y)
        PageGraphics.DrawString(g, sDate, textFont, Brushes.Black, field.X, field.Y + lineSize.Height)

        ' Restore removes the field clipping before the rotated side text is drawn.
        g.Restore(oldState)
        oldState = g.Save()
        ' The origin moves one text line left of the margin, level with the footer line. After
        ' turning by -90 degrees, the text runs upward from there along the left margin edge.
        g.TranslateTransform(rcm.Left - PageGraphics.MeasureString(g, "ABC", textFont).Height, rcm.Top + rcm.Height - _Footer_Height)
        g.RotateTransform(-90)
        PageGraphics.DrawString(g, _TextDALNONO_LANLADEX & Copyright, textFont, Brushes.Black, 0, 0)

        g.Restore(oldState)
    End Sub

    Private Function ProgramTitle() As String
        ' Joins the entry assembly's title and description with a space when both are non-empty.
        ' If either is empty, or anything fails (no entry assembly, or a missing attribute making
        ' index 0 fail), the date heading is returned instead.
        Try
            Dim Titel As String = CType(Assembly.GetEntryAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyTitleAttribute), False)(0), System.Reflection.AssemblyTitleAttribute).Title
            Dim Beschreibung As String = CType(Assembly.GetEntryAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyDescriptionAttribute), False)(0), System.Reflection.AssemblyDescriptionAttribute).Description

            If Titel.Length > 0 And Beschreibung.Length > 0 Then
                Return String.Format("{0} {1}", Titel, Beschreibung)
            End If
        Catch ex As Exception
        End Try
        Return Date_Heading
    End Function

    Public Sub SetRowAtCurrentY(ByVal Y As Double)
        ' Keeps the page base ((_Row - 1) \ _RowsPage) * _RowsPage, so the last row of a page
        ' stays on it, and picks the row under Y within it. A Y above the client top clamps to
        ' the base plus one. Example: row 60, 50 rows per page, Y 9.3 mm below Top and 4.6 mm
        ' rows give 50 + 2 + 1 = 53.
        _Row = (((_Row - 1) \ _RowsPage) * _RowsPage) + CInt(Int(Max(0, Y - _ClientBounds.Top) / _HeightRow)) + 1
    End Sub

#Region "   M e a s u r e   S t r i n g  -  T A B   "

    Private Function GetPurText(ByVal text As String) As String
        ' Tags have the form </name/content/> and are replaced by their content. Tab stops
        ' </tab[x]/> (any case) are removed entirely. Example: "</B/Sum/>" becomes "Sum", and
        ' "</tab[13.5]/>" becomes "".
        text = Regex.Replace(text, "</TAB\[[0-9.]*\]/>", "", RegexOptions.IgnoreCase)
        ' Content cannot contain a slash, so a tag's content ends at its first '/'.
        Dim matches As MatchCollection = Regex.Matches(text, "</ *\w* */( *[^/]* *)/>")
        For Each match As System.Text.RegularExpressions.Match In matches
            Dim s1 As String = match.Value
            Dim s2 As String = match.Groups(1).Value
            ' Case-sensitive: any remaining tag whose text contains upper-case TAB is removed
            ' whole instead of being replaced by its content.
            If s1.Contains("TAB") Then s2 = ""
            text = text.Replace(s1, s2)
        Next
        Return text
    End Function


    Public Function MeasureString(ByVal g As Graphics, ByVal text As String) As SizeF
        Return MeasureString(g, text, _Font)
    End Function

    ''' <summary>
    ''' These overloads measure only the visible text, after GetPurText, with the shared typographic
    ''' format from origin 0,0.
    ''' </summary>
    Public Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal font As Font) As SizeF
        Return PageGraphics.MeasureString(g, GetPurText(text), font, _ptf, _strfmt)
    End Function

    Public Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal measureWithTAB As Boolean) As SizeF
        Return MeasureString(g, text, measureWithTAB, _Font)
    End Function

    Public Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal measureWithTAB As Boolean, ByVal font As Font) As SizeF
        ' The plain measurement supplies the height, and also the width when no tab tag is found.
        Dim theValue As SizeF = MeasureString(g, text, font)

        Dim theMax As Double = 0
        If measureWithTAB = True Then
            ' is the worth including tabulators 
            Dim Matches As MatchCollection
            ' </tab[13.5]/>, any case
            Matches = Regex.Matches(text, "</TAB\[([0-9.]*)\]/>", RegexOptions.IgnoreCase)
            ' Every tab tag becomes this one character so that Split yields the chunks between
            ' tags; teile(0), before the first tag, counts only through the plain measurement. A
            ' ChrW(255) already in the text splits as well.
            Dim separator As Char = ChrW(255)

            ' replace all tab tags by the separator
            For Each match As System.Text.RegularExpressions.Match In Matches
                text = text.Replace(match.Value, separator)
            Next

            ' Split text on tags
            Dim teile() As String = text.Split(separator)
            Dim i As Integer = 0

            For Each match As System.Text.RegularExpressions.Match In Matches
                Dim zahl As String
                ' Tab values are parsed with the neutral culture, so '.' is always the decimal
                ' separator. An empty value as in "</tab[]/>" or a malformed one such as "1.2.3"
                ' throws FormatException.
                Dim tabPosition As Double

                ' Extract Tab values from string like 12.3 
                zahl = match.Groups(1).Value
                ' is this a true number convertible ?
                tabPosition = Convert.ToDouble(zahl, _neutralCultur)
                ' Tabulator Value + string width of chunk 
                i = i + 1
                ' Each tab value is an absolute position in the units of g. The width is the
                ' largest tab position plus the width of the chunk after that tag. Example: in
                ' "Name</tab[40]/>Value", with "Value" 10 mm wide, the width is 50.
                theMax = Max(theMax, tabPosition + PageGraphics.MeasureString(g, teile(i), font, _ptf, _strfmt).Width)
            Next
            ' With tags present, the tab-based width replaces the plain one even when it is
            ' smaller: a 30 mm label followed by </tab[5]/>x gives 5 plus the width of x.
            If i > 0 Then
                theValue.Width = CType(theMax, Single)
            End If

        End If
        Return theValue
    End Function

#End Region


End Class
