Imports System.Reflection

Public Class WindowsUseTests

  ' A WithEvents control compiles to a property of its name.
  Private Shared Function Control(Of T)(form As Object, name As String) As T
    Return CType(form.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(form), T)
  End Function

  ' Copy ends each row with CR alone, and paste must split there again; rows pasted from a
  ' spreadsheet end with CR LF, which gives no blank row in between.
  <Fact>
  Public Sub PastedRowsEndedByCarriageReturnAreSeparateRows()
    Dim table As New HCC.ClipboardTable(New TextBox With {.Multiline = True}, New DataGrid)
    table.TextBox.Text = "a" & vbTab & "100" & vbCr & "b" & vbTab & "80" & vbCr
    table.Parse()
    Assert.Equal(2, table.StringList.Count)
    Assert.Equal("80", table.StringList(1)(1))
    table.TextBox.Text = "a" & vbTab & "100" & vbCrLf & "b" & vbTab & "80" & vbCrLf
    table.Parse()
    Assert.Equal(2, table.StringList.Count)
  End Sub

  ' The load list sends the grid no change notice; an appended load case must still become a row
  ' of the grid (GetCellBounds reads the grid's own rows).
  <Fact>
  Public Sub AppendedLoadCaseIsARowOfTheLoadTable()
    Dim element As New HCC.Data_Element With {.Norm = HCC.Data_Element.eNorm.EC2_GER}
    Dim form As New HCC.frmTableInput
    form.Display(Nothing, element)
    Application.DoEvents()
    Control(Of Button)(form, "Btn_AddRow").PerformClick()
    Assert.Equal(2, element.Loads.Count)
    Assert.True(Control(Of DataGrid)(form, "DataGrid_LoadTable").GetCellBounds(1, 1).Height > 0)
    form.Close()
  End Sub

  ' A group node filters the shoe view empty; the bolt chosen next must still be listed in the grid
  ' (Mono's grid throws when moved to its first cell while it shows no row).
  <Fact>
  Public Sub ShoeChosenAfterAGroupIsListed()
    Dim form As New HCC.frmViewShoes
    form.Show()
    Application.DoEvents()
    ' Activation binds the grid; under xvfb-run no window manager activates a window.
    form.GetType.GetMethod("frmViewShoes_Activated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, EventArgs.Empty})
    Dim tree = Control(Of TreeView)(form, "TreeView1")
    tree.SelectedNode = tree.Nodes(0).Nodes(0)
    tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes(1)
    Dim grid = Control(Of DataGrid)(form, "DataGrid1")
    Assert.Equal("HAB H20", grid(0, 0).ToString)
    Assert.True(grid.GetCellBounds(0, 0).Height > 0)
    form.Close()
  End Sub
End Class
