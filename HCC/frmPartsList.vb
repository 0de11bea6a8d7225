' Shows a parts list in three read-only grids (positions, HAB sums, HCC sums) and lets the user
' pick a selection type before printing or previewing. Display binds the grids to a PartsList's
' tables, keeps the list and print document in fields, and runs the form modally. The load handler
' restores saved layout and selection and then calls SetLanguage, which loads captions and
' rebuilds the grid styles. After the dialog closes, the caller reads DialogResult, DoPrint and
' the list's SelectTyp.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports SellaVia

Public Class frmPartsList
  Private WithEvents _PrintDocument As PrintDocument
  ''' <summary>
  ''' The Changed event is handled through WithEvents, so assigning Nothing to this field on closing
  ''' detaches that handler.
  ''' </summary>
  Private WithEvents _Language As Language = Language.Obj


  ''' <summary>
  ''' Set by the print and preview handler: True only when the Print button (or the toolbar's print
  ''' entry) started the action.
  ''' </summary>
  Private _DoPrint As Boolean
  Public ReadOnly Property DoPrint() As Boolean
    Get
      Return _DoPrint
    End Get
  End Property

  Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) _
                                 Handles _Language.Changed
    SetLanguage()
  End Sub


  Private _PList As PartsList
  ''' <summary>
  ''' VB array bounds are upper bounds, so this holds six header texts, one for each Positions
  ''' column built in DataCreateTableStyle_Pos.
  ''' </summary>
  Private _GridPos_ColText(5) As String
  Private _GridSumHAB_ColText(2) As String
  Private _GridSumHCC_ColText(2) As String
  ''' <summary>
  ''' Also runs on every language change, so grid styles are rebuilt with the new headers without
  ''' reloading the data.
  ''' </summary>
  Private Sub SetLanguage()
    With _Language
      .Load(Me.Name)
      Me.Text = .GetString("Caption")

      Btn_Print.Text = .GetString("Btn_Print")
      Btn_PreView.Text = .GetString("Btn_PreView")
      Btn_Cancel.Text = .Btn_Cancel

      DataGrid_Pos.CaptionText = .GetString("GridPos_Caption")
      ' Max is 5 + 1 = 6, so keys "GridPos_Col1" to "GridPos_Col6" fill indices 0 to 5.
      Dim Max As Integer = _GridPos_ColText.GetUpperBound(0) + 1
      Dim i As Integer
      For i = 1 To Max
        _GridPos_ColText(i - 1) = .GetString("GridPos_Col" & i.ToString)
      Next i


      DataGrid_HABSum.CaptionText = .GetString("GridSumHAB_Caption")
      Max = _GridSumHAB_ColText.GetUpperBound(0)
      For i = 1 To Max
        _GridSumHAB_ColText(i - 1) = .GetString("GridSumHAB_Col" & i.ToString)
      Next i

      DataGrid_HCCSum.CaptionText = .GetString("GridSumHCC_Caption")
      Max = _GridSumHAB_ColText.GetUpperBound(0)
      For i = 1 To Max
        _GridSumHCC_ColText(i - 1) = .GetString("GridSumHCC_Col" & i.ToString)
      Next i

      lbl_Select.Text = .GetString("lbl_Select")
      RBtn_HAB_HCC.Text = .GetString("RBtn_HAB_HCC")
      RBtn_HAB.Text = .GetString("RBtn_HAB")
      RBtn_HCC.Text = .GetString("RBtn_HCC")

      ' Clear comes only after every string has been read. The table styles are built after the
      ' arrays are filled because they copy header texts from them.
      .Clear()
      DataCreateTableStyle_Pos()
      DataCreateTableStyle_HABSum()
      DataCreateTableStyle_HCCSum()
    End With
  End Sub


  Public Function Display(ByVal PList As PartsList, _
                          ByVal PrintDoc As Drawing.Printing.PrintDocument) As System.Windows.Forms.DialogResult
    ' Views with AllowEdit and AllowNew off keep the grids read-only over the PartsList's DataSet.
    Dim Dv As New DataView(PList.Ds.Tables("Positions"))
    Dv.AllowEdit = False
    Dv.AllowNew = False
    DataGrid_Pos.DataSource = Dv

    Dim Dv2 As New DataView(PList.Ds.Tables("Sum_HAB"))
    Dv2.AllowEdit = False
    Dv2.AllowNew = False
    DataGrid_HABSum.DataSource = Dv2

    Dim Dv3 As New DataView(PList.Ds.Tables("Sum_HCC"))
    Dv3.AllowEdit = False
    Dv3.AllowNew = False
    DataGrid_HCCSum.DataSource = Dv3

    ' Only the buttons are disabled; the toolbar handler checks them before calling Btn_Print_Click.
    Btn_Print.Enabled = (Dv.Count > 0)
    Btn_PreView.Enabled = (Dv.Count > 0)

    ' _PList must be set before ShowDialog, because the Load handler raised by ShowDialog reads
    ' and writes its SelectTyp.
    _PList = PList
    PrintPreviewControl1.Document = PrintDoc
    ' Assigning the WithEvents field hooks EndPrint for the life of the dialog. Setting it to
    ' Nothing afterwards unhooks it, so later prints by the caller do not reach this form.
    _PrintDocument = PrintDoc
    _Language = Language.Obj
    Dim Result As DialogResult = Me.ShowDialog()
    _PrintDocument = Nothing
    Return Result
  End Function

  Private Sub DataCreateTableStyle_Pos()
    Dim ts As New DataGridTableStyle
    ' MappingName must equal the DataTable name, or the grid ignores this style and shows default
    ' columns.
    ts.MappingName = "Positions"
    ts.RowHeadersVisible = False
    ts.GridLineColor = Color.RoyalBlue
    ts.HeaderBackColor = Color.RoyalBlue
    ts.HeaderForeColor = Color.White


    Dim Tb As New DataGridTextBoxColumn
    Tb.MappingName = "Pos"
    Tb.HeaderText = _GridPos_ColText(0)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "Anz"
    Tb.HeaderText = _GridPos_ColText(1)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "HABTyp"
    Tb.HeaderText = _GridPos_ColText(2)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "HCCTyp"
    Tb.HeaderText = _GridPos_ColText(3)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "Count"
    Tb.HeaderText = _GridPos_ColText(4)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "Sum"
    Tb.HeaderText = _GridPos_ColText(5)
    ts.GridColumnStyles.Add(Tb)


    ' Clearing first keeps repeated calls from SetLanguage from adding a second style with the
    ' same mapping name.
    DataGrid_Pos.TableStyles.Clear()
    DataGrid_Pos.TableStyles.Add(ts)


    Dim C As DataGridColumnStyle
    ' Every column gets the same centred alignment and a fixed width of 100 pixels. This is done
    ' after the style has been added to the grid.
    For Each C In DataGrid_Pos.TableStyles("Positions").GridColumnStyles
      C.Alignment = HorizontalAlignment.Center
      C.Width = 100
    Next C

  End Sub

  Private Sub DataCreateTableStyle_HABSum()
    Dim ts As New DataGridTableStyle
    ts.MappingName = "Sum_HAB"
    ts.RowHeadersVisible = False
    ts.GridLineColor = Color.RoyalBlue
    ts.HeaderBackColor = Color.RoyalBlue
    ts.HeaderForeColor = Color.White


    Dim Tb As New DataGridTextBoxColumn
    Tb.MappingName = "Count"
    Tb.HeaderText = _GridSumHAB_ColText(0)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "HABTyp"
    Tb.HeaderText = _GridSumHAB_ColText(1)
    ts.GridColumnStyles.Add(Tb)


    DataGrid_HABSum.TableStyles.Clear()
    DataGrid_HABSum.TableStyles.Add(ts)

    Dim C As DataGridColumnStyle
    For Each C In DataGrid_HABSum.TableStyles("Sum_HAB").GridColumnStyles
      C.Alignment = HorizontalAlignment.Center
      C.Width = 100
    Next C

  End Sub

  Private Sub DataCreateTableStyle_HCCSum()
    Dim ts As New DataGridTableStyle
    ts.MappingName = "Sum_HCC"
    ts.RowHeadersVisible = False
    ts.GridLineColor = Color.RoyalBlue
    ts.HeaderBackColor = Color.RoyalBlue
    ts.HeaderForeColor = Color.White


    Dim Tb As New DataGridTextBoxColumn
    Tb.MappingName = "Count"
    Tb.HeaderText = _GridSumHCC_ColText(0)
    ts.GridColumnStyles.Add(Tb)

    Tb = New DataGridTextBoxColumn
    Tb.MappingName = "HCCTyp"
    Tb.HeaderText = _GridSumHCC_ColText(1)
    ts.GridColumnStyles.Add(Tb)


    DataGrid_HCCSum.TableStyles.Clear()
    DataGrid_HCCSum.TableStyles.Add(ts)

    Dim C As DataGridColumnStyle
    For Each C In DataGrid_HCCSum.TableStyles("Sum_HCC").GridColumnStyles
      C.Alignment = HorizontalAlignment.Center
      C.Width = 100
    Next C
  End Sub



  Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
    Me.Close()
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
  End Sub

  Private Sub frmPartsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Each stored value falls back to the current size or position, so the first run keeps the
    ' designer layout.
    Me.Left = CInt(Setting.GetValue(Me.Name, "Left", Me.Left))
    Me.Top = CInt(Setting.GetValue(Me.Name, "Top", Me.Top))
    Me.Height = CInt(Setting.GetValue(Me.Name, "Height", Me.Size.Height))
    Me.Width = CInt(Setting.GetValue(Me.Name, "Width", Me.Size.Width))

    DataGrid_Pos.Height = CInt(Setting.GetValue(Me.Name, "Splitter_H", DataGrid_Pos.Height))
    DataGrid_HABSum.Height = CInt(Setting.GetValue(Me.Name, "Splitter_H2", DataGrid_HABSum.Height))
    ' The parse ignores case, and the stored string defaults to HAB_HCC. The radio button matching
    ' the parsed value is then checked.
    _PList.SelectTyp = CType([Enum].Parse(GetType(PartsList.eSelectTyp), _
                                          CStr(Setting.GetValue(Me.Name, "SelectTyp", PartsList.eSelectTyp.HAB_HCC.ToString)), _
                                          True), PartsList.eSelectTyp)
    Select Case _PList.SelectTyp
      Case PartsList.eSelectTyp.HAB_HCC
        RBtn_HAB_HCC.Checked = True
      Case PartsList.eSelectTyp.HCC
        RBtn_HCC.Checked = True
      Case PartsList.eSelectTyp.HAB
        RBtn_HAB.Checked = True
    End Select

    SetLanguage()
  End Sub


  Private Sub frmPartsList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles Me.Closing
    ' Bounds are saved only in the Normal state, so maximized or minimized sizes are never stored
    ' as the restore layout.
    If Me.WindowState = FormWindowState.Normal Then
      Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
      Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
      Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
      Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
      Setting.SetValue(Me.Name, "Splitter_H", DataGrid_Pos.Size.Height.ToString)
      Setting.SetValue(Me.Name, "Splitter_H2", DataGrid_HABSum.Size.Height.ToString)
      Setting.SetValue(Me.Name, "SelectTyp", _PList.SelectTyp.ToString)
    End If
    _Language = Nothing
  End Sub

  Private Sub Btn_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Btn_Print.Click, Btn_PreView.Click

    ' The radio buttons are copied back into the list so that the caller and the next Closing both
    ' see the user's choice.
    If RBtn_HAB_HCC.Checked Then
      _PList.SelectTyp = PartsList.eSelectTyp.HAB_HCC
    ElseIf RBtn_HAB.Checked Then
      _PList.SelectTyp = PartsList.eSelectTyp.HAB
    ElseIf RBtn_HCC.Checked Then
      _PList.SelectTyp = PartsList.eSelectTyp.HCC
    End If
    _DoPrint = (sender Is Btn_Print)
    ' Print does not close the form here. Invalidating the preview makes the control render the
    ' document, and the EndPrint handler then closes with OK once rendering finishes. Preview
    ' closes at once with OK and DoPrint left False.
    If _DoPrint Then
      Cursor.Current = Cursors.WaitCursor
      PrintPreviewControl1.Visible = True
      PrintPreviewControl1.InvalidatePreview()
    Else
      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()
    End If

  End Sub

  ''' <summary>
  ''' Reached after the preview control finishes rendering, or after any other print of this
  ''' document while the dialog is open. It resets the wait cursor and ends the dialog.
  ''' </summary>
  Private Sub _PrintDocument_EndPrint(ByVal sender As Object, _
                              ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PrintDocument.EndPrint
    Cursor.Current = System.Windows.Forms.Cursors.Default
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub


  Private Sub frmPartsList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    Select Case e.KeyCode
      Case Keys.F1
        ' Opens the language object's help file at a fixed topic id.
        Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, (4000).ToString)
    End Select
  End Sub

  Private Sub ToolBar1_ButtonClick(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
       Handles ToolBar1.ButtonClick
    ' Buttons are told apart by their Tag string. Tags not listed here do nothing.
    Select Case e.Button.Tag.ToString
      Case "TBB_Back"
        Btn_Cancel_Click(Btn_Cancel, e)
      Case "TBB_Print"
        If Btn_Print.Enabled Then Btn_Print_Click(Btn_Print, e)
      Case "TBB_PreView"
        If Btn_PreView.Enabled Then Btn_Print_Click(Btn_PreView, e)
    End Select

  End Sub

End Class
