' Draws one ImageList1 image and swaps it on hover: index 0 at rest and after the pointer leaves,
' index 2 on entry in AutoHide state, and index 1 on entry in Maximized state. The mouse handlers
' store the choice in locImage and invalidate, and the Paint handler only draws it.
Imports SellaVia.Windows.Contracts
Public Class DockMinMaxControl
    Private locDockState As DockingEvent = DockingEvent.Maximized
    Public Property DockState() As DockingEvent
        Get
            DockState = locDockState
        End Get
        Set(ByVal Value As DockingEvent)
            ' Setting the state does not repaint; the new state only takes effect at the next
            ' MouseEnter.
            locDockState = Value
        End Set
    End Property
    Private Sub DockMinMaxControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawImage(locImage, 0, 0)
    End Sub


    Private locImage As Image


    Private Sub DockMinMaxControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        Select Case locDockState
            Case DockingEvent.AutoHide
                locImage = ImageList1.Images(2)
            Case DockingEvent.Maximized
                locImage = ImageList1.Images(1)
        End Select
        Me.Invalidate()
    End Sub

    Private Sub DockMinMaxControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        locImage = ImageList1.Images(0)
        Me.Invalidate()
    End Sub


    ''' <summary>
    ''' Arrow keys and Ctrl+Up/Down count as input keys, so they reach the key events instead of
    ''' moving focus to another control.
    ''' </summary>
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData

            Case Keys.Down, Keys.Right, Keys.Up, Keys.Left, _
               Keys.Up Or Keys.Control, Keys.Down Or Keys.Control

                Return True

        End Select

        Return MyBase.IsInputKey(keyData)
    End Function

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        locImage = ImageList1.Images(0)
    End Sub
End Class
