' Supplies a right-click menu for a TextBox with Undo, Cut, Copy, Paste, Delete and Select All.
' The constructor adds the items in a fixed order. The Popup handler then enables each item by its
' position, based on the current state of the TextBox that opened the menu. Each click handler
' finds that TextBox through SourceControl at the moment of the click.
Namespace MsdnMag

    Public Class TextBoxContextMenu
        Inherits ContextMenu

        Public MenuItemUndo As MenuItem
        Public MenuItemCut As MenuItem
        Public MenuItemCopy As MenuItem
        Public MenuItemDelete As MenuItem
        Public MenuItemPaste As MenuItem
        Public MenuItemSelectAll As MenuItem

        ''' <summary>
        ''' This order sets the indexes used in ConfigureContextMenu: 0 Undo, 1 separator, 2 Cut, 3
        ''' Copy, 4 Paste, 5 Delete, 6 separator, 7 Select All. Inserting or removing an item here
        ''' shifts all of them.
        ''' </summary>
        Public Sub New()
            MenuItemUndo = MenuItems.Add("Undo", New EventHandler(AddressOf TextBox_Undo))
            MenuItems.Add("-")
            MenuItemCut = MenuItems.Add("Cut", New EventHandler(AddressOf TextBox_Cut))
            MenuItemCopy = MenuItems.Add("Copy", New EventHandler(AddressOf TextBox_Copy))
            MenuItemPaste = MenuItems.Add("Paste", New EventHandler(AddressOf TextBox_Paste))
            MenuItemDelete = MenuItems.Add("Delete", New EventHandler(AddressOf TextBox_Delete))
            MenuItems.Add("-")
            MenuItemSelectAll = MenuItems.Add("Select All", New EventHandler(AddressOf TextBox_SelectAll))
        End Sub

        Private Sub ConfigureContextMenu(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Popup
            ' The menu must be attached to a TextBox, because CType throws InvalidCastException
            ' for any other source control.
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            MenuItems(0).Enabled = SourceTextBox.CanUndo
            ' Select All is disabled once the whole text is selected, for example Text "abc" with
            ' "abc" selected, and also when the box is empty.
            MenuItems(7).Enabled = SourceTextBox.SelectedText <> SourceTextBox.Text
            MenuItems(2).Enabled = SourceTextBox.SelectionLength > 0
            MenuItems(3).Enabled = SourceTextBox.SelectionLength > 0
            ' Paste is enabled only when the clipboard currently holds data that can be read as a
            ' String.
            MenuItems(4).Enabled = Clipboard.GetDataObject.GetDataPresent(GetType(System.String))
            MenuItems(5).Enabled = SourceTextBox.SelectionLength > 0
        End Sub

        Private Sub TextBox_Undo(ByVal sender As Object, ByVal e As EventArgs)
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            SourceTextBox.Undo()
            ' Clearing the undo buffer leaves CanUndo false, so Undo is disabled on the next popup
            ' instead of redoing the change.
            SourceTextBox.ClearUndo()
        End Sub

        Private Sub TextBox_Cut(ByVal sender As Object, ByVal e As EventArgs)
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            SourceTextBox.Cut()
        End Sub

        Private Sub TextBox_Copy(ByVal sender As Object, ByVal e As EventArgs)
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            SourceTextBox.Copy()
        End Sub

        Private Sub TextBox_Paste(ByVal sender As Object, ByVal e As EventArgs)
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            SourceTextBox.Paste()
        End Sub

        Private Sub TextBox_Delete(ByVal sender As Object, ByVal e As EventArgs)
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            Dim sel As String = SourceTextBox.SelectedText
            Dim selStart As Integer = SourceTextBox.SelectionStart
            Dim str As String = SourceTextBox.Text
            ' Removes the selected characters. For example, Text "hello" with SelectionStart 1 and
            ' selection "el" becomes "hlo".
            str = str.Remove(selStart, sel.Length)
            SourceTextBox.Text = str
            ' Assigning Text resets the selection, so the caret is put back where the deleted text
            ' began, which is position 1 in the example.
            SourceTextBox.SelectionStart = selStart
        End Sub

        Private Sub TextBox_SelectAll(ByVal sender As Object, ByVal e As EventArgs)
            Dim SourceTextBox As System.Windows.Forms.TextBox = CType(SourceControl, System.Windows.Forms.TextBox)
            SourceTextBox.SelectAll()
        End Sub

    End Class

End Namespace
