Imports SellaVia.Data

''' <summary>
''' Tests frmInput and CalHCC. A position entered in the form is stored and restored with identical
''' inputs, and the calculation's input file carries the code of each norm. Each test sets the
''' shared position tag and language, and Dispose undoes the shared state.
''' </summary>
Public Class HccTests
  Implements IDisposable

  ''' <summary>
  ''' The calculation writes its files, among them "input", where the norm test reads them through
  ''' Dir.
  ''' </summary>
  Private ReadOnly _Work As New WorkingFolder
  ''' <summary>
  ''' Field initializers run before the constructor body, so this captures the shared tag before it
  ''' is overwritten; Dispose restores it for other test classes.
  ''' </summary>
  Private ReadOnly _PositionTag As String = StructurePosition.PositionTag

  Public Sub New()
    ' The test runner's product name has blanks, which no XML tag may hold.
    StructurePosition.PositionTag = "HCC_CALCULATION"
    ' The texts (messages of the calculation) are loaded when the language changes.
    SellaVia.Language.Obj.SetLanguage(SellaVia.Language.eLanguage.English, True)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' frmInput makes its position the template of every new position, shared by all.
    StructureComponent.SpecificationForNewPosition = Nothing
    StructurePosition.PositionTag = _PositionTag
    _Work.Dispose()
  End Sub

  ''' <summary>
  ''' Find with True also searches nested containers; index 0 throws IndexOutOfRangeException if no
  ''' control has the name, and the CType throws if the type differs.
  ''' </summary>
  Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
    Return CType(frm.Controls.Find(name, True)(0), T)
  End Function

  ' Every named input of the form: texts of the boxes and lists, states of the check and radio buttons.
  Private Shared Function Inputs(ByVal parent As Control) As String
    ' The walk is depth-first over the Controls collections, so two calls on the same form list
    ' the controls in the same order, and one string equality compares every input.
    Dim s As String = ""
    For Each c As Control In parent.Controls
      ' Continue For also skips the recursion, so the controls inside an unnamed container are
      ' left out.
      If c.Name.Length = 0 Then Continue For
      If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then s &= c.Name & "=" & c.Text & ";"
      If TypeOf c Is CheckBox Then s &= c.Name & "=" & CType(c, CheckBox).Checked.ToString & ";"
      If TypeOf c Is RadioButton Then s &= c.Name & "=" & CType(c, RadioButton).Checked.ToString & ";"
      s &= Inputs(c)
    Next
    Return s
  End Function

  <Fact>
  Public Sub PositionStoredInTheProjectAndSelectedAgainShowsTheSameValues()
    Dim calc As New CalHCC
    Dim data As New SolutionData
    Dim frm As New frmInput
    frm.frmSkizze = New frmSkizze
    frm.frmResult = New frmResult
    frm.Norm = Data_Element.eNorm.EC2_GER
    frm.Display(data, calc)

    Ctl(Of TextBox)(frm, "TextPosition").Text = "P 7"
    Ctl(Of TextBox)(frm, "TextPosBem").Text = "Hall 2"
    Ctl(Of TextBox)(frm, "Anz_NumEdit").Text = "3"
    Ctl(Of TextBox)(frm, "a_NumEdit").Text = (0.45).ToString
    Ctl(Of TextBox)(frm, "b_NumEdit").Text = (0.35).ToString
    Ctl(Of TextBox)(frm, "k_NumEdit").Text = "20"
    Ctl(Of ComboBox)(frm, "cbConcreteST").SelectedIndex = 1
    Ctl(Of CheckBox)(frm, "cb_a1").Checked = True
    Ctl(Of TextBox)(frm, "a1_NumEdit").Text = (0.25).ToString
    Ctl(Of CheckBox)(frm, "cb_a3").Checked = True
    Ctl(Of TextBox)(frm, "a3_NumEdit").Text = (0.4).ToString
    Ctl(Of ComboBox)(frm, "cbConcreteFU").SelectedIndex = 3
    Ctl(Of CheckBox)(frm, "cb_Eigengew").Checked = False
    Ctl(Of TextBox)(frm, "MonW_NumEdit").Text = (0.7).ToString
    Ctl(Of TextBox)(frm, "MonN_NumEdit").Text = "12"
    Ctl(Of TextBox)(frm, "MonMy_NumEdit").Text = "-4"
    Ctl(Of RadioButton)(frm, "RadioButton3").Checked = True
    Ctl(Of RadioButton)(frm, "RadioButton10").Checked = True
    Ctl(Of ComboBox)(frm, "cb_HCCType").Text = "HAB S24"
    Ctl(Of RadioButton)(frm, "rd_Qb_d10").Checked = True
    Ctl(Of RadioButton)(frm, "rd_Qb_VariB").Checked = True
    ' The load cases live in LocalData rather than in the controls, so they are checked apart from
    ' Inputs.
    frm.LocalData.Loads(0).N = 50
    ' An apostrophe, angle brackets and an ampersand test that the comment survives storage as
    ' XML.
    frm.LocalData.Loads(0).Commend = "it's <a> & b"
    ' The norm chosen again keeps the load cases.
    frm.Norm = Data_Element.eNorm.EC2_GER
    Assert.Equal(50.0, frm.LocalData.Loads(0).N)
    Dim entered As String = Inputs(frm)
    Assert.Contains("cb_HCCType=HAB S24;", entered)

    Ctl(Of Button)(frm, "btnPosInsert").PerformClick()
    ' Resetting the form, and N to 0, makes the form differ from the entered state, so the
    ' equality after RestoreData can only come from the stored element.
    frm.SetDefaultValues()
    Assert.Equal((0.3).ToString, Ctl(Of TextBox)(frm, "a_NumEdit").Text)
    frm.LocalData.Loads(0).N = 0
    Assert.NotEqual(entered, Inputs(frm))

    ' Finds the stored element by the position text entered above.
    Dim stored = CType(data.CurrentComponentContains("P 7"), Data_Element)
    frm.RestoreData(stored)
    Assert.Equal(entered, Inputs(frm))
    Assert.Equal(50.0, frm.LocalData.Loads(0).N)
    Assert.Equal("it's <a> & b", frm.LocalData.Loads(0).Commend)
    frm.Close()
  End Sub

  ' The norm code closes line 6 of each bolt-size block and its last line: 1 for the Eurocode,
  ' blank for DIN 1045-1.
  <Theory>
  <InlineData(Data_Element.eNorm.DIN, "")>
  <InlineData(Data_Element.eNorm.EC2_GER, "1")>
  <InlineData(Data_Element.eNorm.EC2_ITA, "1")>
  Public Sub InputFileCarriesTheNormCodeOfEachSelectableNorm(ByVal norm As Data_Element.eNorm, ByVal code As String)
    Dim calc As New CalHCC
    With calc
      .Norm = norm
      .Stu_a = 0.4 : .Stu_b = 0.4 : .Stu_h = 3 : .Stu_Beton = "C30/37"
      .Fu_d = 0.8 : .Fu_c = 25 : .Fu_Beton = "C25/30"
      .Art_Bef = 1 : .KoSta = 1 : .Bolzen_Typ = eBolzenTyp.HAB_H : .Bolzen_Name = "Auto"
      .DataLoadTable = New DataLoadTable
      ' Two default load cases; Calculation then writes "input" into the working folder.
      .DataLoadTable.Add(New LoadCase)
      .DataLoadTable.Add(New LoadCase)
      .Calculation()
    End With

    Dim lines = File.ReadAllLines(Path.Combine(_Work.Dir, "input"))
    ' Range(13, Length-16) covers indexes 13 to Length-4, so i+2 stays inside the array. A block
    ' starts at a line "    1" with "    2" two lines further, and five blocks are expected.
    Dim starts = Enumerable.Range(13, lines.Length - 16).Where(Function(i) lines(i) = "    1" AndAlso lines(i + 2) = "    2").ToList()
    Assert.Equal(5, starts.Count)
    ' Adds Length-3 as an end marker, so the last block's final line, Length-4, is found as
    ' starts(b+1)-1 like the others.
    starts.Add(lines.Length - 3)
    For b As Integer = 0 To 4
      Assert.Equal(code, lines(starts(b) + 5).Substring(60).Trim)
      Assert.Equal(code, lines(starts(b + 1) - 1).Substring(10).Trim)
    Next
  End Sub

End Class
