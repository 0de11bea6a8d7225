' Round button that flips between two styles on each click and shows an embedded Down or Drop
' image for the current style. The click handler flips Style, and the Style setter swaps the image
' and raises DropDownChanged, but only when the value actually changes.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection

Public Class DropDownButton
    Inherits RoundButton
    Private _Style As ButtonStyle = ButtonStyle.Down
    ''' <summary>
    ''' Both images are loaded from embedded resources once per instance, when it is created.
    ''' </summary>
    Private _DropImage As Image = New Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("SellaVia.Windows.Drop.png"))
    Private _DownImage As Image = New Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("SellaVia.Windows.Down.png"))
    Public Sub New()
        Text = String.Empty
    End Sub
    Public Enum ButtonStyle
        Drop
        Down
    End Enum
    Public Event DropDownChanged(sender As Object, e As System.EventArgs)
    Property Style As ButtonStyle
        Get
            Return Me._Style
        End Get
        Set(ByVal value As ButtonStyle)
            ' Assigning the current value again neither swaps the image nor raises the event.
            If Not (Me._Style = value) Then
                Me._Style = value


                Select Case Me._Style
                    Case ButtonStyle.Down
                        Me.Image = _DownImage
                    Case ButtonStyle.Drop
                        Me.Image = _DropImage
                End Select
                Me.OnDropDownChanged()
            End If
        End Set
    End Property
    Protected Sub OnDropDownChanged()
        RaiseEvent DropDownChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub DropDownButton_Click(sender As Object, e As System.EventArgs) Handles MyBase.Click
        ' Going through the property rather than _Style makes every click raise DropDownChanged.
        Select Case Style
            Case ButtonStyle.Down
                Style = ButtonStyle.Drop
            Case ButtonStyle.Drop
                Style = ButtonStyle.Down
        End Select
    End Sub
End Class
