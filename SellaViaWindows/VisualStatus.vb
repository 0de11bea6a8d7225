' Fixed 16×16 status icon: Status picks an ImageList1 image by the enum's integer value (OK 0
' through Tip 4), and the Paint handler draws it at the top-left corner. Any resize is undone by
' forcing both sides back to 16.
Partial Public Class VisualStatus
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Enum eVisualStatus As Integer
        OK = 0
        IsError = 1
        IsWarnung = 2
        IsInformation = 3
        Tip = 4
    End Enum
    Private _VisualStatus As eVisualStatus = VisualStatus.eVisualStatus.OK
    Public Property Status() As VisualStatus.eVisualStatus
        Get
            Status = _VisualStatus

        End Get
        Set(ByVal value As VisualStatus.eVisualStatus)
            ' Invalidates on every assignment, even when the value is unchanged.
            _VisualStatus = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub VisualStatus_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Width = 16

        Me.Height = 16
    End Sub

    Private Sub VisualStatus_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawImage(Me.ImageList1.Images(CInt(_VisualStatus)), 0, 0)
    End Sub
End Class
