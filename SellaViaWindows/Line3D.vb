' A separator line with an engraved look. It paints a one-pixel line in Color1 at row 1 and a
' second line in Color2 directly below it at row 2. The height is forced to 5 on every resize, so
' the control stays a thin strip.
Imports System.Drawing.Drawing2D

''' <summary>
''' LineDouble (for LinieDoubleBorder Control)
''' </summary>
''' <remarks></remarks>
Public Class Line3D

    Private _Color1 As Color = Color.Gray
    Private _Color2 As Color = Color.White

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property Color1() As Color
        Get
            Return Me._Color1
        End Get
        Set(ByVal Value As Color)
            Me._Color1 = Value
        End Set
    End Property
    Public Property Color2() As Color
        Get
            Return Me._Color2
        End Get
        Set(ByVal Value As Color)
            Me._Color2 = Value
        End Set
    End Property


    Private Sub Line3D_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Drawing Line1
        Using p1 As New Pen(Me.Color1, 1)
            ' Both lines start at x = 1 and run to the full control width. The contrasting row
            ' below gives the 3D edge.
            e.Graphics.DrawLine(p1, 1, 1, Me.Size.Width, 1)
        End Using

        ' Drawing Line2
        Using p2 As New Pen(Me.Color2, 1)
            e.Graphics.DrawLine(p2, 1, 2, Me.Size.Width, 2)
        End Using

    End Sub
    Private Sub Line3D_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Any height set by the designer or layout is overridden, so the strip stays 5 pixels
        ' high.
        Me.Height = 5

    End Sub

End Class
