' Walks a Windows Forms control tree and a menu tree, turning each control or menu item into a
' text entry in a per-type list, and writes a list as a captioned, sorted section. The lists are
' instance state, so entries from every walk accumulate until written.
Imports VB = Microsoft.VisualBasic
Imports System.IO

Public Class CreateControlList
    Private MenuItemList As New ArrayList
    Private ButtonList As New ArrayList
    Private CheckBoxList As New ArrayList
    Private ComboBoxList As New ArrayList
    Private GroupBoxList As New ArrayList
    Private LabelList As New ArrayList
    Private RadioButtonList As New ArrayList
    Private TabPageList As New ArrayList
    Private OtherList As New ArrayList

    ''' <summary>
    ''' Records the items under Mnu, then calls itself for each item's children.
    ''' </summary>
    Private Sub GetMenuItems(ByVal Mnu As MenuItem)
        Dim itm As MenuItem
        For Each itm In Mnu.MenuItems
            ' Index is the item's position within its own parent, so items at different depths can
            ' share a key, e.g. mnu_0=File and mnu_0=Open.
            MenuItemList.Add(String.Format("mnu_{0}={1}", itm.Index.ToString, itm.Text))
            GetMenuItems(itm)
        Next
    End Sub

    Private Sub WriteMenuItems(ByVal Mnu As Menu)
        ' GetMenuItems records only the children of the item it receives, so the top-level items
        ' themselves produce no entry.
        For Index As Integer = 0 To Mnu.MenuItems.Count - 1
            GetMenuItems(Mnu.MenuItems(Index))
        Next
    End Sub
    Public Sub Save(Con As Control, append As Boolean)

    End Sub

    Private Sub WriteControls(ByVal MainCon As Control)
        Dim Con As Control
        For Each Con In MainCon.Controls
            ' The first matching TypeOf test picks the list; unmatched controls go to OtherList
            ' with their type name instead of text.
            If TypeOf (Con) Is Button Then
                Me.ButtonList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, Button).Text))
            ElseIf TypeOf (Con) Is CheckBox Then
                Me.CheckBoxList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, CheckBox).Text))
            ElseIf TypeOf (Con) Is ComboBox Then
                Me.ComboBoxList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, ComboBox).Text))
            ElseIf TypeOf (Con) Is GroupBox Then
                Me.GroupBoxList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, GroupBox).Text))
            ElseIf TypeOf (Con) Is Label Then
                Me.LabelList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, Label).Text))
            ElseIf TypeOf (Con) Is RadioButton Then
                Me.RadioButtonList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, RadioButton).Text))
            ElseIf TypeOf (Con) Is TabPage Then
                Me.TabPageList.Add(String.Format("{0}={1}", Con.Name.ToString, DirectCast(Con, TabPage).Text))
            Else
                Me.OtherList.Add(String.Format("{0} [{1}]", Con.Name.ToString, Con.GetType.ToString))
            End If
            ' Recursing after classification also captures controls nested inside group boxes, tab
            ' pages and panels.
            WriteControls(Con)
        Next

    End Sub

    Private Sub WriteList(ByVal sw As StreamWriter, ByVal AList As ArrayList, ByVal Caption As String)
        ' An empty list writes nothing, not even its caption; otherwise the list is sorted in
        ' place before writing.
        If AList.Count > 0 Then
            sw.WriteLine(String.Format("<{0}>", Caption))
            AList.Sort()
            For Index As Integer = 0 To AList.Count - 1
                sw.WriteLine(AList(Index))
            Next
            sw.WriteLine()
        End If
    End Sub

End Class
