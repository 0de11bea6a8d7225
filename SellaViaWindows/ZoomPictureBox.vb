' Zooms with the wheel, pans by left-button dragging, copies the view on Ctrl+C and resets on F2,
' all through mat, the matrix that maps image coordinates to control coordinates. OnPaint applies
' mat only in Normal SizeMode; in other modes the control paints as a plain PictureBox. _scale
' mirrors the zoom level so the wheel can clamp it, and matBase holds mat as it was at mouse down
' for the length of a drag.
Partial Public Class ZoomPictureBox
    Inherits PictureBox
    Dim mat As New Drawing2D.Matrix
    Dim matBase As Drawing2D.Matrix
    Dim _scale As Single = 1.0!
    Private _MaxScale As Single = 50.0!
    Private _MinScale As Single = 0.01!
    Public Property MaxScale As Single
        Get
            Return _MaxScale
        End Get
        Set(ByVal value As Single)
            ' Values below MinScale or above 100 are ignored and the old maximum stays.
            If value >= _MinScale And value <= 100 Then _MaxScale = value
        End Set
    End Property
    Public Property MinScale As Single
        Get
            Return _MinScale
        End Get
        Set(ByVal value As Single)
            If (value >= 0.01 And value < _MaxScale) Then _MinScale = value
        End Set
    End Property

    Public Property Scale As Single
        Get
            Return _scale
        End Get
        Set(ByVal value As Single)
            If value >= _MinScale And value <= _MaxScale Then
                _scale = value

                ' Replacing mat with a pure scale discards any pan or cursor-centred zoom; Scale =
                ' 2 draws image point (10,10) at (20,20), with the image's corner pinned to the
                ' control's.
                mat = New Drawing2D.Matrix
                mat.Scale(_scale, _scale)
                Me.Invalidate()
            End If
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        If (Me.SizeMode <> PictureBoxSizeMode.Normal) Then
            MyBase.OnPaint(pe)
            Return
        End If


        pe.Graphics.Clear(Me.BackColor)

        If Me.Image Is Nothing Then Return

        pe.Graphics.Transform = mat

        pe.Graphics.DrawImage(Me.Image, 0, 0)

    End Sub
    Private _IsMoving As Boolean = False
    Private _P As New PointF
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If (Me.Image Is Nothing) Then Return
        Dim factor As Single
        ' Each notch zooms by 10%, clamped to the bounds: at _scale 48 with MaxScale 50, 48×1.1 =
        ' 52.8 is too large, so factor becomes 50/48 and _scale lands exactly on 50.
        If e.Delta > 0 Then
            factor = 1.1F
            If _scale * factor > _MaxScale Then
                factor = _MaxScale / _scale
            End If
        Else
            factor = 0.9F
            If _scale * factor < _MinScale Then
                factor = _MinScale / _scale
            End If
        End If
        _scale = factor * _scale
        Dim P1 As PointF = New PointF(e.X, e.Y)
        If Not mat.IsInvertible() Then
            Return
        End If
        ' Inverting mat and prepending a translation to the cursor leaves, in the offset, the
        ' image point currently under the cursor.
        Dim mat1 As Drawing2D.Matrix = mat.Clone()
        mat1.Invert()
        Dim mat2 As New Drawing2D.Matrix()
        mat2.Translate(P1.X, P1.Y)
        mat1.Multiply(mat2)
        P1.X = mat1.OffsetX
        P1.Y = mat1.OffsetY
        ' Each call prepends, so image points are shifted by −P1, scaled, shifted back and then
        ' mapped by the old mat; P1 itself maps where it did before, so zoom centres on the
        ' cursor.
        Me.mat.Translate(P1.X, P1.Y)
        Me.mat.Scale(factor, factor)
        Me.mat.Translate(-P1.X, -P1.Y)
        Me.Invalidate()
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        ' Taking focus on hover lets wheel and key events arrive without a click.
        If Not Me.Focused Then Me.Focus()
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Or Me.Image Is Nothing Then Return

        Me._IsMoving = True
        Me._P.X = e.X : Me._P.Y = e.Y
        ' Each move rebuilds mat from this snapshot, so errors from many small moves do not
        ' accumulate.
        Me.matBase = mat.Clone()

        If Not mat.IsInvertible() Then
            Return
        End If
        ' _P becomes the grabbed image point, found the same way as in OnMouseWheel.
        Dim mat1 As Drawing2D.Matrix = mat.Clone()
        mat1.Invert()
        Dim mat2 As New Drawing2D.Matrix()
        mat2.Translate(Me._P.X, Me._P.Y)
        mat1.Multiply(mat2)
        Me._P.X = mat1.OffsetX
        Me._P.Y = mat1.OffsetY

    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        Me._IsMoving = False

    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        If Me._IsMoving Then
            Dim mat1 As New Drawing2D.Matrix()
            mat1.Translate(e.X, e.Y)
            Dim mat2 As New Drawing2D.Matrix()
            mat2.Translate(Me._P.X, Me._P.Y)
            mat2.Invert()
            ' mat3 maps the current cursor back to image space through matBase; prepending it to
            ' translate(−_P) leaves in mat2's offset the image-space distance from the grabbed
            ' point to the point now under the cursor.
            Dim mat3 As Drawing2D.Matrix = matBase.Clone()
            mat3.Invert()
            mat3.Multiply(mat1)
            mat2.Multiply(mat3)
            Me.mat = matBase.Clone()
            ' Shifting image points by that distance before matBase puts the grabbed point back
            ' under the cursor.
            Me.mat.Translate(mat2.OffsetX, mat2.OffsetY)
            Me.Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    If Me.Image Is Nothing Then Return
                    ' The copy is the control-sized view drawn with the current transform, not the
                    ' whole image; passing True keeps it on the clipboard after the application
                    ' exits.
                    Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Transform = mat
                        g.DrawImage(Me.Image, 0, 0)
                    End Using
                    If (bmp IsNot Nothing) Then
                        Clipboard.SetDataObject(bmp, True)
                    End If
            End Select
            ' Any Ctrl combination ends here, so Ctrl+F2 does not reset.
            Return
        End If
        Select Case e.KeyCode
            Case Keys.F2
                ' Resets the matrix and _scale together so the wheel's clamping matches the view
                ' again.
                mat = New Drawing2D.Matrix()

                _scale = 1.0F

                Me.Invalidate()
        End Select
    End Sub


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

    End Sub

End Class
