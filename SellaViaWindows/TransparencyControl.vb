Public Class TransparencyControl
    Inherits System.Windows.Forms.Control
    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.ContainerControl, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)

        SetStyle(ControlStyles.FixedHeight, True)
        SetStyle(ControlStyles.FixedWidth, True)
        ' The control never takes focus.
        SetStyle(ControlStyles.Selectable, False)
        BackColor = Color.Transparent
    End Sub
    Private _TransparenyColor As Color = Drawing.Color.Green
    ''' <summary> <para>Diese Farbe wird transparent dargestellt.</para>
    ''' Diese Farbe sollte in dem gesampelten Bild nicht auftauchen.
    ''' </summary>
    Public Property TransparenyColor As Color
        Get
            Return _TransparenyColor
        End Get
        Set(value As Color)
            _TransparenyColor = value
        End Set
    End Property
    ''' <summary>
    ''' <para>Dieser Befehl sollte beim überschrieben </para>
    ''' <para>Das Bild sollte nicht in die transparente Farbe sampelt werden.</para>
    ''' </summary>
    ''' <param name="g"></param>
    Protected Overridable Sub DoPaint(ByVal g As System.Drawing.Graphics)

    End Sub
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        ' Each paint draws into an off-screen bitmap filled with the key colour. Pixels that
        ' DoPaint leaves in exactly that colour become transparent. Anti-aliased edges blended
        ' toward it stay tinted.
        Dim img As New Bitmap(Width, Height)
        Dim g = System.Drawing.Graphics.FromImage(img)
        g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality
        g.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g.Clear(_TransparenyColor)

        'Call DoPaint to draw into our Graphics.
        DoPaint(g)

        'Then make it all transparent and draw the Bitmap over our background
        img.MakeTransparent(_TransparenyColor)
        e.Graphics.DrawImage(img, 0, 0)

        'Dispose rather than leaving it to the garbage collector
        g.Dispose()
        img.Dispose()
    End Sub

End Class
