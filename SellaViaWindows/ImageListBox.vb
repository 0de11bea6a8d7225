' Extends ListBox so each row can show an image from an ImageList before its text. The constructor
' turns on owner drawing, so WinForms calls OnDrawItem for every row. That method takes the image
' from the ImageListBoxItem's ImageIndex and shifts the text past the image column. Items of other
' types are drawn as plain text.
Imports System.ComponentModel

''' <summary>
''' 带图片的ListBox
''' </summary>
Partial Public Class ImageListBox
    Inherits System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Adding the control to the container lets the designer's container dispose it together
        ' with the form.
        Me.New()

        'Windows 窗体设计器要求此项。
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        InitializeComponent()

        ' Without owner drawing, the base ListBox paints text only and OnDrawItem is not called.
        ' Fixed gives every row the same ItemHeight.
        Me.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub

    ''' <summary>
    ''' Item与图片之间的偏移量
    ''' </summary>
    Private _LeftImageTextOffSet As Integer = 2
    ''' <summary>
    ''' 获取或设置用于绘制Item图片的ImageList
    ''' </summary>
    Public Property ImageList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' 重绘Item
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)

        'We draw the background on each item so that selections, focus rectangles etc.
        e.DrawBackground()
        e.DrawFocusRectangle()
        Dim rect As Rectangle = e.Bounds

        ' Index can be -1, for example when the list is empty, so only rows inside the item range
        ' are painted.
        If e.Index >= 0 AndAlso e.Index < Me.Items.Count Then

            If TypeOf Me.Items(e.Index) Is ImageListBoxItem Then

                Dim item As ImageListBoxItem = DirectCast(Me.Items(e.Index), ImageListBoxItem)
                'Draw the icon
                Dim leftMargin As Integer = _LeftImageTextOffSet

                If ImageList IsNot Nothing Then
                    If item.ImageIndex <> -1 AndAlso item.ImageIndex < ImageList.Images.Count Then
                        ImageList.Draw(e.Graphics, rect.Left, rect.Top, item.ImageIndex)
                    End If
                    ' The text shifts by the image width even when ImageIndex is -1 or out of
                    ' range, which keeps all texts in one column. With a 16-pixel image the text
                    ' starts at Left + 18.
                    leftMargin += ImageList.ImageSize.Width
                End If

                'Draw string
                Using textBrush As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(item.ToString, e.Font, textBrush, rect.Left + leftMargin, rect.Top)
                End Using
            Else
                Using textBrush As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(Me.Items(e.Index).ToString, e.Font, textBrush, rect.Left, rect.Top)
                End Using
            End If

        End If

        MyBase.OnDrawItem(e)
    End Sub


End Class
