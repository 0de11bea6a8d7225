' Edits a table of load cases (a comment plus N, Vx, Vy, Mx and My) in a DataGrid bound directly
' to the element's Loads list. Rows come from the row buttons, from pasted clipboard text, or from
' one of two wizard dialogs. Display stores the calculation and calls RestoreTable, which binds
' the grid, rebuilds its column style and syncs the wizard combo. Any cell edit, row change or
' paste clears the calculation's results. Choosing a wizard in the combo makes the grid read-only
' and disables the row buttons, so the table can then only be filled through the wizard button.
Imports System.Globalization
Public Class frmTableInput

#Region " Windows Form-Designer-generierter Code "

	Public Sub New()
		MyBase.New()

		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()

		'Fügen Sie die Initialisierung nach dem Aufruf von InitializeComponent() hinzu

	End Sub

#End Region

	''' <summary>
	''' Set only by Display, so it is Nothing until then; Clear checks for that before clearing the
	''' results.
	''' </summary>
	Private _Calculation As CalHCC
	''' <summary>
	''' Both are set in RestoreTable and point to the same Loads object; _DataLoadTable is the bound
	''' list whose type names the grid style, and is the target of pasting.
	''' </summary>
	Private _DataElement As Data_Element
	Private _DataLoadTable As DataLoadTable
