' A container that switches between two heights, Max when expanded and Min when collapsed, through
' a drop-down button in its top-right corner. Setting Expanded drives every change: it optionally
' shifts sibling controls below the panel, resizes, hides children outside the new height,
' repaints and raises ExpandedChanged. The Resize handler keeps the button anchored and its arrow
' style in step. Paint draws a guide line under the button while Expandable is on.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms

<Designer("System.Windows.Forms.Design.ParentControlDesigner, System.Design", GetType(IDesigner))> _
Public Class ExpandablePanel
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both bounds start at the height the control has when fields initialize, so toggling resizes
    ''' nothing until Min and Max are assigned.
    ''' </summary>
    Private _Min As Integer = Me.Height
    Private _Max As Integer = Me.Height
    Private _Expanded As Boolean = True
    Private _Expandable As Boolean = True
    Private _AutoControlArrange As Boolean = False

    Public Event ExpandedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Property Max() As Integer
        Get
            Return _Max
        End Get
        Set(ByVal Value As Integer)
            _Max = Value
        End Set
    End Property

    Public Property Min() As Integer
        Get
            Return _Min
        End Get
        Set(ByVal Value As Integer)
            _Min = Value
        End Set
    End Property

    Public Property Expanded() As Boolean
        Get
            Return _Expanded
        End Get
        Set(ByVal Value As Boolean)
            ' Returning early on no change keeps siblings from being shifted twice and the event
            ' from firing without a real change.
            If _Expanded = Value Then Exit Property

            _Expanded = Value

            ' This must run before the height changes, because it finds siblings by the old bottom
            ' edge: Top plus Min when expanding, or Top plus Max when collapsing.
            RefreshDownControls()

            If _Expanded Then
                Me.Height = _Max
            Else
                Me.Height = _Min
            End If

            Dim c As Control
            For Each c In Me.Controls
                ' Children whose top lies at or below the new height are hidden, so collapsed
                ' content cannot take input.
                ' The button and children above Min keep the visibility they were given.
                If c IsNot DropDownButton1 AndAlso c.Top >= _Min Then
                    c.Visible = (c.Top < Me.Height)
                End If
            Next

            Me.Invalidate()

            OnExpandedChanged()

        End Set
    End Property

    Public Property Expandable() As Boolean
        Get
            Return _Expandable
        End Get
        Set(ByVal Value As Boolean)
            _Expandable = Value
            ' Hiding the button also stops Paint from drawing the guide line; Expanded is left as
            ' it is.
            DropDownButton1.Visible = _Expandable
            Me.Invalidate()
        End Set
    End Property

    Public Property AutoControlArrange() As Boolean
        Get
            Return _AutoControlArrange
        End Get
        Set(ByVal Value As Boolean)
            _AutoControlArrange = Value
        End Set
    End Property

    Private _ButtonOffset As Integer = 3
    Public Property ButtonOffset() As Integer
        Get
            Return _ButtonOffset
        End Get
        Set(ByVal Value As Integer)
            If _ButtonOffset = Value Then Exit Property
            _ButtonOffset = Value
            OnResize(EventArgs.Empty)
        End Set
    End Property

    Protected Sub OnExpandedChanged()
        RaiseEvent ExpandedChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub RefreshDownControls()

        ' Only siblings whose left edge lies within the panel's horizontal span and whose top is
        ' at or below its current bottom are moved. With Min 30 and Max 120, they move 90 pixels
        ' down on expand and 90 up on collapse.
        If Not _AutoControlArrange Or Me.Parent Is Nothing Then Exit Sub

        Dim d As Integer = _Max - _Min

        Dim c As Control
        For Each c In Me.Parent.Controls
            If c.Left >= Me.Left And c.Left <= Me.Left + Me.Width Then
                If c.Top >= Me.Top + Me.Height Then
                    If _Expanded Then
                        c.Top += d
                    Else
                        c.Top -= d
                    End If
                End If
            End If
        Next

    End Sub

    Private Sub DropDownButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles DropDownButton1.Click
        Me.Expanded = Not _Expanded
    End Sub

    Private Sub ExpandablePanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Both branches anchor the button ButtonOffset pixels in from the top-right corner; for
        ' example, width 200, button width 16 and offset 3 give x 181. Only the arrow style
        ' differs with state.
        If _Expanded Then
            DropDownButton1.Location = _
                New Point(Me.Width - _ButtonOffset - DropDownButton1.Width, _ButtonOffset)
            DropDownButton1.Style = DropDownButton.ButtonStyle.Drop
        Else
            DropDownButton1.Location = _
                New Point(Me.Width - _ButtonOffset - DropDownButton1.Width, _ButtonOffset)
            DropDownButton1.Style = DropDownButton.ButtonStyle.Down
        End If

    End Sub

    Private Sub ExpandablePanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
    Handles Me.Paint

        If Not _Expandable Then Exit Sub

        Dim x As Single = DropDownButton1.Location.X + DropDownButton1.Width / 2 - 1
        Dim y1, y2, d As Single
        d = 6

        ' The line runs from ButtonOffset below the button down to a six-pixel circle near the
        ' bottom. With the button at y 3, height 16 and offset 3, y1 is 22, so a collapsed height
        ' of 30 gives y2 21 and nothing is drawn.
        y1 = DropDownButton1.Location.Y + DropDownButton1.Height + _ButtonOffset
        y2 = Me.Size.Height - _ButtonOffset - d

        If y2 > y1 Then
            e.Graphics.DrawLine(Pens.Gray, x, y1, x, y2)
            e.Graphics.DrawEllipse(Pens.Gray, x - d / 2, y2, d, d)
        End If

    End Sub

End Class
