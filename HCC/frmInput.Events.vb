' Handles the input form's events: it collects column, foundation, load and bolt input, hands it
' to the shared _Calculation object and runs the calculation. On Load, every editable control is
' wired to ControlChanged, so any edit clears the previous calculation, and _Calculation's DoClear
' event resets the result form through weg_alt. Btn_Cal drives the pipeline in a fixed order:
' RefreshValues, InputError, SetCalculationValues, then a freshly built load table, then
' _Calculation.Calculation. OK carries the outcome of each stage. Focus and tab handlers raise
' statusbarmessage with indexed _Stbtxt texts and pick the sketch shown in frmSkizze. Selecting a
' position in _DataList restores it into the form and recalculates it.
Imports HCC.Calculation
Imports System.Windows.Forms
Imports SellaVia.Data.StructurePosition
Imports SellaVia.Data
Imports SellaVia.GeneralFunctions
Imports XmlTools = SellaVia.GeneralCollection.XmlTools
Imports TransparencyColumn = ViewGraphic.STColumn
Imports HCCLib

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements IDataSelectedElementHandling

    ''' <summary>
    ''' Puts the result form into its "new calculation" state: the picture is hidden, _txtNewCal is
    ''' shown in Label1, del_stat is called and both result radio buttons are disabled. Nothing
    ''' happens while _frmResult is Nothing, and any exception raised while touching the result form
    ''' is caught and ignored, so callers carry on regardless.
    ''' </summary>
    Private Sub weg_alt()
        Try

            'neu 27.01.03:
            If _frmResult Is Nothing = False Then
                _frmResult.PictureBox1.Visible = False
                _frmResult.Label1.Text = _txtNewCal
                _frmResult.Label1.Visible = True
                _frmResult.del_stat()
                _frmResult.RBtn_MON.Enabled = False
                _frmResult.RBtn_END.Enabled = False
            End If
            'neu 27.01.03 

        Catch
        End Try
    End Sub

