' A composite label that shows four child labels in one row: main text, a notation, a lowered
' index like a subscript, and a measure. Whenever a child label resizes, the siblings are moved to
' sit next to each other and the control's own resize is raised, which fits the outer size around
' them. The index overlaps the notation by _dxIndex pixels, but only while it has text. ToString
' joins the four texts, and a click on any child is passed on as the control's click.
Imports System.ComponentModel

Public Class IndexLabel

    ''' <summary>
    ''' Overlap in pixels used in both the layout and the size calculation, so that a non-empty
    ''' index tucks under the notation.
    ''' </summary>
    Dim _dxIndex As Integer = 4


    Private Sub TextLabel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextLabel.Resize, NotationLabel.Resize, Index_Label.Resize, MeasureLabel.Resize

        Dim dxIndex As Integer = 0
        If Me.Index_Label.Text.Length > 0 Then dxIndex = Me._dxIndex

        Me.NotationLabel.Location = New Point(Me.TextLabel.Width, 0)
        ' Example: if TextLabel is 40x20 and NotationLabel is 10 wide with an index present, the
        ' index lands at x = 40+10-4 = 46 and y = 20\4 = 5, a quarter of the text height lower.
        Me.Index_Label.Location = New Point(Me.TextLabel.Width + Me.NotationLabel.Width - dxIndex, Me.TextLabel.Height \ 4)
        Me.MeasureLabel.Location = New Point(Me.TextLabel.Width + Me.NotationLabel.Width - dxIndex + Me.Index_Label.Width, 0)
        ' Raising the control's resize runs IndexLabel_Resize, which recomputes the outer size
        ' from the new child layout.
        Me.OnResize(EventArgs.Empty)

    End Sub
    Public Overrides Function ToString() As String

        Return Me.TextLabel.Text & Me.NotationLabel.Text & Me.Index_Label.Text & Me.MeasureLabel.Text

    End Function
    Private Sub IndexLabel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Dim dxIndex As Integer = 0
        If Me.Index_Label.Text.Length > 0 Then dxIndex = Me._dxIndex

        ' The width subtracts the same overlap as the layout does, and the height reaches the
        ' bottom of the lowered index label.
        Me.Size = New Size(Me.TextLabel.Width + Me.NotationLabel.Width + Me.Index_Label.Width + Me.MeasureLabel.Width - dxIndex, Me.Index_Label.Top + Me.Index_Label.Height)

    End Sub


    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            Return Me.TextLabel.Text
        End Get
        Set(ByVal value As String)
            Me.TextLabel.Text = value
        End Set
    End Property

    <Localizable(True)> _
    Public Property TextNotation() As String
        Get
            Return Me.NotationLabel.Text
        End Get
        Set(ByVal value As String)
            Me.NotationLabel.Text = value
        End Set
    End Property

    <Localizable(True)> _
    Public Property TextIndex() As String
        Get
            Return Me.Index_Label.Text
        End Get
        Set(ByVal value As String)
            Me.Index_Label.Text = value
        End Set
    End Property
    <Localizable(True)> _
    Public Property TextMeasure() As String
        Get
            Return Me.MeasureLabel.Text
        End Get
        Set(ByVal value As String)
            Me.MeasureLabel.Text = value
        End Set
    End Property

    Private Sub TextLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextLabel.Click, NotationLabel.Click, Index_Label.Click, MeasureLabel.Click

        ' Forwards child clicks so that Click handlers attached to the control fire no matter
        ' which label was hit.
        Me.OnClick(e)

    End Sub


End Class