#Region "Events - Handlers"

	''' <summary>
	''' The shared language object is declared WithEvents so that its Changed event re-captions the
	''' form through SetLanguage.
	''' </summary>
	Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj

	Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
		SetLanguage()
	End Sub

	''' <summary>
	''' Loads the strings stored under this form's name, captions every button except the wizard
	''' button by its control name, refills the wizard combo and both message texts, then rebuilds
	''' the grid style so the comment header changes language too.
	''' </summary>
	Private Sub SetLanguage()
		Me.SuspendLayout()

		Dim LangCapt As SellaVia.Language = _Language
		LangCapt.Load(Me.Name)
		Me.Text = LangCapt.GetString("Caption")

		Dim ctInterator As Control
		For Each ctInterator In Me.Controls
			If TypeOf ctInterator Is System.Windows.Forms.Button Then
				If Not ctInterator Is Btn_Wizard Then
					CType(ctInterator, System.Windows.Forms.Button).Text = LangCapt.GetString(ctInterator.Name)
				End If
			End If
		Next ctInterator
		Btn_Wizard.Text = "..."
		' Clearing Items drops the selection, so the index is saved first and put back after the
		' three entries are re-added in the same order.
		Dim iSelctIndex As Integer = cbLoadCombiWizard.SelectedIndex
		cbLoadCombiWizard.Items.Clear()
		cbLoadCombiWizard.Items.Add(LangCapt.GetString("cbLoadCombiWizard_None"))
		cbLoadCombiWizard.Items.Add(LangCapt.GetString("cbLoadCombiWizard_1"))
		cbLoadCombiWizard.Items.Add(LangCapt.GetString("cbLoadCombiWizard_2"))
		cbLoadCombiWizard.SelectedIndex = iSelctIndex

		Dim i As Integer

		' _msgText has indices 0 and 1, filled from msgText_1 and msgText_2: index 0 is the
		' warning before switching wizard type, index 1 confirms a row deletion.
		For i = 0 To _msgText.GetUpperBound(0)
			_msgText(i) = LangCapt.GetString("msgText_" & (i + 1).ToString)
		Next i
		' CommendString must be read before DataCreateTableStyle below, which uses it as the
		' comment column header.
		CommendString = LangCapt.GetString("Table_Col1") 'Kom
		LangCapt.Clear()
		' DataCreateTableStyle reads the type of _DataLoadTable, which is Nothing until
		' RestoreTable has run, as during the Load call.
		If Not _DataLoadTable Is Nothing Then DataCreateTableStyle()

		LangCapt = Nothing

		Me.ResumeLayout(False)
	End Sub
	Private _msgText(1) As String

	''' <summary>
	''' Discards the calculation's results after any change to the input; before Display there is no
	''' calculation and nothing happens.
	''' </summary>
	Private Sub Clear()
		If Not _Calculation Is Nothing Then _Calculation.Clear()
	End Sub

	''' <summary>
	''' RestoreTable must run before Show, because the Load handler calls SetLoadCombiWizard, which
	''' reads _DataElement.
	''' </summary>
	Public Sub Display(ByVal Calculation As CalHCC, ByRef DataElement As Data_Element)
		_Calculation = Calculation
		RestoreTable(DataElement)
		Show()
	End Sub


	''' <summary>
	''' Binds the grid to the Loads list itself (empty data member), then rebuilds the style and
	''' sets the combo from the list's wizard. The paste handler also calls it to rebind after
	''' filling the list.
	''' </summary>
	Public Sub RestoreTable(ByRef DataElement As Data_Element)
		_DataElement = DataElement
		_DataLoadTable = _DataElement.Loads
		DataGrid_LoadTable.SetDataBinding(_DataElement.Loads, "")
		DataCreateTableStyle()
		SetLoadCombiWizard()
	End Sub

	''' <summary>
	''' Maps the attached wizard to a combo index: Nothing gives 0, a LoadCombi_Wizard_1 gives 1,
	''' and any other wizard gives 2. Whenever a wizard is attached, the grid is made read-only.
	''' </summary>
	Private Sub SetLoadCombiWizard()

		Dim Wizard As LoadCombi_Wizard = _DataElement.Loads.LoadCombiWizard

		If Wizard Is Nothing Then
			cbLoadCombiWizard.SelectedIndex = 0
		ElseIf TypeOf Wizard Is LoadCombi_Wizard_1 Then
			cbLoadCombiWizard.SelectedIndex = 1
		Else
			cbLoadCombiWizard.SelectedIndex = 2
		End If

		DataGrid_LoadTable.ReadOnly = (cbLoadCombiWizard.SelectedIndex <> 0)

	End Sub

	''' <summary>
	''' Resets the table to a single zeroed row and detaches the wizard. An empty list first gets
	''' one row so that index 0 exists. The current cell is moved to the top before removal; a
	''' failure there is ignored.
	''' </summary>
	Public Sub ClearLoadTableXXX()
		If _DataElement.Loads.Count = 0 Then _DataElement.Loads.Add(New LoadCase)
		Try
			DataGrid_LoadTable.CurrentCell = New DataGridCell(0, 0)
		Catch
		End Try
		' Keeps removing index 1 until only row 0 remains; with 4 rows this removes three times.
		Do Until _DataElement.Loads.Count <= 1
			_DataElement.Loads.Remove(1)
		Loop
		Dim lc As LoadCase = _DataElement.Loads(0)
		lc.Commend = ""
		lc.N = 0
		lc.Vx = 0
		lc.Vy = 0
		lc.Mx = 0
		lc.My = 0
		lc = Nothing
		' Rebuilding the style also refreshes the grid so it picks up the removed rows.
		DataCreateTableStyle()

		_DataElement.Loads.LoadCombiWizard = Nothing

		SetLoadCombiWizard()

	End Sub


	''' <summary>
	''' Builds a new style on every call and replaces the old one. The mapping name is the bound
	''' list's type name with "HCC." removed, so a list of type HCC.DataLoadTable maps as
	''' DataLoadTable.
	''' </summary>
	Private Sub DataCreateTableStyle()

		' Legt den Stil für die DataGrid-Steuerung fest.
		Dim myGridTableStyle As New DataGridTableStyle
		' Legt den TableStyleName auf die Datentabelle fest.
		myGridTableStyle.MappingName = _DataLoadTable.GetType.ToString.Replace("HCC.", "")


		myGridTableStyle.RowHeadersVisible = False
		myGridTableStyle.GridLineColor = Color.RoyalBlue
		myGridTableStyle.HeaderBackColor = Color.RoyalBlue
		myGridTableStyle.HeaderForeColor = Color.White

		' Create CommendColumn
		Dim CommendColumn As New DataGridTextBoxColumn
		' Each column's mapping name must equal a LoadCase property. Only the comment header is
		' localized; the others are fixed symbols.
		CommendColumn.MappingName = "Commend"
		CommendColumn.HeaderText = CommendString
		CommendColumn.Width = 140
		' ----- Bereich für Fillwert zuweisen -------
		AddHandler CommendColumn.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
		AddHandler CommendColumn.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
		AddHandler CommendColumn.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

		' Create N_InpColumn
		Dim N_InpColumn As New DataGridTextBoxColumn
		N_InpColumn.MappingName = "N"
		N_InpColumn.HeaderText = "Nd"
		' Two decimal places are shown, so 3.5 displays as 3.50; the stored value is unaffected.
		N_InpColumn.Format = "0.00"
		N_InpColumn.Width = 75
		N_InpColumn.Alignment = HorizontalAlignment.Center
		' ----- Bereich für Fillwert zuweisen -------
		AddHandler N_InpColumn.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
		AddHandler N_InpColumn.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
		AddHandler N_InpColumn.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

		' Create VxInpColumn
		Dim VxInpColumn As New DataGridTextBoxColumn
		VxInpColumn.MappingName = "Vx"
		VxInpColumn.HeaderText = "Vx,d"
		VxInpColumn.Format = "0.00"
		VxInpColumn.Width = 75
		VxInpColumn.Alignment = HorizontalAlignment.Center
		' ----- Bereich für Fillwert zuweisen -------
		AddHandler VxInpColumn.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
		AddHandler VxInpColumn.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
		AddHandler VxInpColumn.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

		' Create VyInpColumn
		Dim VyInpColumn As New DataGridTextBoxColumn
		VyInpColumn.MappingName = "Vy"
		VyInpColumn.HeaderText = "Vy,d"
		VyInpColumn.Format = "0.00"
		VyInpColumn.Width = 75
		VyInpColumn.Alignment = HorizontalAlignment.Center
		' ----- Bereich für Fillwert zuweisen -------
		AddHandler VyInpColumn.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
		AddHandler VyInpColumn.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
		AddHandler VyInpColumn.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

		' Create MxInpColumn
		Dim MxInpColumn As New DataGridTextBoxColumn
		MxInpColumn.MappingName = "Mx"
		MxInpColumn.HeaderText = "Mx,d"
		MxInpColumn.Format = "0.00"
		MxInpColumn.Width = 75
		MxInpColumn.Alignment = HorizontalAlignment.Center
		' ----- Bereich für Fillwert zuweisen -------
		AddHandler MxInpColumn.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
		AddHandler MxInpColumn.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
		AddHandler MxInpColumn.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress

		' Create MyInpColumn
		Dim MyInpColumn As New DataGridTextBoxColumn
		MyInpColumn.MappingName = "My"
		MyInpColumn.HeaderText = "My,d"
		MyInpColumn.Format = "0.00"
		MyInpColumn.Width = 75
		MyInpColumn.Alignment = HorizontalAlignment.Center
		' ----- Bereich für Fillwert zuweisen -------
		AddHandler MyInpColumn.TextBox.TextChanged, AddressOf ColumnTextBox_TextChanged
		AddHandler MyInpColumn.TextBox.KeyDown, AddressOf ColumnTextBox_KeyDown
		AddHandler MyInpColumn.TextBox.KeyPress, AddressOf ColumnTextBox_KeyPress


		' The order added here fixes the column indexes 0 to 5 that the sketch handler and the
		' paste mapping rely on.
		myGridTableStyle.GridColumnStyles.Add(CommendColumn)
		myGridTableStyle.GridColumnStyles.Add(N_InpColumn)
		myGridTableStyle.GridColumnStyles.Add(VxInpColumn)
		myGridTableStyle.GridColumnStyles.Add(VyInpColumn)
		myGridTableStyle.GridColumnStyles.Add(MxInpColumn)
		myGridTableStyle.GridColumnStyles.Add(MyInpColumn)

		' Fügt die DataGridTableStyle-Objekte zur DataGrid-Steuerung hinzu.
		DataGrid_LoadTable.TableStyles.Clear()
		DataGrid_LoadTable.TableStyles.Add(myGridTableStyle)
		' The list gives no change notice; Mono's grid recounts its rows only on a refresh,
		' which it refuses before the grid has its handle.
		If DataGrid_LoadTable.IsHandleCreated Then CType(DataGrid_LoadTable.BindingContext(_DataLoadTable), CurrencyManager).Refresh()

	End Sub

	' *******************************************************************************
	' Fehlernachrichten zurücksetzen
	' *******************************************************************************
	Private Sub ColumnTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Clear()
	End Sub
	' *******************************************************************************
	' Dezimaltrennzeichen überprüfen
	' *******************************************************************************
	Dim _NumberDecimalSeparator As Char = CChar(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
	''' <summary>
	''' Catches a comma (44) or period (46). If it is not the culture's separator, the key is
	''' swallowed and the separator is appended to the end of the text. With "," as separator,
	''' typing "." after "12" gives "12,".
	''' </summary>
	Private Sub ColumnTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		Select Case Asc(e.KeyChar)
			Case 44, 46 ' Dezimaltrennzeichen eingegeben
				If e.KeyChar <> _NumberDecimalSeparator Then 'global
					e.Handled = True
					CType(sender, System.Windows.Forms.TextBox).AppendText(_NumberDecimalSeparator)
				End If
		End Select
	End Sub
	' *******************************************************************************
	' Funktionstastenabfrage
	' *******************************************************************************
	Private Sub ColumnTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

		' F1 opens help topic 1330. F9 evaluates the cell text as a formula through the shared
		' parser, replaces the text with the result and puts the caret at the end.
		Select Case e.KeyValue
			Case Keys.F1 ' ----- Bereich für Textbox zuweisen -------
				Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, 1330.ToString)
			Case Keys.F9 ' ----- Bereich für Textbox zuweisen -------
				SellaVia.ADFormularParser.Obj.Formular = CType(sender, System.Windows.Forms.TextBox).Text
				CType(sender, System.Windows.Forms.TextBox).Text = SellaVia.ADFormularParser.Obj.Result.ToString
				CType(sender, System.Windows.Forms.TextBox).SelectionStart = CType(sender, System.Windows.Forms.TextBox).Text.Length
		End Select

	End Sub

	''' <summary>
	''' One handler serves three buttons and tells them apart by control Name, so the names must
	''' stay as they are. Insert adds a row before the current row, Add appends a row, and Delete
	''' asks first, showing the target row in red.
	''' </summary>
	Private Sub Btn_InsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_InsertRow.Click, Btn_AddRow.Click, Btn_DelRow.Click
		Clear()
		Select Case CType(sender, System.Windows.Forms.Button).Name
			Case "Btn_InsertRow"
				_DataElement.Loads.Insert(DataGrid_LoadTable.CurrentCell.RowNumber, New LoadCase)
			Case "Btn_AddRow"
				' ----------------------------------------------
				_DataElement.Loads.Add(New LoadCase)
			Case "Btn_DelRow"
				' Deletion runs only when the current row is a real list index.
				If DataGrid_LoadTable.CurrentCell.RowNumber >= 0 And DataGrid_LoadTable.CurrentCell.RowNumber < _DataElement.Loads.Count Then

					Dim OldBackColor As Drawing.Color = Me.DataGrid_LoadTable.TableStyles(0).SelectionBackColor
					Me.DataGrid_LoadTable.TableStyles(0).SelectionBackColor = Color.Red

					Me.DataGrid_LoadTable.Select(Me.DataGrid_LoadTable.CurrentCell.RowNumber)
					If MessageBox.Show(_msgText(1), _Language.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
						Dim Index As Integer = Me.DataGrid_LoadTable.CurrentCell.RowNumber
						' On the last row the cursor is moved up before removal; with 3 rows and
						' row 2 current, the cursor goes to row 1, then saved index 2 is removed.
						If Me.DataGrid_LoadTable.CurrentCell.RowNumber = _DataElement.Loads.Count - 1 Then
							Me.DataGrid_LoadTable.CurrentCell = New DataGridCell(Me.DataGrid_LoadTable.CurrentCell.RowNumber - 1, Me.DataGrid_LoadTable.CurrentCell.ColumnNumber)
						End If
						_DataElement.Loads.Remove(Index)
					Else
						' On No, the old selection colour comes back. On Yes, the style rebuild at
						' the end replaces the red style anyway.
						Me.DataGrid_LoadTable.TableStyles(0).SelectionBackColor = OldBackColor
						Me.DataGrid_LoadTable.Select()
					End If
				End If
				' The table is never left empty; a blank row is added after the last one is
				' deleted.
				If _DataElement.Loads.Count = 0 Then
					_DataElement.Loads.Add(New LoadCase)
				End If
		End Select

		DataCreateTableStyle()

	End Sub

	''' <summary>
	''' Redraws the back buffer with a sketch for the current column: columns 1 to 5 (N, Vx, Vy, Mx,
	''' My) load an embedded JPEG, and column 0 leaves the buffer white. Resource names are built
	''' from Application.ProductName, so that prefix must match how the images are embedded.
	''' </summary>
	Private Sub DataGrid_LoadTable_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid_LoadTable.CurrentCellChanged
		Dim GraphicObj As Graphics = Graphics.FromImage(_bkBitmap)
		GraphicObj.Clear(Color.White)
		Dim NewImage As Bitmap = Nothing

		Dim iColIndex As Integer
		iColIndex = CType(sender, System.Windows.Forms.DataGrid).CurrentCell.ColumnNumber
		Select Case iColIndex
			Case 1
				NewImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(System.Windows.Forms.Application.ProductName & ".N_e.jpg"))
			Case 2
				NewImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(System.Windows.Forms.Application.ProductName & ".vx_e.jpg"))
			Case 3
				NewImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(System.Windows.Forms.Application.ProductName & ".vy_e.jpg"))
			Case 4
				NewImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(System.Windows.Forms.Application.ProductName & ".mx_e.jpg"))
			Case 5
				NewImage = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(System.Windows.Forms.Application.ProductName & ".My2_e.jpg"))
		End Select
		If Not NewImage Is Nothing Then
			' The image size in inches (pixels divided by dpi) is scaled by the smaller ratio so
			' it fits the box with its aspect kept, then centred. A 300×200 px image at 100 dpi is
			' 3×2 in; in a 150×150 box, relat = min(50, 75) = 50, giving 150×100 drawn at (0, 25).
			Dim NewIsize As New SizeF(NewImage.Width / NewImage.HorizontalResolution, NewImage.Height / NewImage.VerticalResolution)
			Dim relat As Single = Math.Min(PBox_Skizze.Width / NewIsize.Width, PBox_Skizze.Height / NewIsize.Height)
			NewIsize.Width = NewIsize.Width * relat
			NewIsize.Height = NewIsize.Height * relat
			GraphicObj.DrawImage(NewImage, (PBox_Skizze.Width - NewIsize.Width) / 2, (PBox_Skizze.Height - NewIsize.Height) / 2, NewIsize.Width, NewIsize.Height)
			NewImage.Dispose()
		End If
		GraphicObj.Dispose()
		' Invalidate makes the Paint handler copy the new buffer to the screen.
		PBox_Skizze.Invalidate()
	End Sub

	Private Sub PBox_Skizze_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PBox_Skizze.Paint
		' The buffer is sized to the picture box once, at Load, and is drawn unscaled from the
		' top-left corner.
		e.Graphics.DrawImage(_bkBitmap, 0, 0)
	End Sub

	Private graphicMenu1 As New SellaVia.Windows.MsdnMag.GraphicMenu
	Private ClipTable As ClipboardTable
	Private _bkBitmap As Bitmap
	''' <summary>
	''' Creates the clipboard helper over the hidden text box and the grid, and the sketch buffer at
	''' the box's current size. SetLanguage fills the combo before SetLoadCombiWizard selects an
	''' entry in it.
	''' </summary>
	Private Sub frmTableInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ClipTable = New ClipboardTable(ClipboardTextBox, DataGrid_LoadTable)
		_bkBitmap = New Bitmap(PBox_Skizze.Width, PBox_Skizze.Height)

		graphicMenu1.Init(ContextMenu1)
		graphicMenu1.ImageList = ImgMnuList
		graphicMenu1.AddIcon(mnuCopy, 0)
		graphicMenu1.AddIcon(mnuInsert, 1)
		graphicMenu1.AddIcon(mnuInsertAdd, 2)
		SetLanguage()
		SetLoadCombiWizard()

	End Sub

	Private CommendString As String = String.Empty

	Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
		ClipTable.CopyToClipboard()
	End Sub

	''' <summary>
	''' mnuInsert replaces the table and mnuInsertAdd appends to it. The clipboard text is parsed
	''' through ClipboardTextBox into rows of fields.
	''' </summary>
	Private Sub mnuInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsert.Click, mnuInsertAdd.Click
		If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
			Clear()
			ClipboardTextBox.Text = Clipboard.GetDataObject.GetData(DataFormats.Text).ToString
			ClipTable.Parse()
			Dim NewCases As New System.Collections.ArrayList
			Dim StrLineIndex As Integer
			Dim StrItemIndex As Integer
			For StrLineIndex = 0 To ClipTable.StringList.Count - 1
				Dim LastCase As New LoadCase
				' Only the first six fields are read: the comment, then N, Vx, Vy, Mx and My. A
				' line with three fields sets Commend, N and Vx and leaves the rest at their
				' defaults; extra fields are ignored.
				For StrItemIndex = 0 To Math.Min(ClipTable.StringList(StrLineIndex).GetUpperBound(0), 5)
					Select Case StrItemIndex
						Case 0
							LastCase.Commend = ClipTable.StringList(StrLineIndex)(0).ToString
						Case 1
							' A field that does not convert to a number throws here, before
							' anything in the table has changed.
							LastCase.N = Convert.ToDouble(ClipTable.StringList(StrLineIndex)(1))
						Case 2
							LastCase.Vx = Convert.ToDouble(ClipTable.StringList(StrLineIndex)(2))
						Case 3
							LastCase.Vy = Convert.ToDouble(ClipTable.StringList(StrLineIndex)(3))
						Case 4
							LastCase.Mx = Convert.ToDouble(ClipTable.StringList(StrLineIndex)(4))
						Case 5
							LastCase.My = Convert.ToDouble(ClipTable.StringList(StrLineIndex)(5))
					End Select
				Next StrItemIndex
				NewCases.Add(LastCase)
			Next StrLineIndex
			' Cleared only after every line has converted.
			If sender Is mnuInsert Then _DataLoadTable.Clear()
			For Each NewCase As LoadCase In NewCases
				_DataLoadTable.Add(NewCase)
			Next
			' Rebinding after the list changes makes the grid show the new rows.
			RestoreTable(_DataElement)
		End If
	End Sub


	''' <summary>
	''' Opens the wizard chosen in the combo. If a wizard of the other type is already attached, the
	''' user confirms first; No is the default button, and "\n" in the message becomes a line break.
	''' On OK, the results are cleared and the wizard's loads replace the table, with at least one
	''' row kept. Cancel leaves the table as it was.
	''' </summary>
	Private Sub Btn_Wizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Wizard.Click



		Dim Wizard As LoadCombi_Wizard = _DataElement.Loads.LoadCombiWizard

		Select Case cbLoadCombiWizard.SelectedIndex
			Case 1
				If Not Wizard Is Nothing Then
					If Not TypeOf Wizard Is LoadCombi_Wizard_1 Then
						If MessageBox.Show(_msgText(0).Replace("\n", SellaVia.RTFText.cCrLf), _Language.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
							Exit Sub
						End If
					End If

				End If

				Dim frmLoadWizard As New frmLoadCaseWizard_1
				If frmLoadWizard.Display(_Calculation, _DataElement) = DialogResult.OK Then
					_Calculation.Clear()
					_DataElement.Loads.Clear()
					For LastIndex As Integer = 0 To frmLoadWizard.Loads.Count - 1
						_DataElement.Loads.Add(frmLoadWizard.Loads(LastIndex))
					Next
					If _DataElement.Loads.Count = 0 Then
						_DataElement.Loads.Add(New LoadCase)
					End If
					DataCreateTableStyle()
				End If

			Case 2

				If Not Wizard Is Nothing Then
					If Not TypeOf Wizard Is LoadCombi_Wizard_2 Then
						If MessageBox.Show(_msgText(0).Replace("\n", SellaVia.RTFText.cCrLf), _Language.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
							Exit Sub
						End If
					End If

				End If

				Dim frmLoadWizard As New frmLoadCaseWizard_2
				If frmLoadWizard.Display(_Calculation, _DataElement) = DialogResult.OK Then
					_Calculation.Clear()
					_DataElement.Loads.Clear()
					For LastIndex As Integer = 0 To frmLoadWizard.Loads.Count - 1
						_DataElement.Loads.Add(frmLoadWizard.Loads(LastIndex))
					Next
					If _DataElement.Loads.Count = 0 Then
						_DataElement.Loads.Add(New LoadCase)
					End If
					DataCreateTableStyle()
				End If

			' Index 0 means no wizard; the button is disabled then, so nothing is done.
			Case Else

		End Select
	End Sub


	''' <summary>
	''' The paste entries are disabled while the grid is read-only, which is while a wizard is
	''' chosen. Copy stays available.
	''' </summary>
	Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup


		mnuInsert.Enabled = Not Me.DataGrid_LoadTable.ReadOnly
		mnuInsertAdd.Enabled = mnuInsert.Enabled

	End Sub


	''' <summary>
	''' Choosing "none" detaches the wizard from the loads; this handler never attaches one.
	''' Choosing a wizard enables the wizard button, disables all three row buttons and locks the
	''' grid.
	''' </summary>
	Private Sub cbLoadCombiWizard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLoadCombiWizard.SelectedIndexChanged
		If cbLoadCombiWizard.SelectedIndex = 0 Then
			_DataElement.Loads.LoadCombiWizard = Nothing
		End If

		Btn_Wizard.Enabled = (cbLoadCombiWizard.SelectedIndex <> 0)
		Btn_AddRow.Enabled = Not Btn_Wizard.Enabled
		Btn_InsertRow.Enabled = Not Btn_Wizard.Enabled
		Btn_DelRow.Enabled = Not Btn_Wizard.Enabled

		DataGrid_LoadTable.ReadOnly = Btn_Wizard.Enabled

	End Sub

#End Region

End Class