#Region "                  Controls Changes"

    ''' <summary>
    ''' Pushes only the value that belongs to the given edit into TransparencyColumn1; any other
    ''' sender is ignored.
    ''' </summary>
    Private Sub RefreshTransparencyColumn(ByVal sender As Object)

        If sender Is ReinCount_NumEdit Then
            TransparencyColumn1.Count = ReinCount_NumEdit.Value
        ElseIf sender Is StartAngle_NumEdit Then
            TransparencyColumn1.StartAngle = StartAngle_NumEdit.Value
        ElseIf sender Is deltaCover_NumEdit Then
            Dim cover As Single = deltaCover_NumEdit.Value
            ' A cover treated as zero (absolute value below 0.001) sets Cover to 4, and any other
            ' value sets 8: 0.0005 gives 4, while 0.5 or -0.002 give 8.
            If Math.Abs(cover) < 0.001 Then
                TransparencyColumn1.Cover = 4
            Else
                TransparencyColumn1.Cover = 8
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared handler for every input control wired in Load; any edit discards the stored
    ''' calculation so results never outlive the input they came from. It does nothing before
    ''' _Calculation exists.
    ''' </summary>
    Private Sub ControlChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _Calculation IsNot Nothing Then _Calculation.Clear()
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. Controls of a matched type get the handler; anything
    ''' else is treated as a container and searched further, so children of matched controls are not
    ''' visited. AddHandler attaches again on every call, so this must run only once per form, as
    ''' Load does.
    ''' </summary>
    Private Sub SetControls_ClearEvents(ByVal MainCon As Control)

        For Each co As Control In MainCon.Controls

            If TypeOf co Is SellaVia.Windows.NumEdit Then
                AddHandler co.TextChanged, AddressOf ControlChanged
            ElseIf TypeOf co Is TextBox Then
                AddHandler co.TextChanged, AddressOf ControlChanged
            ElseIf TypeOf co Is CheckBox Then
                AddHandler CType(co, CheckBox).CheckedChanged, AddressOf ControlChanged
            ElseIf TypeOf co Is RadioButton Then
                AddHandler CType(co, RadioButton).CheckedChanged, AddressOf ControlChanged
            ElseIf TypeOf co Is ComboBox Then
                AddHandler CType(co, ComboBox).SelectedIndexChanged, AddressOf ControlChanged
            Else
                SetControls_ClearEvents(co)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Same recursive walk as SetControls_ClearEvents, so that leaving any numeric edit or combo
    ''' box resets the status bar to _Stbtxt(0) through NumEdit_Leave.
    ''' </summary>
    Private Sub SetNumEdit_Leave(ByVal MainCon As Control)

        For Each co As Control In MainCon.Controls

            If TypeOf co Is SellaVia.Windows.NumEdit Then
                AddHandler co.Leave, AddressOf NumEdit_Leave
            ElseIf TypeOf co Is ComboBox Then
                AddHandler co.Leave, AddressOf NumEdit_Leave
            Else
                SetNumEdit_Leave(co)
            End If

        Next
    End Sub

#End Region

#Region "                  Calculation"
    ''' <summary>
    ''' Returns focus to the calculate button once a calculation reports completion.
    ''' </summary>
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        Btn_Cal.Focus()
    End Sub

    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        weg_alt()
    End Sub

    ''' <summary>
    ''' The concrete lists depend on HCC_TELRARIA. Each entered grade is kept if setting the text
    ''' back leaves the box non-empty; otherwise a default index is chosen.
    ''' </summary>
    Private Sub _Calculation_HCC_TELRARIA_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.HCC_TELRARIA_Changed
        ' The current grades are saved before the item lists are cleared, because clearing the
        ' items can drop the displayed text.
        Dim oldSt As String = cbConcreteST.Text
        Dim oldFu As String = cbConcreteFU.Text

        cbConcreteST.Items.Clear()
        cbConcreteFU.Items.Clear()

        If _Calculation.HCC_TELRARIA = 0 Then

            cbConcreteST.Items.Add("C30/37")
            cbConcreteST.Items.Add("C35/45")
            cbConcreteST.Items.Add("C40/50")
            cbConcreteST.Items.Add("C45/55")
            cbConcreteST.Items.Add("C50/60")

            cbConcreteFU.Items.Add("C20/25")
            cbConcreteFU.Items.Add("C25/30")
            cbConcreteFU.Items.Add("C30/37")
            cbConcreteFU.Items.Add("C35/45")
            cbConcreteFU.Items.Add("C40/50")
            cbConcreteFU.Items.Add("C45/55")
            cbConcreteFU.Items.Add("C50/60")

            ' Assigning the old text keeps the grade only if it still matches an entry. For
            ' example, C45/55 is missing from the short list used when HCC_TELRARIA is nonzero, so
            ' the box ends up empty and index 1 (C35/45) is selected; in the long list the
            ' fallback index 2 is C40/50.
            cbConcreteST.Text = oldSt
            If cbConcreteST.Text.Length = 0 Then
                cbConcreteST.SelectedIndex = 2
            End If

        Else

            cbConcreteST.Items.Add("C30/37")
            cbConcreteST.Items.Add("C35/45")
            cbConcreteST.Items.Add("C40/50")

            cbConcreteFU.Items.Add("C20/25")
            cbConcreteFU.Items.Add("C30/37")
            cbConcreteFU.Items.Add("C35/45")
            cbConcreteFU.Items.Add("C40/50")

            cbConcreteST.Text = oldSt
            If cbConcreteST.Text.Length = 0 Then
                cbConcreteST.SelectedIndex = 1
            End If

        End If

        ' The foundation box falls back to index 0, which is C20/25 in both lists.
        cbConcreteFU.Text = oldFu
        If cbConcreteFU.Text.Length = 0 Then
            cbConcreteFU.SelectedIndex = 0
        End If


    End Sub

    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The tab control is pinned to the top left corner and stretched to the form's client
        ' width.
        TabControl1.Left = 0
        TabControl1.Top = 0
        TabControl1.Width = Me.ClientSize.Width

        ' The circular-column group shares GroupBox6's position, so the two occupy the same place
        ' on the tab.
        GbCircleColumn.Location = GroupBox6.Location
        ' Handlers are attached before Restore_Values and SetDefaultValues run, so control changes
        ' made by those calls also reach ControlChanged and NumEdit_Leave.
        SetControls_ClearEvents(Me)
        SetNumEdit_Leave(Me)

        PBox5.Visible = False
        PBox6.Visible = False

        RadioButton5.Visible = False
        RadioButton6.Visible = False

        OK = False

        ' wTableInput is embedded as a borderless child form. TopLevel must be False before it is
        ' added to PanelTableInput, because WinForms refuses to add a top-level form to a
        ' container.
        wTableInput.FormBorderStyle = FormBorderStyle.None
        wTableInput.TopLevel = False
        wTableInput.Dock = DockStyle.Fill
        PanelTableInput.Controls.Add(wTableInput)

        ' The embedded table gets the same calculation and data element objects this form works
        ' on.
        wTableInput.Display(_Calculation, _DataElement)

        Restore_Values() 'neu 27.01.03 wegen Berechnungserlaubnis!
        SetDefaultValues()

        StructureComponent.SpecificationForNewPosition = _DataElement

    End Sub
