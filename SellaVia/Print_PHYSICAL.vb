Imports System.Drawing.Printing

''' <summary>
''' The physical page in millimetres: the frame left by the margins (set in mm, measured from
''' the paper's edges) on the paper of PrintDocument in its orientation, placed on a printer
''' Graphics whose origin is the printable area's corner. Without a usable printer it takes A4
''' and no hard margins, and reports that through InvalidPrinterException.
''' </summary>
Public Class Print_PHYSICAL

    Private Const cMM As Single = 0.254F   ' millimetres per hundredth of an inch

    Private _PrintDocument As New PrintDocument
    Private _Margins As New Margins(30, 10, 5, 15)

    Public Sub New()
    End Sub

    Public Property PrintDocument As PrintDocument
        Get
            Return _PrintDocument
        End Get
        Set(ByVal value As PrintDocument)
            _PrintDocument = value
        End Set
    End Property

    ''' <summary>
    ''' Margins in millimetres (Left, Right, Top, Bottom).
    ''' </summary>
    Public ReadOnly Property Margins As Margins
        Get
            Return _Margins
        End Get
    End Property

    ''' <summary>
    ''' The frame inside the margins in millimetres.
    ''' </summary>
    Public ReadOnly Property MarginBounds As Rectangle
        Get
            Dim ps As PageSettings = _PrintDocument.DefaultPageSettings
            Dim page As SizeF = New SizeF(210, 297)
            Dim hard As PointF = PointF.Empty
            Dim landscape As Boolean = False
            Try
                landscape = ps.Landscape
            Catch ex As InvalidPrinterException
                ' Mono asks the printer for it; its Bounds keep the orientation without one.
                Try
                    landscape = ps.Bounds.Width > ps.Bounds.Height
                Catch ex2 As InvalidPrinterException
                End Try
            End Try
            Try
                page = New SizeF(ps.PaperSize.Width * cMM, ps.PaperSize.Height * cMM)
                hard = New PointF(ps.HardMarginX * cMM, ps.HardMarginY * cMM)
            Catch ex As InvalidPrinterException
            End Try
            If landscape Then page = New SizeF(page.Height, page.Width)
            Return New Rectangle(CInt(_Margins.Left - hard.X), CInt(_Margins.Top - hard.Y), _
                                 CInt(page.Width - _Margins.Left - _Margins.Right), CInt(page.Height - _Margins.Top - _Margins.Bottom))
        End Get
    End Property

    ''' <summary>
    ''' True when there is no usable printer.
    ''' </summary>
    Public ReadOnly Property InvalidPrinterException As Boolean
        Get
            Try
                Return Not _PrintDocument.PrinterSettings.IsValid
            Catch ex As Exception
                Return True
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Sets the margins in millimetres, for this frame and (in hundredths of an inch) for doc.
    ''' </summary>
    Public Sub SetMarginBounds(ByVal doc As PrintDocument, ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal bottom As Integer)
        _Margins = New Margins(left, right, top, bottom)
        doc.DefaultPageSettings.Margins = New Margins(CInt(left / cMM), CInt(right / cMM), CInt(top / cMM), CInt(bottom / cMM))
    End Sub

    ''' <summary>
    ''' Turns the drawing by 270° for a landscape frame when the device delivers the sheet upright,
    ''' so the frame's x runs up the sheet. g must already be in millimetres.
    ''' </summary>
    Public Sub Drive270(ByVal g As Graphics)
        Dim area As RectangleF = g.VisibleClipBounds
        If area.Height > area.Width Then
            g.TranslateTransform(0, area.Height)
            g.RotateTransform(270)
        End If
    End Sub

End Class
