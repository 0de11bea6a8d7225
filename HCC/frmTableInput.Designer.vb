Partial Class frmTableInput
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	Friend WithEvents DataGrid_LoadTable As System.Windows.Forms.DataGrid
	Friend WithEvents PBox_Skizze As System.Windows.Forms.PictureBox
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents Btn_InsertRow As System.Windows.Forms.Button
	Friend WithEvents Btn_AddRow As System.Windows.Forms.Button
	Friend WithEvents Btn_DelRow As System.Windows.Forms.Button
	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents ImgMnuList As System.Windows.Forms.ImageList
	Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
	Friend WithEvents mnuInsert As System.Windows.Forms.MenuItem
	Friend WithEvents ClipboardTextBox As System.Windows.Forms.TextBox
	Friend WithEvents mnuInsertAdd As System.Windows.Forms.MenuItem
	Friend WithEvents cbLoadCombiWizard As System.Windows.Forms.ComboBox
	Friend WithEvents Btn_Wizard As System.Windows.Forms.Button

	'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTableInput))
		Me.DataGrid_LoadTable = New System.Windows.Forms.DataGrid()
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
		Me.mnuCopy = New System.Windows.Forms.MenuItem()
		Me.mnuInsert = New System.Windows.Forms.MenuItem()
		Me.mnuInsertAdd = New System.Windows.Forms.MenuItem()
		Me.PBox_Skizze = New System.Windows.Forms.PictureBox()
		Me.Btn_InsertRow = New System.Windows.Forms.Button()
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.Btn_AddRow = New System.Windows.Forms.Button()
		Me.Btn_DelRow = New System.Windows.Forms.Button()
		Me.ImgMnuList = New System.Windows.Forms.ImageList(Me.components)
		Me.ClipboardTextBox = New System.Windows.Forms.TextBox()
		Me.Btn_Wizard = New System.Windows.Forms.Button()
		Me.cbLoadCombiWizard = New System.Windows.Forms.ComboBox()
		CType(Me.DataGrid_LoadTable, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'DataGrid_LoadTable
		'
		Me.DataGrid_LoadTable.BackgroundColor = System.Drawing.Color.Lavender
		Me.DataGrid_LoadTable.CaptionVisible = False
		Me.DataGrid_LoadTable.ContextMenu = Me.ContextMenu1
		Me.DataGrid_LoadTable.DataMember = ""
		Me.DataGrid_LoadTable.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGrid_LoadTable.Location = New System.Drawing.Point(0, 0)
		Me.DataGrid_LoadTable.Name = "DataGrid_LoadTable"
		Me.DataGrid_LoadTable.Size = New System.Drawing.Size(520, 220)
		Me.DataGrid_LoadTable.TabIndex = 0
		'
		'ContextMenu1
		'
		Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuInsert, Me.mnuInsertAdd})
		'
		'mnuCopy
		'
		Me.mnuCopy.Index = 0
		Me.mnuCopy.Text = "Kopieren"
		'
		'mnuInsert
		'
		Me.mnuInsert.Index = 1
		Me.mnuInsert.Text = "Einfügen"
		'
		'mnuInsertAdd
		'
		Me.mnuInsertAdd.Index = 2
		Me.mnuInsertAdd.Text = "Anhängen"
		'
		'PBox_Skizze
		'
		Me.PBox_Skizze.BackColor = System.Drawing.Color.White
		Me.PBox_Skizze.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.PBox_Skizze.Location = New System.Drawing.Point(528, 0)
		Me.PBox_Skizze.Name = "PBox_Skizze"
		Me.PBox_Skizze.Size = New System.Drawing.Size(230, 220)
		Me.PBox_Skizze.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PBox_Skizze.TabIndex = 2
		Me.PBox_Skizze.TabStop = False
		'
		'Btn_InsertRow
		'
		Me.Btn_InsertRow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Btn_InsertRow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Btn_InsertRow.ImageIndex = 0
		Me.Btn_InsertRow.ImageList = Me.ImageList1
		Me.Btn_InsertRow.Location = New System.Drawing.Point(183, 232)
		Me.Btn_InsertRow.Name = "Btn_InsertRow"
		Me.Btn_InsertRow.Size = New System.Drawing.Size(154, 32)
		Me.Btn_InsertRow.TabIndex = 2
		Me.Btn_InsertRow.Text = "Zeile einfügen"
		'
		'ImageList1
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.SystemColors.Control
		'
		'Btn_AddRow
		'
		Me.Btn_AddRow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Btn_AddRow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Btn_AddRow.ImageIndex = 1
		Me.Btn_AddRow.ImageList = Me.ImageList1
		Me.Btn_AddRow.Location = New System.Drawing.Point(0, 232)
		Me.Btn_AddRow.Name = "Btn_AddRow"
		Me.Btn_AddRow.Size = New System.Drawing.Size(154, 32)
		Me.Btn_AddRow.TabIndex = 1
		Me.Btn_AddRow.Text = "Zeile anhängen"
		'
		'Btn_DelRow
		'
		Me.Btn_DelRow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Btn_DelRow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Btn_DelRow.ImageIndex = 2
		Me.Btn_DelRow.ImageList = Me.ImageList1
		Me.Btn_DelRow.Location = New System.Drawing.Point(366, 232)
		Me.Btn_DelRow.Name = "Btn_DelRow"
		Me.Btn_DelRow.Size = New System.Drawing.Size(154, 32)
		Me.Btn_DelRow.TabIndex = 3
		Me.Btn_DelRow.Text = "Zeile löschen"
		'
		'ImgMnuList
		'
		Me.ImgMnuList.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
		Me.ImgMnuList.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImgMnuList.ImageStream = CType(resources.GetObject("ImgMnuList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImgMnuList.TransparentColor = System.Drawing.Color.Silver
		'
		'ClipboardTextBox
		'
		Me.ClipboardTextBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClipboardTextBox.Location = New System.Drawing.Point(366, 272)
		Me.ClipboardTextBox.Multiline = True
		Me.ClipboardTextBox.Name = "ClipboardTextBox"
		Me.ClipboardTextBox.Size = New System.Drawing.Size(80, 40)
		Me.ClipboardTextBox.TabIndex = 6
		Me.ClipboardTextBox.Text = ""
		Me.ClipboardTextBox.Visible = False
		'
		'Btn_Wizard
		'
		Me.Btn_Wizard.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Btn_Wizard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Btn_Wizard.ImageIndex = 2
		Me.Btn_Wizard.ImageList = Me.ImageList1
		Me.Btn_Wizard.Location = New System.Drawing.Point(737, 238)
		Me.Btn_Wizard.Name = "Btn_Wizard"
		Me.Btn_Wizard.Size = New System.Drawing.Size(21, 21)
		Me.Btn_Wizard.TabIndex = 7
		Me.Btn_Wizard.Text = "..."
		'
		'cbLoadCombiWizard
		'
		Me.cbLoadCombiWizard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbLoadCombiWizard.Items.AddRange(New Object() {"ohne Eingabeassistenten", "1. Eingabeassistenten", "2. Eingabeassistenten"})
		Me.cbLoadCombiWizard.Location = New System.Drawing.Point(528, 238)
		Me.cbLoadCombiWizard.Name = "cbLoadCombiWizard"
		Me.cbLoadCombiWizard.Size = New System.Drawing.Size(208, 21)
		Me.cbLoadCombiWizard.TabIndex = 9
		'
		'frmTableInput
		'
		Me.AutoScale = False
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(768, 317)
		Me.Controls.Add(Me.cbLoadCombiWizard)
		Me.Controls.Add(Me.Btn_Wizard)
		Me.Controls.Add(Me.ClipboardTextBox)
		Me.Controls.Add(Me.Btn_DelRow)
		Me.Controls.Add(Me.Btn_AddRow)
		Me.Controls.Add(Me.Btn_InsertRow)
		Me.Controls.Add(Me.PBox_Skizze)
		Me.Controls.Add(Me.DataGrid_LoadTable)
		Me.Name = "frmTableInput"
		Me.Text = "frmTableInput"
		CType(Me.DataGrid_LoadTable, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
