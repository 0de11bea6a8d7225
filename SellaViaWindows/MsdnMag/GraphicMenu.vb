Namespace MsdnMag

    ''' <summary>
    ''' Draws the items of a menu itself, with an icon from ImageList in front of the text of the
    ''' items given by AddIcon. Init must be called before AddIcon.
    ''' </summary>
    Public Class GraphicMenu

        ''' <summary>
        ''' Width of the icon column: the image is centred in it, the text starts 4 px after it, the
        ''' separator line starts at it, and it is also the minimum item height.
        ''' </summary>
        Private Const IconWidth As Integer = 22
        ''' <summary>
        ''' Maps each item to its image index. AddIcon overwrites the entry of an item already
        ''' present, and items not in the map draw without an icon.
        ''' </summary>
        Private ReadOnly _Icons As New Dictionary(Of MenuItem, Integer)

        Public Property ImageList As ImageList

        ''' <summary>
        ''' Makes every item of the menu (and its sub-menus) owner drawn.
        ''' </summary>
        Public Sub Init(ByVal menu As Menu)
            For Each item As MenuItem In menu.MenuItems
                item.OwnerDraw = True
                AddHandler item.MeasureItem, AddressOf Item_MeasureItem
                AddHandler item.DrawItem, AddressOf Item_DrawItem
                ' Recursing on the item reaches sub-menus at any depth; an item without children
                ' ends the recursion with an empty loop.
                Init(item)
            Next
        End Sub

        ''' <summary>
        ''' Shows image imageIndex of ImageList in front of the item.
        ''' </summary>
        Public Sub AddIcon(ByVal item As MenuItem, ByVal imageIndex As Integer)
            _Icons(item) = imageIndex
        End Sub

        Private Sub Item_MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            If item.Text = "-" Then
                ' Separators get a fixed 5 px height and zero width, so they never widen the menu.
                e.ItemHeight = 5 : e.ItemWidth = 0
            Else
                Dim size As Size = TextRenderer.MeasureText(item.Text, SystemInformation.MenuFont)
                ' The text height plus 4, but at least the icon column. A 60×15 text gives height
                ' max(19, 22) = 22 and width 22 + 60 + 16 = 98.
                e.ItemHeight = Math.Max(size.Height + 4, IconWidth)
                e.ItemWidth = IconWidth + size.Width + 16
            End If
        End Sub

        Private Sub Item_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            e.Graphics.FillRectangle(If(selected, SystemBrushes.Highlight, SystemBrushes.Menu), e.Bounds)
            If item.Text = "-" Then
                Dim y As Integer = e.Bounds.Top + e.Bounds.Height \ 2
                e.Graphics.DrawLine(SystemPens.ControlDark, e.Bounds.Left + IconWidth, y, e.Bounds.Right, y)
                Return
            End If
            Dim index As Integer
            ' An icon is drawn only when an ImageList is set and the item was registered; an index
            ' at or past the image count draws nothing.
            If ImageList IsNot Nothing AndAlso _Icons.TryGetValue(item, index) AndAlso index < ImageList.Images.Count Then
                Dim image As Image = ImageList.Images(index)
                ' Centres the image in the icon column and vertically in the item, e.g. a 16 px
                ' image in the 22 px column starts 3 px from the left.
                e.Graphics.DrawImage(image, e.Bounds.Left + (IconWidth - image.Width) \ 2, e.Bounds.Top + (e.Bounds.Height - image.Height) \ 2, image.Width, image.Height)
            End If
            ' Disabled wins over selected, so a highlighted disabled item still shows grey text.
            Dim color As Color = If(Not item.Enabled, SystemColors.GrayText, If(selected, SystemColors.HighlightText, SystemColors.MenuText))
            Dim textBounds As New Rectangle(e.Bounds.Left + IconWidth + 4, e.Bounds.Top, e.Bounds.Width - IconWidth - 4, e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, item.Text, SystemInformation.MenuFont, textBounds, color, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub

    End Class

End Namespace
