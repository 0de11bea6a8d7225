Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' DrawString, MeasureString and DrawImage with a source rectangle, in the page units of g
''' (PageUnit, PageScale, world transform) on .NET and on Mono alike. Mono's libgdiplus takes the
''' point and layout size of a string, its measurements and the target rectangle of such an image
''' in device units whatever PageUnit says, and sizes fonts for 96 dpi; on its printer the device
''' unit is the point while DpiX gives the printer's resolution. Under Mono the world transform
''' therefore moves the string or image to its place, and sizes and fonts are given in device units.
''' </summary>
Public Module PageGraphics

    Private ReadOnly _Mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Public Sub DrawString(ByVal g As Graphics, ByVal s As String, ByVal font As Font, ByVal brush As Brush, ByVal x As Single, ByVal y As Single, Optional ByVal format As StringFormat = Nothing)
        DrawString(g, s, font, brush, New RectangleF(x, y, 0, 0), format)
    End Sub

    Public Sub DrawString(ByVal g As Graphics, ByVal s As String, ByVal font As Font, ByVal brush As Brush, ByVal layout As RectangleF, ByVal format As StringFormat)
        If Not _Mono Then
            g.DrawString(s, font, brush, layout, format)
            Return
        End If
        Dim dpi As Single = DeviceDpi(g)
        Dim k As Single = DevicePerUnit(g, dpi)
        Dim state As GraphicsState = g.Save()
        g.TranslateTransform(layout.X, layout.Y)
        Using f As Font = DeviceFont(font, dpi)
            g.DrawString(s, f, brush, New RectangleF(0, 0, layout.Width * k, layout.Height * k), format)
        End Using
        g.Restore(state)
    End Sub

    Public Function MeasureString(ByVal g As Graphics, ByVal s As String, ByVal font As Font) As SizeF
        Return MeasureString(g, s, font, PointF.Empty, Nothing)
    End Function

    Public Function MeasureString(ByVal g As Graphics, ByVal s As String, ByVal font As Font, ByVal origin As PointF, ByVal format As StringFormat) As SizeF
        If Not _Mono Then Return g.MeasureString(s, font, origin, format)
        Dim dpi As Single = DeviceDpi(g)
        Dim k As Single = DevicePerUnit(g, dpi)
        Using f As Font = DeviceFont(font, dpi)
            Dim size As SizeF = g.MeasureString(s, f, origin, format)
            Return New SizeF(size.Width / k, size.Height / k)
        End Using
    End Function

    Public Sub DrawImage(ByVal g As Graphics, ByVal image As Image, ByVal dest As Rectangle, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcWidth As Integer, ByVal srcHeight As Integer, ByVal srcUnit As GraphicsUnit, ByVal attributes As ImageAttributes)
        If Not _Mono Then
            g.DrawImage(image, dest, srcX, srcY, srcWidth, srcHeight, srcUnit, attributes)
            Return
        End If
        Dim k As Single = DevicePerUnit(g, DeviceDpi(g))
        Dim state As GraphicsState = g.Save()
        g.TranslateTransform(dest.X, dest.Y)
        g.DrawImage(image, New Rectangle(0, 0, CInt(dest.Width * k), CInt(dest.Height * k)), srcX, srcY, srcWidth, srcHeight, srcUnit, attributes)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' Device units per inch. Mono's printer graphics has no visible area of its own.
    ''' </summary>
    Private Function DeviceDpi(ByVal g As Graphics) As Single
        Dim state As GraphicsState = g.Save()
        g.ResetClip()
        Dim printer As Boolean = g.IsVisibleClipEmpty
        g.Restore(state)
        Return If(printer, 72, g.DpiX)
    End Function

    Private Function DeviceFont(ByVal font As Font, ByVal dpi As Single) As Font
        Return New Font(font.FontFamily, font.SizeInPoints * dpi / 72, font.Style, GraphicsUnit.Pixel)
    End Function

    Private Function DevicePerUnit(ByVal g As Graphics, ByVal dpi As Single) As Single
        Dim perInch As Single
        Select Case g.PageUnit
            Case GraphicsUnit.Millimeter : perInch = 25.4F
            Case GraphicsUnit.Point : perInch = 72
            Case GraphicsUnit.Inch : perInch = 1
            Case GraphicsUnit.Document : perInch = 300
            Case Else : perInch = g.DpiX
        End Select
        Return dpi / perInch * g.PageScale
    End Function

End Module
