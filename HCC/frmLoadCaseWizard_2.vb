' A modal dialog where the user types basic load cases into a grid and writes combination formulas
' over them, then gets one combined load case per formula. Each grid row holds N, Vx, Vy, Mx and
' My and is named L1, L2 and so on. Display picks the data element's LoadCombi_Wizard_2 or clones
' it into _Wizard, and must run before the form loads, because the Load handler binds the grid and
' fills the list from _Wizard. Grid buttons edit _Wizard.Loads and renumber its names, while list
' buttons and drag-drop edit ListBox1. OK validates each formula with Check_Formula, copies the
' list into _Wizard.TSF, evaluates it through CreateLoads into _Loads, and stores a clone of
' _Wizard on the data element; callers read the result through Loads.
Imports SellaVia
Imports HCCLib
Imports System.Globalization

Public Class frmLoadCaseWizard_2
    ''' <summary>
    ''' Language singleton whose Changed event re-runs SetLanguage, so captions follow a change of
    ''' language while the dialog is open.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj
    Private _Calculation As CalHCC, _DataElement As Data_Element
    ''' <summary>
    ''' Index of the list entry being dragged, set when a drag starts and reset to -1 after each
    ''' drop; DragDrop needs it to remove the original entry.
    ''' </summary>
    Private _SelectedIndex As Integer = -1
    ''' <summary>
    ''' Result of OK: one combined LoadCase per formula, rebuilt by CreateLoads and exposed through
    ''' Loads.
    ''' </summary>
    Private _Loads As New DataLoadTable
    ''' <summary>
    ''' Captured once when the form is created; assigning the separator string to a Char keeps its
    ''' first character. KeyPress maps both ',' and '.' to it.
    ''' </summary>
    Private _NumberDecimalSeparator As Char = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    Private _Wizard As LoadCombi_Wizard_2
    ''' <summary>
    ''' Three message texts filled by SetLanguage from msgText_1 to msgText_3: index 0 for a bad
    ''' formula, 1 for a duplicate formula, 2 for the delete-row question.
    ''' </summary>
    Private _msgtxt(2) As String

    Public ReadOnly Property Loads() As DataLoadTable
        Get
            Return _Loads
        End Get
    End Property

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Reads the form's own strings first and the shared "General" strings second, clearing in
    ''' between so each key is looked up in its own set.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)
            Me.Text = .GetString("Caption")
            Btn_Insert.Text = .GetString("Btn_Insert")
            Btn_BeforeInsert.Text = .GetString("Btn_BeforeInsert")
            Btn_Edit.Text = .GetString("Btn_Edit")
            Btn_Delete.Text = .GetString("Btn_Delete")
            For i As Integer = 0 To _msgtxt.GetUpperBound(0)
                _msgtxt(i) = .GetString("msgText_" & (i + 1).ToString)
            Next
            .Clear()

            .Load("General")
            Btn_OK.Text = .GetString("OK")
            Btn_Cancel.Text = .GetString("Cancel")
            Btn_Help.Text = .GetString("Help")
            .Clear()
        End With

    End Sub
    ''' <summary>
    ''' Chooses the wizard state to edit. A wizard of another type is dropped. When none is left, a
    ''' new one is stored on the data element and edited in place; otherwise the form edits a clone,
    ''' which reaches the data element only through OK.
    ''' </summary>
    Public Shadows Function Display(ByVal Calculation As CalHCC, ByRef DataElement As Data_Element) As DialogResult
        _Calculation = Calculation
        _DataElement = DataElement
        If Not TypeOf (_DataElement.Loads.LoadCombiWizard) Is LoadCombi_Wizard_2 Then
            _DataElement.Loads.LoadCombiWizard = Nothing
        End If
        If _DataElement.Loads.LoadCombiWizard Is Nothing Then
            _DataElement.Loads.LoadCombiWizard = New LoadCombi_Wizard_2
            _Wizard = _DataElement.Loads.LoadCombiWizard
        Else
            _Wizard = CType(_DataElement.Loads.LoadCombiWizard.Clone, LoadCombi_Wizard_2)
        End If

        ' ShowDialog raises Load, which relies on _Wizard having been set above.
        Return (MyBase.ShowDialog())
    End Function
    ''' <summary>
    ''' Builds a fresh table style and replaces the grid's current one; it is called at load and
    ''' after each row change so the grid reflects the current list.
    ''' </summary>
    Private Sub DataCreateTableStyle()
        Dim ts As New DataGridTableStyle()
        ' The grid applies a style only when its MappingName matches the bound list, here the
        ' list's type name with "HCC." removed.
        ts.MappingName = _Wizard.Loads.GetType.ToString.Replace("HCC.", "")

        ts.RowHeadersVisible = False
        ts.GridLineColor = Color.RoyalBlue
        ts.HeaderBackColor = Color.RoyalBlue
        ts.HeaderForeColor = Color.White
        ' Read-only name column showing the L1, L2 labels that formulas use; the five value
        ' columns below show two decimals and share the same key handlers.
        Dim cb As New DataGridTextBoxColumn()
        cb.MappingName = "Commend"
        cb.HeaderText = ""
        cb.Width = 75
        cb.Alignment = HorizontalAlignment.Center
        cb.ReadOnly = True
        AddHandler cb.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler cb.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler cb.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

        Dim c0 As New DataGridTextBoxColumn()
        c0.MappingName = "N"
        c0.HeaderText = "Nk"
        c0.Format = "0.00"
        c0.Width = 75
        c0.Alignment = HorizontalAlignment.Center
        AddHandler c0.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler c0.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler c0.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

        Dim c1 As New DataGridTextBoxColumn()
        c1.MappingName = "Vx"
        c1.HeaderText = "Vx,k"
        c1.Format = "0.00"
        c1.Width = 75
        c1.Alignment = HorizontalAlignment.Center
        AddHandler c1.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler c1.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler c1.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

        Dim c2 As New DataGridTextBoxColumn()
        c2.MappingName = "Vy"
        c2.HeaderText = "Vy,k"
        c2.Format = "0.00"
        c2.Width = 75
        c2.Alignment = HorizontalAlignment.Center
        AddHandler c2.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler c2.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler c2.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

        Dim c3 As New DataGridTextBoxColumn()
        c3.MappingName = "Mx"
        c3.HeaderText = "Mx,k"
        c3.Format = "0.00"
        c3.Width = 75
        c3.Alignment = HorizontalAlignment.Center
        AddHandler c3.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler c3.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler c3.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

        Dim c4 As New DataGridTextBoxColumn()
        c4.MappingName = "My"
        c4.HeaderText = "My,k"
        c4.Format = "0.00"
        c4.Width = 75
        c4.Alignment = HorizontalAlignment.Center
        AddHandler c4.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
        AddHandler c4.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
        AddHandler c4.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

        ts.GridColumnStyles.Add(cb)
        ts.GridColumnStyles.Add(c0)
        ts.GridColumnStyles.Add(c1)
        ts.GridColumnStyles.Add(c2)
        ts.GridColumnStyles.Add(c3)
        ts.GridColumnStyles.Add(c4)
        DataGrid_LoadTable.TableStyles.Clear()
        DataGrid_LoadTable.TableStyles.Add(ts)
        ' The list gives no change notice; Mono's grid recounts its rows only on a refresh,
        ' which it refuses before the grid has its handle.
        If DataGrid_LoadTable.IsHandleCreated Then CType(DataGrid_LoadTable.BindingContext(_Wizard.Loads), CurrencyManager).Refresh()
    End Sub
    ''' <summary>
    ''' Returns True when every Lk in the formula names an existing row and the formula parses. On
    ''' an unknown name it shows the error itself; on a parse error it returns False without a
    ''' message.
    ''' </summary>
    Private Function Check_Formula(ByVal Formula As String) As Boolean
        Formula = Formula.Replace(" ", "")
        Dim Str1 As String = Formula, Output As Double
        ' A name is replaced only where no digit follows, so with fewer than twelve rows "L12"
        ' is not read as "L1" and "2" but stays and is reported below. Example with 12 load
        ' cases: "L12+L1" becomes "1+L1", then "1+1".
        For i As Integer = _Wizard.Loads.Count - 1 To 0 Step -1 'Setzen Alle Lastfälle auf den Wert "1"
            Str1 = System.Text.RegularExpressions.Regex.Replace(Str1, "L" & (i + 1).ToString & "(?!\d)", "1")
        Next
        ' Any "L" left after the first pass is a name with no row, such as L5 when there are four
        ' rows.
        If Str1.IndexOf("L") >= 0 Then
            ' The message is followed by a colon and the formula in double quotes;
            ' Convert.ToChar(34) supplies the closing quote.
            MessageBox.Show(String.Format(_msgtxt(0) & " : ""{0}" & Convert.ToChar(34).ToString, Formula), _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            'Auf Fehler Formelkorrektheit prüfen
            Str1 = Formula
            For i As Integer = _Wizard.Loads.Count - 1 To 0 Step -1 'Setzen Alle Lastfälle auf den Wert "1"
                Str1 = Str1.Replace("L" & (i + 1).ToString, "1")
            Next
            ADFormularParser.Obj.Formular = Str1
            Output = ADFormularParser.Obj.Result
            If ADFormularParser.Obj.IsError Then Return (False)
        End If
        Return (True)
    End Function
    ''' <summary>
    ''' Fills _Loads with one combined LoadCase per formula in TSF. _Loads is emptied first, so
    ''' the rows of an earlier failed OK do not stay. Any parser error is caught and gives False,
    ''' with _Loads possibly part filled.
    ''' </summary>
    Private Function CreateLoads() As Boolean
        ' Each component N, Vx, Vy, Mx and My of row i is computed the same way: copy the formula,
        ' replace each Lk by that case's value with the highest k first, then evaluate. Example:
        ' formula "1.35*L1+1.5*L2" with L1.N = 10 and L2.N = 4 becomes "1.35*10+1.5*4", so N =
        ' 19.5.
        Try
            Dim LC As LoadCase
            _Loads.Clear()
            ' First pass creates all rows up front so the second pass can address _Loads.Item(i)
            ' by index; Commend holds the formula text.
            For i As Integer = 0 To _Wizard.TSF.Count - 1
                LC = New LoadCase
                _Loads.Add(LC)
                LC.Commend = _Wizard.TSF.Item(i).ToString
            Next

            Dim Str1 As String
            For i As Integer = 0 To _Wizard.TSF.Count - 1
                'N
                Str1 = _Wizard.TSF.Item(i).ToString
                For j As Integer = _Wizard.Loads.Count - 1 To 0 Step -1
                    Str1 = Str1.Replace("L" & (j + 1).ToString, _Wizard.Loads(j).N.ToString)
                Next
                ADFormularParser.Obj.Formular = Str1
                _Loads.Item(i).N = ADFormularParser.Obj.Result
                ' The thrown exception is caught below and turned into False; its message is not
                ' shown to the user.
                If ADFormularParser.Obj.IsError Then
                    Throw New ArgumentException(String.Format(_msgtxt(0) & " : ""{0}" & Convert.ToChar(34).ToString, _Wizard.TSF.Item(i).ToString))
                End If
                'Vx
                Str1 = _Wizard.TSF.Item(i).ToString
                For j As Integer = _Wizard.Loads.Count - 1 To 0 Step -1
                    Str1 = Str1.Replace("L" & (j + 1).ToString, _Wizard.Loads(j).Vx.ToString)
                Next
                ADFormularParser.Obj.Formular = Str1
                _Loads.Item(i).Vx = ADFormularParser.Obj.Result
                If ADFormularParser.Obj.IsError Then
                    Throw New ArgumentException(String.Format(_msgtxt(0) & " : ""{0}" & Convert.ToChar(34).ToString, _Wizard.TSF.Item(i).ToString))
                End If
                'Vy
                Str1 = _Wizard.TSF.Item(i).ToString
                For j As Integer = _Wizard.Loads.Count - 1 To 0 Step -1
                    Str1 = Str1.Replace("L" & (j + 1).ToString, _Wizard.Loads(j).Vy.ToString)
                Next
                ADFormularParser.Obj.Formular = Str1
                _Loads.Item(i).Vy = ADFormularParser.Obj.Result
                If ADFormularParser.Obj.IsError Then
                    Throw New ArgumentException(String.Format(_msgtxt(0) & " : ""{0}" & Convert.ToChar(34).ToString, _Wizard.TSF.Item(i).ToString))
                End If
                'Mx
                Str1 = _Wizard.TSF.Item(i).ToString
                For j As Integer = _Wizard.Loads.Count - 1 To 0 Step -1
                    Str1 = Str1.Replace("L" & (j + 1).ToString, _Wizard.Loads(j).Mx.ToString)
                Next
                ADFormularParser.Obj.Formular = Str1
                _Loads.Item(i).Mx = ADFormularParser.Obj.Result
                If ADFormularParser.Obj.IsError Then
                    Throw New ArgumentException(String.Format(_msgtxt(0) & " : ""{0}" & Convert.ToChar(34).ToString, _Wizard.TSF.Item(i).ToString))
                End If
                'My
                Str1 = _Wizard.TSF.Item(i).ToString
                For j As Integer = _Wizard.Loads.Count - 1 To 0 Step -1
                    Str1 = Str1.Replace("L" & (j + 1).ToString, _Wizard.Loads(j).My.ToString)
                Next
                ADFormularParser.Obj.Formular = Str1
                _Loads.Item(i).My = ADFormularParser.Obj.Result
                If ADFormularParser.Obj.IsError Then
                    Throw New ArgumentException(String.Format(_msgtxt(0) & " : ""{0}" & Convert.ToChar(34).ToString, _Wizard.TSF.Item(i).ToString))
                End If
            Next
            Return (True)
        Catch Ex As Exception
            Return (False)
        End Try
    End Function
    Private Sub ColumnTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' F9 evaluates the cell's text as a formula and puts the result in its place, with the caret
    ''' at the end, so a cell can be filled from an expression such as "2*3".
    ''' </summary>
    Private Sub ColumnTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyValue
            Case Keys.F1
                Btn_Help.PerformClick()
            Case Keys.F9
                ADFormularParser.Obj.Formular = CType(sender, TextBox).Text
                CType(sender, TextBox).Text = ADFormularParser.Obj.Result.ToString
                CType(sender, TextBox).SelectionStart = CType(sender, TextBox).Text.Length
        End Select
    End Sub
    Private Sub ColumnTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Codes 44 and 46 are ',' and '.'. Either key becomes the culture's separator, appended at
        ' the end of the text; with a separator of ',' a typed '.' yields ','. The key that
        ' already matches passes through unchanged.
        Select Case Asc(e.KeyChar)
            Case 44, 46
                If e.KeyChar <> _NumberDecimalSeparator Then
                    e.Handled = True
                    CType(sender, TextBox).AppendText(_NumberDecimalSeparator)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Every formula is checked before anything is changed, so one bad entry leaves _Wizard.TSF
    ''' untouched and keeps the dialog open.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        For i As Integer = 0 To ListBox1.Items.Count - 1
            If Check_Formula(ListBox1.Items(i).ToString) = False Then
                Exit Sub
            End If
        Next
        ' If CreateLoads fails below, the dialog stays open and the data element keeps its
        ' wizard, so Cancel still leaves it unchanged.
        _Wizard.TSF.Clear()
        For i As Integer = 0 To ListBox1.Items.Count - 1
            _Wizard.TSF.Add(ListBox1.Items.Item(i).ToString)
        Next

        If (CreateLoads() = False) Then Exit Sub
        ' A clone is stored and the form's reference is dropped, so nothing done later in this
        ' form reaches the stored wizard.
        _DataElement.Loads.LoadCombiWizard = _Wizard.Clone
        _Wizard = Nothing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes without setting DialogResult, so ShowDialog returns Cancel and _Loads is not rebuilt.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' One handler for Insert, Insert-before and Edit, told apart by sender. Empty text does
    ''' nothing; otherwise the formula must pass Check_Formula and must not already be in the list.
    ''' </summary>
    Private Sub Btn_Insert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Insert.Click, Btn_BeforeInsert.Click, Btn_Edit.Click
        If TextBox_Combi.Text.Length > 0 Then
            If Check_Formula(TextBox_Combi.Text) = False Then
                TextBox_Combi.Focus()
                TextBox_Combi.Select(0, TextBox_Combi.Text.Length)
                Exit Sub
            End If
            With ListBox1
                .BeginUpdate()
                Dim i As Integer = .FindStringExact(TextBox_Combi.Text)
                If i >= 0 Then
                    MessageBox.Show(_msgtxt(1), _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' Insert, or any of the three buttons while nothing is selected, appends at
                    ' the end.
                    If sender Is Btn_Insert Or .SelectedIndex = -1 Then
                        .Items.Add(New ListBoxItem(TextBox_Combi.Text))
                        .SetSelected(.Items.Count - 1, True)
                    ElseIf sender Is Btn_BeforeInsert Then
                        ' The new entry goes in at the selected position, pushing the selected
                        ' entry down.
                        .Items.Insert(.SelectedIndex, New ListBoxItem(TextBox_Combi.Text))
                        .SetSelected(.SelectedIndex - 1, True)
                    ElseIf sender Is Btn_Edit Then
                        ' Edit replaces the selected entry in place by removing it and inserting
                        ' the new text at the same index.
                        If Not Me.ListBox1.SelectedIndex = -1 Then
                            Dim Index As Integer = Me.ListBox1.SelectedIndex
                            Me.ListBox1.Items.RemoveAt(Me.ListBox1.SelectedIndex)
                            Me.ListBox1.Items.Insert(Index, New ListBoxItem(TextBox_Combi.Text))
                            .SetSelected(Index, True)
                        End If
                    End If
                End If
                .EndUpdate()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen entry into the text box, so Edit and Insert-before start from it.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If Not Me.ListBox1.SelectedItem Is Nothing Then
            Me.TextBox_Combi.Text = Me.ListBox1.SelectedItem.ToString
        End If
    End Sub
    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub
    ''' <summary>
    ''' Inserts a copy at the drop position, then removes the original. If the drop lands above the
    ''' original, the insert has pushed the original down one, hence the +1. Example: dragging entry
    ''' 3 onto entry 1 inserts at 1 and removes 4; dragging entry 1 onto entry 3 inserts at 3 and
    ''' removes 1, which leaves the moved entry at 2.
    ''' </summary>
    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        If (e.Data.GetDataPresent(GetType(ListBoxItem))) Then
            With Me.ListBox1
                .BeginUpdate()
                Dim i As Integer = .IndexFromPoint(.PointToClient(New Point(e.X, e.Y)))
                ' A drop below the last entry gives a negative index and changes nothing.
                If Not i < 0 Then
                    .Items.Insert(i, e.Data.GetData(GetType(ListBoxItem)))
                    If (i < Me._SelectedIndex) Then
                        .Items.RemoveAt(Me._SelectedIndex + 1)
                    Else
                        .Items.RemoveAt(Me._SelectedIndex)
                    End If
                End If
                .EndUpdate()
            End With
        End If
        e.Effect = DragDropEffects.None
        Me._SelectedIndex = -1
    End Sub
    Private Sub Btn_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Delete.Click
        If Not Me.ListBox1.SelectedIndex = -1 Then
            Me.ListBox1.Items.RemoveAt(Me.ListBox1.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Moving the mouse with the left button over a selected entry starts the drag and records the
    ''' index it came from.
    ''' </summary>
    Private Sub ListBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseMove
        If e.Button = MouseButtons.Left Then
            If Not Me.ListBox1.SelectedIndex = -1 Then
                Me._SelectedIndex = Me.ListBox1.SelectedIndex
                Me.ListBox1.DoDragDrop(Me.ListBox1.Items(Me.ListBox1.SelectedIndex), DragDropEffects.Move)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Order matters: the grid is bound to _Wizard.Loads before the style is built. The current
    ''' cell is then set to row 0, column 1, which is the first editable value column, N.
    ''' </summary>
    Private Sub frmLoadCaseWizard_2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
        DataGrid_LoadTable.SetDataBinding(_Wizard.Loads, "")
        DataCreateTableStyle()
        Me.DataGrid_LoadTable.CurrentCell = New DataGridCell(0, 1)
        For i As Integer = 0 To _Wizard.TSF.Count - 1
            ListBox1.Items.Add(_Wizard.TSF(i).ToString)
        Next
    End Sub
    ''' <summary>
    ''' One handler for three grid buttons, told apart by the button's Name.
    ''' </summary>
    Private Sub Btn_AddRow_Click(sender As Object, e As System.EventArgs) Handles Btn_AddRow.Click, Btn_InsertRow.Click, Btn_DelRow.Click

        Select Case CType(sender, Button).Name
            Case "Btn_InsertRow"
                _Wizard.Loads.Insert(DataGrid_LoadTable.CurrentCell.RowNumber, New LoadCase)
            Case "Btn_AddRow"
                _Wizard.Loads.Add(New LoadCase)
            Case "Btn_DelRow"
                If DataGrid_LoadTable.CurrentCell.RowNumber >= 0 And DataGrid_LoadTable.CurrentCell.RowNumber < _Wizard.Loads.Count Then
                    Dim SaveBackColor As Color
                    SaveBackColor = DataGrid_LoadTable.TableStyles(0).SelectionBackColor
                    ' The row to delete is shown in red while the question is open, and the colour
                    ' is set back when the answer is No.
                    DataGrid_LoadTable.TableStyles(0).SelectionBackColor = Color.Red
                    DataGrid_LoadTable.Select(DataGrid_LoadTable.CurrentCell.RowNumber)
                    If MessageBox.Show(_msgtxt(2), _Language.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        Dim iRow As Integer = DataGrid_LoadTable.CurrentCell.RowNumber
                        ' Deleting the last row first moves the current cell up one, so it does
                        ' not point past the end once the row is gone.
                        If DataGrid_LoadTable.CurrentCell.RowNumber = _Wizard.Loads.Count - 1 Then DataGrid_LoadTable.CurrentCell = _
                                                                                    New DataGridCell(DataGrid_LoadTable.CurrentCell.RowNumber - 1, _
                                                                                                     DataGrid_LoadTable.CurrentCell.ColumnNumber)
                        _Wizard.Loads.Remove(iRow)
                    Else
                        DataGrid_LoadTable.TableStyles(0).SelectionBackColor = SaveBackColor
                        DataGrid_LoadTable.Select()
                    End If
                End If
                ' After a delete, the table keeps at least one row.
                If _Wizard.Loads.Count = 0 Then
                    _Wizard.Loads.Add(New LoadCase)
                End If
        End Select

        ' Renumbers every name to its position, so Lk always means row k. Formulas are stored as
        ' text, so after an insert or delete they refer to whichever row now holds that number.
        For i As Integer = 1 To _Wizard.Loads.Count
            _Wizard.Loads(i - 1).Commend = "L" & i.ToString
        Next
        ' Rebuilding the style also refreshes the grid, so added or removed rows show.
        DataCreateTableStyle()
    End Sub
    Private Sub Btn_Help_Click(sender As Object, e As System.EventArgs) Handles Btn_Help.Click
        Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, 1336.ToString)
    End Sub

    ''' <summary>
    ''' F1 on the form opens help, as it does inside a grid cell.
    ''' </summary>
    Private Sub frmLoadCaseWizard_2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.Btn_Help.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Wraps a formula so the drag data has its own type, which DragDrop checks for; ToString gives
    ''' the text back for display and for FindStringExact.
    ''' </summary>
    Private Class ListBoxItem 'Dummy-Klasse für Drag-Drop-Ereignis
        Private _Text As String
        ''' <summary>
        ''' Leaves the text Nothing, so ToString then returns Nothing.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(ByVal Text As String)
            _Text = Text
        End Sub
        Public Overrides Function ToString() As String
            Return _Text
        End Function
    End Class
End Class
