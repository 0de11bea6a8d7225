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
    ' Loading binds the grid: under xvfb-run Mono raises no Activated.
    Dim form As New HCC.frmViewShoes
    form.Show()
    Application.DoEvents()
    Dim tree = Control(Of TreeView)(form, "TreeView1")
    tree.SelectedNode = tree.Nodes(0).Nodes(0)
    tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes(1)
    Dim grid = Control(Of DataGrid)(form, "DataGrid1")
    Assert.Equal("HAB H20", grid(0, 0).ToString)
    Assert.True(grid.GetCellBounds(0, 0).Height > 0)
    form.Close()
  End Sub

  ' An OK that fails on a formula (L1/L3 with L3 = 0) keeps the wizard open; the next OK, without
  ' that formula, writes just the listed combinations.
  <Fact>
  Public Sub OkAfterAFailedOkWritesOnlyTheListedCombinations()
    Dim wizard As New HCC.LoadCombi_Wizard_2
    wizard.Loads(0).N = 100
    wizard.Loads.Add(New HCC.LoadCase With {.N = -30})
    wizard.Loads.Add(New HCC.LoadCase)
    Dim element As New HCC.Data_Element With {.Norm = HCC.Data_Element.eNorm.EC2_GER}
    element.Loads.LoadCombiWizard = wizard
    Dim form As New HCC.frmLoadCaseWizard_2
    Dim t As New Timer With {.Interval = 200}
    AddHandler t.Tick, Sub()
                         t.Stop()
                         For Each formula In {"1.35*L1+1.5*L2", "(L1+L2)*1.2", "L1-L2", "L1/L3"}
                           Control(Of TextBox)(form, "TextBox_Combi").Text = formula
                           Control(Of Button)(form, "Btn_Insert").PerformClick()
                         Next
                         Control(Of Button)(form, "Btn_OK").PerformClick()
                         Control(Of Button)(form, "Btn_Delete").PerformClick()
                         Control(Of Button)(form, "Btn_OK").PerformClick()
                       End Sub
    t.Start()
    Assert.Equal(DialogResult.OK, form.Display(Nothing, element))
    Assert.Equal({90.0, 84.0, 130.0}, form.Loads.Cast(Of HCC.LoadCase).Select(Function(l) l.N).ToArray())
  End Sub

  ' Cancel after an OK that failed on a formula (L1/L2 with L2 = 0) leaves the stored wizard. With
  ' two rows, "L12" names no load case and is refused, not read as L1 followed by 2.
  <Fact>
  Public Sub CancelAfterRefusedOksKeepsTheStoredWizard()
    Dim wizard As New HCC.LoadCombi_Wizard_2
    wizard.Loads(0).N = 100
    wizard.Loads.Add(New HCC.LoadCase)
    Dim element As New HCC.Data_Element With {.Norm = HCC.Data_Element.eNorm.EC2_GER}
    element.Loads.LoadCombiWizard = wizard
    Dim form As New HCC.frmLoadCaseWizard_2
    Dim refused As Boolean = False
    Dim closer As New Timer With {.Interval = 200}
    AddHandler closer.Tick, Sub()
                              For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If f.Modal AndAlso f IsNot form Then f.Close() : refused = True
                              Next
                            End Sub
    Dim t As New Timer With {.Interval = 200}
    AddHandler t.Tick, Sub()
                         t.Stop()
                         Control(Of TextBox)(form, "TextBox_Combi").Text = "L1/L2"
                         Control(Of Button)(form, "Btn_Insert").PerformClick()
                         Control(Of Button)(form, "Btn_OK").PerformClick()
                         Control(Of Button)(form, "Btn_Delete").PerformClick()
                         closer.Start()
                         Control(Of TextBox)(form, "TextBox_Combi").Text = "L12"
                         Control(Of Button)(form, "Btn_Insert").PerformClick()
                         closer.Stop()
                         Control(Of Button)(form, "Btn_Cancel").PerformClick()
                       End Sub
    t.Start()
    Assert.Equal(DialogResult.Cancel, form.Display(Nothing, element))
    Assert.True(refused)
    Assert.Same(wizard, element.Loads.LoadCombiWizard)
  End Sub
End Class