#End Region

    ''' <summary>
    ''' Copies every input control into _Calculation. Clear runs first, so values from the previous
    ''' run do not mix with the new ones.
    ''' </summary>
    Private Sub SetCalculationValues()
        With _Calculation

            .Clear()

            'allgemeine
            .DataElement = _DataElement
            .Position = TextPosition.Text
            .Anzahl = Anz_NumEdit.Value

            'Stuetzenwerte
            .Stu_a = a_NumEdit.Value
            .Stu_b = b_NumEdit.Value
            .Stu_k = k_NumEdit.Value
            .Stu_h = h_NumEdit.Value

            ' Unchecked means a circular column, which takes reinforcement count, start angle and
            ' cover from its own edits; checked means a rectangular column, whose cover comes from
            ' deltaCoverRetangleColumn_NumEdit.
            If cbCircleColumn.Checked = False Then

                .CircleColumn_ReinCount = Convert.ToInt32(ReinCount_NumEdit.Value)
                .CircleColumn_StartAngle = Convert.ToSingle(StartAngle_NumEdit.Value)
                .deltaCover = Convert.ToSingle(deltaCover_NumEdit.Value)

            Else

                .deltaCover = Convert.ToSingle(deltaCoverRetangleColumn_NumEdit.Value)

            End If

            .Stu_Beton = cbConcreteST.Text

            'Fundamenwerte
            .Fu_d = hd_NumEdit.Value
            .Fu_c = c_NumEdit.Value
            ' Each of the four edge checkboxes writes a flag of 1 together with its distance, or a
            ' flag of 0 with a distance of 0; for example, unchecking cb_a2 sends r_ja = 0 and
            ' Fu_r = 0 whatever a2_NumEdit holds.
            If cb_a1.Checked Then
                .l_ja = 1
                .Fu_l = a1_NumEdit.Value
            Else : .l_ja = 0 : .Fu_l = 0
            End If
            If cb_a2.Checked Then
                .r_ja = 1
                .Fu_r = a2_NumEdit.Value
            Else : .r_ja = 0 : .Fu_r = 0
            End If
            If cb_a3.Checked Then
                .o_ja = 1
                .Fu_o = a3_NumEdit.Value
            Else : .o_ja = 0 : .Fu_o = 0
            End If
            If cb_a4.Checked Then
                .u_ja = 1
                .Fu_u = a4_NumEdit.Value
            Else : .u_ja = 0 : .Fu_u = 0
            End If

            .Fu_Beton = cbConcreteFU.Text

            'Lastfall-data
            If cb_WindDIN1055.Checked Then
                .Wind = 1
                .WindLast = MonW_NumEdit.Value
            Else : .Wind = 0
            End If
            If cb_Eigengew.Checked Then
                .EgGewicht = 1
            Else : .EgGewicht = 0
            End If

            .Mon_Sav = MonS_NumEdit.Value
            ' RadioButton1 to RadioButton8 map to Art_Bef 1 to 8, and RadioButton25 maps to 9; if
            ' none is checked, Art_Bef is not assigned here.
            If RadioButton1.Checked = True Then .Art_Bef = 1
            If RadioButton2.Checked = True Then .Art_Bef = 2
            If RadioButton3.Checked = True Then .Art_Bef = 3
            If RadioButton4.Checked = True Then .Art_Bef = 4
            If RadioButton5.Checked = True Then .Art_Bef = 5
            If RadioButton6.Checked = True Then .Art_Bef = 6
            If RadioButton7.Checked = True Then .Art_Bef = 7
            If RadioButton8.Checked = True Then .Art_Bef = 8
            If RadioButton25.Checked = True Then .Art_Bef = 9

            ' The same four radio buttons set both the numeric KoSta code (1 to 4) and the
            ' matching eBolzenTyp value.
            If RadioButton9.Checked = True Then .KoSta = 1
            If RadioButton10.Checked = True Then .KoSta = 2
            If RadioButton11.Checked = True Then .KoSta = 3
            If RadioButton12.Checked = True Then .KoSta = 4

            If RadioButton9.Checked Then
                .Bolzen_Typ = eBolzenTyp.HAB_H
            ElseIf RadioButton10.Checked Then
                .Bolzen_Typ = eBolzenTyp.HAB_S
            ElseIf RadioButton11.Checked Then
                .Bolzen_Typ = eBolzenTyp.HAB_MH
            ElseIf RadioButton12.Checked Then
                .Bolzen_Typ = eBolzenTyp.HAB_MS
            End If

            .Bolzen_Name = cb_HCCType.Text

            ' Both status objects receive the same selected bolt name.
            .Status_MON.SelectBolt = cb_HCCType.Text
            .Status_END.SelectBolt = cb_HCCType.Text

            ' Bar options are stored as codes: Bew_Zug 0 to 3 for none, d12, d14 and d16, and
            ' Bew_Quer 0 to 5 for none, d8, d10, d12, d14 and d16.
            If rd_Rhb_none.Checked Then .Bew_Zug = 0
            If rd_Rhb_d12.Checked Then .Bew_Zug = 1
            If rd_Rhb_d14.Checked Then .Bew_Zug = 2
            If rd_Rhb_d16.Checked Then .Bew_Zug = 3
            If rd_Qb_none.Checked Then .Bew_Quer = 0
            If rd_Qb_d8.Checked Then .Bew_Quer = 1
            If rd_Qb_d10.Checked Then .Bew_Quer = 2
            If rd_Qb_d12.Checked Then .Bew_Quer = 3
            If rd_Qb_d14.Checked Then .Bew_Quer = 4
            If rd_Qb_d16.Checked Then .Bew_Quer = 5
            If rd_Qb_VariA.Checked Then .Bew_Typ = 1
            If rd_Qb_VariB.Checked Then .Bew_Typ = 2

            ' Only the three listed norms are copied; any other value of _DataElement.Norm leaves
            ' .Norm untouched.
            Select Case _DataElement.Norm
                Case Data_Element.eNorm.DIN
                    .Norm = Data_Element.eNorm.DIN
                Case Data_Element.eNorm.EC2_GER
                    .Norm = Data_Element.eNorm.EC2_GER
                Case Data_Element.eNorm.EC2_ITA
                    .Norm = Data_Element.eNorm.EC2_ITA
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Validates the input before calculating. OK starts as True and msgList is emptied; each radio
    ''' group with nothing checked records its error code. Only the first failing group switches to
    ''' tab 3 and shows a message box, because OK is False afterwards. If neither group has a
    ''' selection, both 1001 and 1002 are recorded but only _msgText(0) is shown.
    ''' </summary>
    Private Sub InputError()
        Dim IsSomeChecked As Boolean
        OK = True
        _Calculation.msgList.Clear()

        'Neue Fehlermeldung Wenn keine RadioButtons gecheckt sind
        IsSomeChecked = False
        For Each C As Control In GroupBox6.Controls
            If TypeOf C Is RadioButton Then
                Dim Ra As RadioButton = CType(C, RadioButton)
                If Ra.Checked Then
                    IsSomeChecked = True
                    Exit For
                End If
            End If
        Next
        If Not IsSomeChecked Then
            _Calculation.msgList.SetError(1001)

            If OK Then
                TabControl1.SelectedIndex = 3

                MessageBox.Show(_msgText(0), _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)

                OK = False
            End If
        End If

        IsSomeChecked = False
        For Each C As Control In GroupBox7.Controls
            If TypeOf C Is RadioButton Then
                Dim Ra As RadioButton = CType(C, RadioButton)
                If Ra.Checked Then
                    IsSomeChecked = True
                    Exit For
                End If
            End If
        Next
        If Not IsSomeChecked Then
            _Calculation.msgList.SetError(1002)

            If OK Then
                TabControl1.SelectedIndex = 3

                MessageBox.Show(_msgText(1), _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)

                OK = False
            End If
        End If

        ' The message list is refreshed only when at least one error was recorded.
        If Not OK Then _Calculation.msgList.Update()
    End Sub

    ''' <summary>
    ''' Runs the full calculation. RefreshValues comes before validation, and SetCalculationValues
    ''' and the load table are built only when InputError leaves OK set to True.
    ''' </summary>
    Private Sub Calculation()

        RefreshValues()

        InputError()

        If Not OK Then Return

        '**********   Calculation **********
        SetCalculationValues()

        Dim LF As LoadCase
        Dim r As DataLoadTable
        ' A new load table is attached to _Calculation on every run, before it is filled. The
        ' stored loads are copied field by field into new LoadCase objects, so they are not added
        ' to the table directly.
        r = New DataLoadTable
        _Calculation.DataLoadTable = r
        For i As Integer = 0 To _DataElement.Loads.Count - 1
            LF = New LoadCase
            LF.Commend = _DataElement.Loads(i).Commend
            LF.N = _DataElement.Loads(i).N
            LF.Vx = _DataElement.Loads(i).Vx
            LF.Vy = _DataElement.Loads(i).Vy
            LF.Mx = _DataElement.Loads(i).Mx
            LF.My = _DataElement.Loads(i).My
            r.Add(LF)
        Next
        ' The mounting case built from the Mon edits is appended last and carries no Commend. With
        ' three stored loads, for example, the table holds four cases and the mounting case sits
        ' at index 3.
        LF = New LoadCase
        LF.N = Convert.ToDouble(MonN_NumEdit.Value)
        LF.Vx = Convert.ToDouble(MonVx_NumEdit.Value)
        LF.Vy = Convert.ToDouble(MonVy_NumEdit.Value)
        LF.Mx = Convert.ToDouble(MonMx_NumEdit.Value)
        LF.My = Convert.ToDouble(MonMy_NumEdit.Value)
        r.Add(LF)

        _Calculation.Mon_Sav = Convert.ToDouble(MonS_NumEdit.Value)

        _Calculation.Calculation()
        ' OK now reflects the calculation's own result rather than input validation.
        OK = _Calculation.Ok

    End Sub

    ''' <summary>
    ''' Friend so that DataSelectedElementChanged can trigger a calculation directly. The wait
    ''' cursor is shown only for the duration of Calculation.
    ''' </summary>
    Friend Sub Btn_Cal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cal.Click
        Cursor.Current = Cursors.WaitCursor
        Calculation()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Any change in the bracing and bolt-type radio buttons or the cross-bar diameters
    ''' re-evaluates the tabs through set_Tab.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, _
    RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged, _
    RadioButton8.CheckedChanged, RadioButton9.CheckedChanged, RadioButton10.CheckedChanged, RadioButton11.CheckedChanged, _
    RadioButton12.CheckedChanged, rd_Qb_none.CheckedChanged, rd_Qb_d8.CheckedChanged, rd_Qb_d10.CheckedChanged, _
    rd_Qb_d12.CheckedChanged, rd_Qb_d14.CheckedChanged, rd_Qb_d16.CheckedChanged

        set_Tab()
    End Sub

    ''' <summary>
    ''' The two bar kinds exclude each other: clicking a Rhb diameter resets the Qb choice to none,
    ''' and rd_Qb_Click does the reverse. Because these are Click handlers, the programmatic Checked
    ''' changes they make do not fire each other in turn.
    ''' </summary>
    Private Sub rd_Rhb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_Rhb_d12.Click, rd_Rhb_d14.Click, rd_Rhb_d16.Click
        rd_Qb_none.Checked = True
    End Sub

    Private Sub rd_Qb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_Qb_d8.Click, rd_Qb_d10.Click, rd_Qb_d12.Click, rd_Qb_d14.Click, rd_Qb_d16.Click
        rd_Rhb_none.Checked = True
    End Sub

    ''' <summary>
    ''' Each edge checkbox both re-evaluates the tabs and redraws the edges; cb_a2 to cb_a4 below do
    ''' the same.
    ''' </summary>
    Private Sub cb_a1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_a1.CheckedChanged
        set_Tab()
        zeig_raender()
    End Sub

    Private Sub cb_a2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_a2.CheckedChanged
        set_Tab()
        zeig_raender()
    End Sub

    Private Sub cb_a3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_a3.CheckedChanged
        set_Tab()
        zeig_raender()
    End Sub

    Private Sub cb_a4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_a4.CheckedChanged
        set_Tab()
        zeig_raender()
    End Sub

    Private Sub cb_WindDIN1055_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_WindDIN1055.CheckedChanged
        set_Tab()
    End Sub

    ''' <summary>
    ''' Showing the load picture is tied to Click, so it follows a user click, while CheckedChanged
    ''' alone only re-evaluates the tabs.
    ''' </summary>
    Private Sub cb_WindDIN1055_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_WindDIN1055.Click
        zeig_last(16)
    End Sub

    Private Sub cb_Eigengew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Eigengew.CheckedChanged
        set_Tab()
    End Sub

    Private Sub cb_Eigengew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Eigengew.Click
        zeig_last(15)
    End Sub

    Private Sub cbCircleColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCircleColumn.CheckedChanged
        set_Tab()
    End Sub

    ''' <summary>
    ''' Checking the box (a rectangular column) also selects RadioButton1.
    ''' </summary>
    Private Sub cbCircleColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCircleColumn.Click
        If cbCircleColumn.Checked Then

            draw_stu(True, True, False, False, False, False, False)
            RadioButton1.Checked = True

        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(True, False, False, False, False, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Focus handlers like this one raise statusbarmessage with a fixed _Stbtxt index per control;
    ''' NumEdit_Leave restores index 0.
    ''' </summary>
    Private Sub TextPosition_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPosition.Enter, TextPosition.Click
        RaiseEvent statusbarmessage(_Stbtxt(1))

    End Sub

    Private Sub Anz_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Anz_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(2))
    End Sub

    Private Sub a_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles a_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(3))
        ' A rectangular column (box checked) highlights dimension a in the sketch; a circular one
        ' highlights the diameter D.
        If cbCircleColumn.Checked = True Then
            draw_stu(True, False, False, False, False, False, False)
        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(False, False, False, False, False, False, True)
        End If
    End Sub
    
    ''' <summary>
    ''' Attached at run time by SetNumEdit_Leave rather than through Handles.
    ''' </summary>
    Private Sub NumEdit_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent statusbarmessage(_Stbtxt(0))
    End Sub
    
    Private Sub b_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(4))
        If cbCircleColumn.Checked = True Then
            draw_stu(False, True, False, False, False, False, False)
        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(False, False, False, False, False, False, True)
        End If
    End Sub

    Private Sub a1_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles a1_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(5))
        If cbCircleColumn.Checked = True Then
            draw_stu(False, False, True, False, False, False, False)
        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(False, False, True, False, False, False, False)
        End If
    End Sub

    Private Sub a2_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles a2_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(6))
        If cbCircleColumn.Checked = True Then
            draw_stu(False, False, False, True, False, False, False)
        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(False, False, False, True, False, False, False)
        End If
    End Sub

    Private Sub a3_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles a3_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(7))
        If cbCircleColumn.Checked = True Then
            draw_stu(False, False, False, False, True, False, False)
        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(False, False, False, False, True, False, False)
        End If
    End Sub

    Private Sub a4_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles a4_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(8))
        If cbCircleColumn.Checked = True Then
            draw_stu(False, False, False, False, False, True, False)
        End If
        If cbCircleColumn.Checked = False Then
            draw_stu(False, False, False, False, False, True, False)
        End If
    End Sub

    ''' <summary>
    ''' draw_h is called with exactly one flag set, chosen by the edit that received focus;
    ''' hd_NumEdit and c_NumEdit below use the second and third flag.
    ''' </summary>
    Private Sub h_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles h_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(9))
        draw_h(True, False, False)
    End Sub

    Private Sub hd_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hd_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(10))
        draw_h(False, True, False)
    End Sub

    Private Sub c_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(11))
        draw_h(False, False, True)
    End Sub

    Private Sub k_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles k_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(12))
        draw_Kante()
    End Sub

    Private Sub MonN_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonN_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(13))
    End Sub

    Private Sub MonVx_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonVx_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(14))
    End Sub

    Private Sub MonVy_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonVy_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(15))
    End Sub

    Private Sub MonMx_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonMx_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(16))
    End Sub

    Private Sub MonMy_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonMy_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(17))
    End Sub

    Private Sub MonS_NumEdit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonS_NumEdit.Enter
        RaiseEvent statusbarmessage(_Stbtxt(18))
    End Sub

    Private Sub TextPosBem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPosBem.Enter, TextPosBem.Click
        RaiseEvent statusbarmessage(_Stbtxt(29))
    End Sub

    Private Sub cbConcreteST_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbConcreteST.Enter, cbConcreteFU.Enter
        RaiseEvent statusbarmessage(_Stbtxt(30))
    End Sub

    ''' <summary>
    ''' Besides the status text, shows the bolt list in the sketch and picks picture 1 to 4 to match
    ''' the checked bolt-type radio button.
    ''' </summary>
    Private Sub cb_HCCType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_HCCType.Enter
        RaiseEvent statusbarmessage(_Stbtxt(31))
        _frmSkizze.ListBox1.Visible = True
        If RadioButton9.Checked Then zeig_Bild(1)
        If RadioButton10.Checked Then zeig_Bild(2)
        If RadioButton11.Checked Then zeig_Bild(3)
        If RadioButton12.Checked Then zeig_Bild(4)
    End Sub

    ''' <summary>
    ''' The sketch is updated with the newly selected bolt name.
    ''' </summary>
    Private Sub cb_HCCType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_HCCType.SelectedIndexChanged
        zeig_Bolzen(cb_HCCType.Text)
    End Sub

    ''' <summary>
    ''' Keeps the sketch window in step with the active tab, and returns early until frmSkizze
    ''' exists. The bolt list shows on tab 3, and on other tabs only once a bolt has been selected.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If frmSkizze Is Nothing Then Return

        If TabControl1.SelectedIndex = 3 Then
            frmSkizze.ListBox1.Visible = True
        Else
            frmSkizze.ListBox1.Visible = Not _Calculation.SelectedBolt Is Nothing
        End If

        ' Tabs 0, 1 and 4 show picture 0 and raise ChangedVisible with True, tab 2 shows picture 0
        ' and raises it with False, and tab 3 shows the picture for the checked bolt type.
        Select Case TabControl1.SelectedIndex
            Case 0, 1, 4
                RaiseEvent ChangedVisible(Me, True)
                zeig_Bild(0)
            Case 2
                zeig_Bild(0)
                RaiseEvent ChangedVisible(Me, False)
            Case 3
                RaiseEvent ChangedVisible(Me, True)
                frmSkizze.ListBox1.Visible = True
                If RadioButton9.Checked Then zeig_Bild(1)
                If RadioButton10.Checked Then zeig_Bild(2)
                If RadioButton11.Checked Then zeig_Bild(3)
                If RadioButton12.Checked Then zeig_Bild(4)
        End Select
    End Sub

    ''' <summary>
    ''' Stores the current position in _DataList under the text in TextPosition. An existing element
    ''' with that name is replaced only after the user answers Yes; otherwise a new element is
    ''' added. RefreshValues runs first in both paths, so the stored element reflects the controls,
    ''' and answering No stores nothing.
    ''' </summary>
    Private Sub btnPosInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPosInsert.Click
        Dim Element As SellaVia.Data.StructureElement = _DataList.CurrentComponentContains(TextPosition.Text)

        If Element IsNot Nothing Then
            If MessageBox.Show(_msgText(2), _Language.CommentStr, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                RefreshValues()
                _DataList.ReplaceElement(Element, _DataElement, True)
            End If
        Else
            RefreshValues()
            _DataList.AddElement(_DataElement)
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the tab-dependent sketch state whenever the form becomes visible again, by calling
    ''' the tab handler directly.
    ''' </summary>
    Private Sub frmInput_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            If frmSkizze IsNot Nothing Then
                TabControl1_SelectedIndexChanged(Me, EventArgs.Empty)
            End If
        End If
    End Sub


    '********************************************************************************************************


    Private Sub btnContinue_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue_BT.Click, btnContinue_LastM.Click, btnContinue_LastE.Click, btnContinue_HCC.Click, btnBack_LastE.Click, btnBack_LastM.Click, btnBack_HCC.Click, btnBack_Bew.Click

        ' Navigation buttons share one handler: a Tag of "continue" moves one tab forward, and any
        ' other Tag moves one tab back.
        If Convert.ToString(CType(sender, Button).Tag) = "continue" Then
            TabControl1.SelectedIndex = TabControl1.SelectedIndex + 1
        Else
            TabControl1.SelectedIndex = TabControl1.SelectedIndex - 1
        End If

    End Sub

#Region "Picture-Boxes als Button"

    Private Sub PBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBox1.Click, PBox2.Click, PBox3.Click, PBox4.Click, PBox5.Click, PBox6.Click, PBox7.Click, PBox8.Click, PBox13.Click

        ' The case number is parsed from the control's name, so PBox13 gives 13 and selects
        ' RadioButton25. These picture boxes must keep the PBox-plus-number naming, or
        ' Convert.ToInt32 throws.
        Select Case Convert.ToInt32(CType(sender, PictureBox).Name.Replace("PBox", ""))
            Case 1
                RadioButton1.Checked = True
            Case 2
                RadioButton2.Checked = True
            Case 3
                RadioButton3.Checked = True
            Case 4
                RadioButton4.Checked = True
            Case 5
                RadioButton5.Checked = True
            Case 6
                RadioButton6.Checked = True
            Case 7
                RadioButton7.Checked = True
            Case 8
                RadioButton8.Checked = True
            Case 13
                RadioButton25.Checked = True
        End Select

    End Sub

    Private Sub PBox9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBox9.Click, PBox10.Click, PBox11.Click, PBox12.Click

        ' Same name-to-number mapping for the four bolt-type pictures, PBox9 to PBox12, which
        ' select RadioButton9 to RadioButton12.
        Select Case Convert.ToInt32(CType(sender, PictureBox).Name.Replace("PBox", ""))
            Case 9
                RadioButton9.Checked = True
            Case 10
                RadioButton10.Checked = True
            Case 11
                RadioButton11.Checked = True
            Case 12
                RadioButton12.Checked = True
        End Select
    End Sub

#End Region

    Private Sub frmInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' The help topic is derived from the active tab: tab 0 gives 1300 + 1 * 10 = 1310, and
            ' tab 3 gives 1340.
            Dim HelpTopicNumber As Integer = 1300 + (TabControl1.SelectedIndex + 1) * 10
            Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, HelpTopicNumber.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Validated updates the column preview once the user leaves the edit.
    ''' </summary>
    Private Sub ReinCount_NumEdit_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReinCount_NumEdit.Validated
        RefreshTransparencyColumn(ReinCount_NumEdit)
    End Sub

    Private Sub ReinCount_NumEdit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReinCount_NumEdit.TextChanged
        ' TextChanged refreshes only while the edit is not focused, which covers values set from
        ' code; text typed by the user reaches the preview through Validated. The StartAngle and
        ' deltaCover handlers below follow the same pattern.
        If ReinCount_NumEdit.Focused = False Then
            RefreshTransparencyColumn(ReinCount_NumEdit)
        End If
    End Sub

    Private Sub StartAngle_NumEdit_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAngle_NumEdit.Validated
        RefreshTransparencyColumn(StartAngle_NumEdit)
    End Sub

    Private Sub StartAngle_NumEdit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAngle_NumEdit.TextChanged
        If StartAngle_NumEdit.Focused = False Then
            RefreshTransparencyColumn(StartAngle_NumEdit)
        End If
    End Sub

    Private Sub deltaCover_NumEdit_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deltaCover_NumEdit.Validated
        RefreshTransparencyColumn(deltaCover_NumEdit)
    End Sub

    Private Sub deltaCover_NumEdit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deltaCover_NumEdit.TextChanged
        If deltaCover_NumEdit.Focused = False Then
            RefreshTransparencyColumn(deltaCover_NumEdit)
        End If
    End Sub

    Private Sub ShowPictureProvider1_ShowPicture(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowPictureProvider1.ShowPicture
        Try

            ' The picture number assigned to the sender selects the action by range: below 100 it
            ' is a direct picture number, 100 to 199 is a load picture offset by 100 (115 calls
            ' zeig_last(15)), 200 to 299 shows the variant picture 6 or 7, and 300 to 399 depends
            ' on the Qb choice and on the sender. Values of 400 or more do nothing, and any
            ' exception is caught and ignored.
            Dim ind As Integer = Convert.ToInt32(ShowPictureProvider1.GetShowPictureNumber(sender))
            Select Case ind
                Case Is < 100
                    zeig_Bild(ind)

                Case Is < 200
                    zeig_last(ind - 100)

                Case Is < 300
                    If rd_Qb_VariA.Checked Then zeig_Bild(6)
                    If rd_Qb_VariB.Checked Then zeig_Bild(7)
                Case Is < 400
                    ' With no cross bar selected, the neutral picture 0 is shown; otherwise the
                    ' picture follows whichever variant radio button raised the event.
                    If rd_Qb_none.Checked Then
                        zeig_Bild(0)
                    Else
                        If sender Is rd_Qb_VariA Then
                            zeig_Bild(6)
                        ElseIf sender Is rd_Qb_VariB Then
                            zeig_Bild(7)
                        End If
                    End If

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reacts only when the newly selected data element is a StructurePosition. The result form is
    ''' reset first, then the position's data is restored into the controls and calculated through
    ''' the same path as the calculate button.
    ''' </summary>
    Public Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements IDataSelectedElementHandling.DataSelectedElementChanged

        If TypeOf _DataList.SelectedElement Is SellaVia.Data.StructurePosition Then
            weg_alt()

            RestoreData(_DataList.SelectedElement)
            Btn_Cal_Click(Btn_Cal, EventArgs.Empty)

        End If


    End Sub

    ''' <summary>
    ''' The explorer renames the selected position through its Text; the data reports that as
    ''' "(type).TextChanged", and Apply pos. then stores the position under its new name.
    ''' </summary>
    Private Sub _DataList_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles _DataList.PropertyChanged
        ' Keeps the position text box in step when the selected position's Text changes.
        If e.PropertyName.EndsWith(".TextChanged") AndAlso TypeOf _DataList.SelectedElement Is SellaVia.Data.StructurePosition Then
            TextPosition.Text = _DataList.SelectedElement.Text
        End If
    End Sub

End Class
