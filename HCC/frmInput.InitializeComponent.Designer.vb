Partial Class frmInput
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInput))
        Me.Btn_Cal = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox0 = New System.Windows.Forms.GroupBox
        Me.lblAxis = New System.Windows.Forms.Label
        Me.TextPosBem = New SellaVia.Windows.NumEdit
        Me.TextPosition = New SellaVia.Windows.NumEdit
        Me.Anz_NumEdit = New SellaVia.Windows.NumEdit
        Me.lblUnit = New System.Windows.Forms.Label
        Me.lblPosition = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblFun_crackedConcrete = New System.Windows.Forms.Label
        Me.CB_crackedConcrete = New System.Windows.Forms.ComboBox
        Me.a4_NumEdit = New SellaVia.Windows.NumEdit
        Me.a3_NumEdit = New SellaVia.Windows.NumEdit
        Me.a2_NumEdit = New SellaVia.Windows.NumEdit
        Me.a1_NumEdit = New SellaVia.Windows.NumEdit
        Me.c_NumEdit = New SellaVia.Windows.NumEdit
        Me.hd_NumEdit = New SellaVia.Windows.NumEdit
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cb_a4 = New System.Windows.Forms.CheckBox
        Me.cb_a3 = New System.Windows.Forms.CheckBox
        Me.cb_a2 = New System.Windows.Forms.CheckBox
        Me.cb_a1 = New System.Windows.Forms.CheckBox
        Me.lblFun_Margin_a4 = New System.Windows.Forms.Label
        Me.lblFun_Margin_a3 = New System.Windows.Forms.Label
        Me.lblFun_Concrete = New System.Windows.Forms.Label
        Me.cbConcreteFU = New System.Windows.Forms.ComboBox
        Me.lblFun_Margin_a2 = New System.Windows.Forms.Label
        Me.lblFun_Margin_a1 = New System.Windows.Forms.Label
        Me.lblFun_nomc = New System.Windows.Forms.Label
        Me.lblFun_Height = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbCircleColumn = New System.Windows.Forms.CheckBox
        Me.h_NumEdit = New SellaVia.Windows.NumEdit
        Me.k_NumEdit = New SellaVia.Windows.NumEdit
        Me.b_NumEdit = New SellaVia.Windows.NumEdit
        Me.a_NumEdit = New SellaVia.Windows.NumEdit
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblCol_Concrete = New System.Windows.Forms.Label
        Me.cbConcreteST = New System.Windows.Forms.ComboBox
        Me.lblCol_h = New System.Windows.Forms.Label
        Me.lblCol_bevel = New System.Windows.Forms.Label
        Me.lblCol_b = New System.Windows.Forms.Label
        Me.lblCol_a = New System.Windows.Forms.Label
        Me.btnContinue_BT = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnBack_LastM = New System.Windows.Forms.Button
        Me.btnContinue_LastM = New System.Windows.Forms.Button
        Me.lblLoadCase_M = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.MonMy_NumEdit = New SellaVia.Windows.NumEdit
        Me.MonMx_NumEdit = New SellaVia.Windows.NumEdit
        Me.MonVy_NumEdit = New SellaVia.Windows.NumEdit
        Me.MonVx_NumEdit = New SellaVia.Windows.NumEdit
        Me.MonN_NumEdit = New SellaVia.Windows.NumEdit
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.lblMy_Mon = New System.Windows.Forms.Label
        Me.lblMx_Mon = New System.Windows.Forms.Label
        Me.lblVy_Mon = New System.Windows.Forms.Label
        Me.lblVx_Mon = New System.Windows.Forms.Label
        Me.lblN_Mon = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MonW_NumEdit = New SellaVia.Windows.NumEdit
        Me.MonS_NumEdit = New SellaVia.Windows.NumEdit
        Me.lblSecurity = New System.Windows.Forms.Label
        Me.cb_Eigengew = New System.Windows.Forms.CheckBox
        Me.cb_WindDIN1055 = New System.Windows.Forms.CheckBox
        Me.lblDeadLoad = New System.Windows.Forms.Label
        Me.lblWind = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnBack_LastE = New System.Windows.Forms.Button
        Me.btnContinue_LastE = New System.Windows.Forms.Button
        Me.lblLoadCase_E = New System.Windows.Forms.Label
        Me.PanelTableInput = New System.Windows.Forms.Panel
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GbCircleColumn = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.deltaCover_NumEdit = New SellaVia.Windows.NumEdit
        Me.lblDeltaCover2 = New System.Windows.Forms.Label
        Me.StartAngle_NumEdit = New SellaVia.Windows.NumEdit
        Me.ReinCount_NumEdit = New SellaVia.Windows.NumEdit
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblStartAngle = New System.Windows.Forms.Label
        Me.lblReinCount = New System.Windows.Forms.Label
        Me.TransparencyColumn1 = New HCCLib.TransparencyColumn
        Me.lblOrderEngineerCircleColumn = New System.Windows.Forms.Label
        Me.btnBack_HCC = New System.Windows.Forms.Button
        Me.btnContinue_HCC = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.PBox12 = New System.Windows.Forms.PictureBox
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.PBox11 = New System.Windows.Forms.PictureBox
        Me.lblHCCTyp = New System.Windows.Forms.Label
        Me.cb_HCCType = New System.Windows.Forms.ComboBox
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.PBox10 = New System.Windows.Forms.PictureBox
        Me.PBox9 = New System.Windows.Forms.PictureBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.deltaCoverRetangleColumn_NumEdit = New SellaVia.Windows.NumEdit
        Me.lbldeltaCover1 = New System.Windows.Forms.Label
        Me.lblOrderEngineer = New System.Windows.Forms.Label
        Me.lblOrderPerm = New System.Windows.Forms.Label
        Me.RadioButton25 = New System.Windows.Forms.RadioButton
        Me.PBox13 = New System.Windows.Forms.PictureBox
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.PBox8 = New System.Windows.Forms.PictureBox
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.PBox7 = New System.Windows.Forms.PictureBox
        Me.PBox6 = New System.Windows.Forms.PictureBox
        Me.PBox5 = New System.Windows.Forms.PictureBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.PBox4 = New System.Windows.Forms.PictureBox
        Me.PBox3 = New System.Windows.Forms.PictureBox
        Me.PBox2 = New System.Windows.Forms.PictureBox
        Me.PBox1 = New System.Windows.Forms.PictureBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.btnBack_Bew = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.rd_Qb_VariB = New System.Windows.Forms.RadioButton
        Me.rd_Qb_VariA = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.rd_Qb_none = New System.Windows.Forms.RadioButton
        Me.rd_Qb_d16 = New System.Windows.Forms.RadioButton
        Me.rd_Qb_d14 = New System.Windows.Forms.RadioButton
        Me.rd_Qb_d12 = New System.Windows.Forms.RadioButton
        Me.rd_Qb_d10 = New System.Windows.Forms.RadioButton
        Me.rd_Qb_d8 = New System.Windows.Forms.RadioButton
        Me.lblReinf_Shear = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.rd_Rhb_none = New System.Windows.Forms.RadioButton
        Me.rd_Rhb_d16 = New System.Windows.Forms.RadioButton
        Me.rd_Rhb_d14 = New System.Windows.Forms.RadioButton
        Me.rd_Rhb_d12 = New System.Windows.Forms.RadioButton
        Me.lblReinf_Tension = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnPosInsert = New System.Windows.Forms.Button
        Me.ShowPictureProvider1 = New HCCLib.ShowPictureProvider(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox0.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GbCircleColumn.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Cal
        '
        Me.Btn_Cal.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Cal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Cal.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Cal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Cal.Location = New System.Drawing.Point(161, 460)
        Me.Btn_Cal.Name = "Btn_Cal"
        Me.Btn_Cal.Size = New System.Drawing.Size(124, 25)
        Me.Btn_Cal.TabIndex = 3
        Me.Btn_Cal.Text = "neu berechnen !"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(300, 520)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox0)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.btnContinue_BT)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(292, 492)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "1"
        Me.TabPage1.Text = "Bauteile"
        Me.TabPage1.ToolTipText = "Stütze, Fuge und Fundament"
        '
        'GroupBox0
        '
        Me.GroupBox0.Controls.Add(Me.lblAxis)
        Me.GroupBox0.Controls.Add(Me.TextPosBem)
        Me.GroupBox0.Controls.Add(Me.TextPosition)
        Me.GroupBox0.Controls.Add(Me.Anz_NumEdit)
        Me.GroupBox0.Controls.Add(Me.lblUnit)
        Me.GroupBox0.Controls.Add(Me.lblPosition)
        Me.GroupBox0.Controls.Add(Me.lblCount)
        Me.GroupBox0.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox0.Name = "GroupBox0"
        Me.GroupBox0.Size = New System.Drawing.Size(282, 91)
        Me.GroupBox0.TabIndex = 0
        Me.GroupBox0.TabStop = False
        Me.GroupBox0.Text = "Position"
        '
        'lblAxis
        '
        Me.lblAxis.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis.Location = New System.Drawing.Point(5, 37)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.Size = New System.Drawing.Size(125, 21)
        Me.lblAxis.TabIndex = 30
        Me.lblAxis.Text = "Achsen ="
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPosBem
        '
        Me.TextPosBem.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextPosBem.Location = New System.Drawing.Point(135, 38)
        Me.TextPosBem.Max = 100
        Me.TextPosBem.Min = 0
        Me.TextPosBem.Name = "TextPosBem"
        Me.TextPosBem.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.GermanText
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.TextPosBem, "0")
        Me.TextPosBem.Size = New System.Drawing.Size(135, 21)
        Me.TextPosBem.TabIndex = 1
        Me.TextPosBem.Text = ""
        Me.TextPosBem.Value = ""
        '
        'TextPosition
        '
        Me.TextPosition.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextPosition.Location = New System.Drawing.Point(135, 15)
        Me.TextPosition.Max = 100
        Me.TextPosition.Min = 0
        Me.TextPosition.Name = "TextPosition"
        Me.TextPosition.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.GermanText
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.TextPosition, "0")
        Me.TextPosition.Size = New System.Drawing.Size(75, 21)
        Me.TextPosition.TabIndex = 0
        Me.TextPosition.Text = "Pos"
        Me.TextPosition.Value = "Pos"
        '
        'Anz_NumEdit
        '
        Me.Anz_NumEdit.AccessibleDescription = ""
        Me.Anz_NumEdit.AccessibleName = ""
        Me.Anz_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Anz_NumEdit.Location = New System.Drawing.Point(135, 60)
        Me.Anz_NumEdit.Max = 5000
        Me.Anz_NumEdit.Min = 0
        Me.Anz_NumEdit.Name = "Anz_NumEdit"
        Me.Anz_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Integer
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.Anz_NumEdit, "0")
        Me.Anz_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.Anz_NumEdit.TabIndex = 2
        Me.Anz_NumEdit.Text = "0"
        Me.Anz_NumEdit.Value = "0"
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.Location = New System.Drawing.Point(220, 60)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(50, 15)
        Me.lblUnit.TabIndex = 28
        Me.lblUnit.Text = "Stück"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPosition
        '
        Me.lblPosition.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosition.Location = New System.Drawing.Point(5, 14)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(125, 21)
        Me.lblPosition.TabIndex = 27
        Me.lblPosition.Text = "Position ="
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(5, 59)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(125, 21)
        Me.lblCount.TabIndex = 26
        Me.lblCount.Text = "Anzahl ="
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblFun_crackedConcrete)
        Me.GroupBox2.Controls.Add(Me.CB_crackedConcrete)
        Me.GroupBox2.Controls.Add(Me.a4_NumEdit)
        Me.GroupBox2.Controls.Add(Me.a3_NumEdit)
        Me.GroupBox2.Controls.Add(Me.a2_NumEdit)
        Me.GroupBox2.Controls.Add(Me.a1_NumEdit)
        Me.GroupBox2.Controls.Add(Me.c_NumEdit)
        Me.GroupBox2.Controls.Add(Me.hd_NumEdit)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.cb_a4)
        Me.GroupBox2.Controls.Add(Me.cb_a3)
        Me.GroupBox2.Controls.Add(Me.cb_a2)
        Me.GroupBox2.Controls.Add(Me.cb_a1)
        Me.GroupBox2.Controls.Add(Me.lblFun_Margin_a4)
        Me.GroupBox2.Controls.Add(Me.lblFun_Margin_a3)
        Me.GroupBox2.Controls.Add(Me.lblFun_Concrete)
        Me.GroupBox2.Controls.Add(Me.cbConcreteFU)
        Me.GroupBox2.Controls.Add(Me.lblFun_Margin_a2)
        Me.GroupBox2.Controls.Add(Me.lblFun_Margin_a1)
        Me.GroupBox2.Controls.Add(Me.lblFun_nomc)
        Me.GroupBox2.Controls.Add(Me.lblFun_Height)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 249)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(282, 203)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fundament"
        '
        'lblFun_crackedConcrete
        '
        Me.lblFun_crackedConcrete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_crackedConcrete.Location = New System.Drawing.Point(5, 172)
        Me.lblFun_crackedConcrete.Name = "lblFun_crackedConcrete"
        Me.lblFun_crackedConcrete.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_crackedConcrete.TabIndex = 35
        Me.lblFun_crackedConcrete.Text = "Beton ="
        Me.lblFun_crackedConcrete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFun_crackedConcrete.Visible = False
        '
        'CB_crackedConcrete
        '
        Me.CB_crackedConcrete.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_crackedConcrete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CB_crackedConcrete.Items.AddRange(New Object() {"gerissen", "ungerissen"})
        Me.CB_crackedConcrete.Location = New System.Drawing.Point(135, 170)
        Me.CB_crackedConcrete.Name = "CB_crackedConcrete"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.CB_crackedConcrete, "0")
        Me.CB_crackedConcrete.Size = New System.Drawing.Size(100, 21)
        Me.CB_crackedConcrete.TabIndex = 34
        Me.CB_crackedConcrete.Visible = False
        '
        'a4_NumEdit
        '
        Me.a4_NumEdit.AccessibleDescription = ""
        Me.a4_NumEdit.AccessibleName = ""
        Me.a4_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.a4_NumEdit.Location = New System.Drawing.Point(135, 125)
        Me.a4_NumEdit.Max = 5
        Me.a4_NumEdit.Min = 0
        Me.a4_NumEdit.Name = "a4_NumEdit"
        Me.a4_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.a4_NumEdit, "-1")
        Me.a4_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.a4_NumEdit.TabIndex = 5
        Me.a4_NumEdit.Text = "0"
        Me.a4_NumEdit.Value = "0"
        '
        'a3_NumEdit
        '
        Me.a3_NumEdit.AccessibleDescription = ""
        Me.a3_NumEdit.AccessibleName = ""
        Me.a3_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.a3_NumEdit.Location = New System.Drawing.Point(135, 104)
        Me.a3_NumEdit.Max = 5
        Me.a3_NumEdit.Min = 0
        Me.a3_NumEdit.Name = "a3_NumEdit"
        Me.a3_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.a3_NumEdit, "-1")
        Me.a3_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.a3_NumEdit.TabIndex = 4
        Me.a3_NumEdit.Text = "0"
        Me.a3_NumEdit.Value = "0"
        '
        'a2_NumEdit
        '
        Me.a2_NumEdit.AccessibleDescription = ""
        Me.a2_NumEdit.AccessibleName = ""
        Me.a2_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.a2_NumEdit.Location = New System.Drawing.Point(135, 83)
        Me.a2_NumEdit.Max = 5
        Me.a2_NumEdit.Min = 0
        Me.a2_NumEdit.Name = "a2_NumEdit"
        Me.a2_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.a2_NumEdit, "-1")
        Me.a2_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.a2_NumEdit.TabIndex = 3
        Me.a2_NumEdit.Text = "0"
        Me.a2_NumEdit.Value = "0"
        '
        'a1_NumEdit
        '
        Me.a1_NumEdit.AccessibleDescription = ""
        Me.a1_NumEdit.AccessibleName = ""
        Me.a1_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.a1_NumEdit.Location = New System.Drawing.Point(135, 62)
        Me.a1_NumEdit.Max = 5
        Me.a1_NumEdit.Min = 0
        Me.a1_NumEdit.Name = "a1_NumEdit"
        Me.a1_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.a1_NumEdit, "-1")
        Me.a1_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.a1_NumEdit.TabIndex = 2
        Me.a1_NumEdit.Text = "0"
        Me.a1_NumEdit.Value = "0"
        '
        'c_NumEdit
        '
        Me.c_NumEdit.AccessibleDescription = ""
        Me.c_NumEdit.AccessibleName = ""
        Me.c_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c_NumEdit.Location = New System.Drawing.Point(135, 41)
        Me.c_NumEdit.Max = 1000
        Me.c_NumEdit.Min = 0
        Me.c_NumEdit.Name = "c_NumEdit"
        Me.c_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.c_NumEdit, "-1")
        Me.c_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.c_NumEdit.TabIndex = 1
        Me.c_NumEdit.Text = "30"
        Me.c_NumEdit.Value = "30"
        '
        'hd_NumEdit
        '
        Me.hd_NumEdit.AccessibleDescription = ""
        Me.hd_NumEdit.AccessibleName = ""
        Me.hd_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hd_NumEdit.Location = New System.Drawing.Point(135, 20)
        Me.hd_NumEdit.Max = 5
        Me.hd_NumEdit.Min = 0
        Me.hd_NumEdit.Name = "hd_NumEdit"
        Me.hd_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.hd_NumEdit, "-1")
        Me.hd_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.hd_NumEdit.TabIndex = 0
        Me.hd_NumEdit.Text = "0,8"
        Me.hd_NumEdit.Value = "0,8"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(220, 125)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(25, 15)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "m"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(220, 104)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(25, 15)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "m"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(220, 83)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 15)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "m"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(220, 62)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(25, 15)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "m"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(220, 41)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 15)
        Me.Label19.TabIndex = 29
        Me.Label19.Text = "mm"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(220, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 15)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "m"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_a4
        '
        Me.cb_a4.Location = New System.Drawing.Point(255, 127)
        Me.cb_a4.Name = "cb_a4"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cb_a4, "-1")
        Me.cb_a4.Size = New System.Drawing.Size(16, 16)
        Me.cb_a4.TabIndex = 14
        '
        'cb_a3
        '
        Me.cb_a3.Location = New System.Drawing.Point(255, 106)
        Me.cb_a3.Name = "cb_a3"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cb_a3, "-1")
        Me.cb_a3.Size = New System.Drawing.Size(16, 16)
        Me.cb_a3.TabIndex = 13
        '
        'cb_a2
        '
        Me.cb_a2.Location = New System.Drawing.Point(255, 85)
        Me.cb_a2.Name = "cb_a2"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cb_a2, "-1")
        Me.cb_a2.Size = New System.Drawing.Size(16, 16)
        Me.cb_a2.TabIndex = 12
        '
        'cb_a1
        '
        Me.cb_a1.Location = New System.Drawing.Point(255, 64)
        Me.cb_a1.Name = "cb_a1"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cb_a1, "-1")
        Me.cb_a1.Size = New System.Drawing.Size(16, 16)
        Me.cb_a1.TabIndex = 11
        '
        'lblFun_Margin_a4
        '
        Me.lblFun_Margin_a4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_Margin_a4.Location = New System.Drawing.Point(5, 125)
        Me.lblFun_Margin_a4.Name = "lblFun_Margin_a4"
        Me.lblFun_Margin_a4.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_Margin_a4.TabIndex = 21
        Me.lblFun_Margin_a4.Text = "Randabst. a4 ="
        Me.lblFun_Margin_a4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFun_Margin_a3
        '
        Me.lblFun_Margin_a3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_Margin_a3.Location = New System.Drawing.Point(5, 104)
        Me.lblFun_Margin_a3.Name = "lblFun_Margin_a3"
        Me.lblFun_Margin_a3.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_Margin_a3.TabIndex = 20
        Me.lblFun_Margin_a3.Text = "Randabst. a3 ="
        Me.lblFun_Margin_a3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFun_Concrete
        '
        Me.lblFun_Concrete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_Concrete.Location = New System.Drawing.Point(5, 147)
        Me.lblFun_Concrete.Name = "lblFun_Concrete"
        Me.lblFun_Concrete.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_Concrete.TabIndex = 15
        Me.lblFun_Concrete.Text = "Betongüte ="
        Me.lblFun_Concrete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbConcreteFU
        '
        Me.cbConcreteFU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConcreteFU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cbConcreteFU.Items.AddRange(New Object() {"C20/25", "C25/30", "C30/37", "C35/45", "C40/50", "C45/55", "C50/60"})
        Me.cbConcreteFU.Location = New System.Drawing.Point(135, 147)
        Me.cbConcreteFU.Name = "cbConcreteFU"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cbConcreteFU, "0")
        Me.cbConcreteFU.Size = New System.Drawing.Size(100, 21)
        Me.cbConcreteFU.TabIndex = 6
        '
        'lblFun_Margin_a2
        '
        Me.lblFun_Margin_a2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_Margin_a2.Location = New System.Drawing.Point(5, 83)
        Me.lblFun_Margin_a2.Name = "lblFun_Margin_a2"
        Me.lblFun_Margin_a2.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_Margin_a2.TabIndex = 13
        Me.lblFun_Margin_a2.Text = "Randabst. a2 ="
        Me.lblFun_Margin_a2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFun_Margin_a1
        '
        Me.lblFun_Margin_a1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_Margin_a1.Location = New System.Drawing.Point(5, 62)
        Me.lblFun_Margin_a1.Name = "lblFun_Margin_a1"
        Me.lblFun_Margin_a1.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_Margin_a1.TabIndex = 12
        Me.lblFun_Margin_a1.Text = "Randabst. a1 ="
        Me.lblFun_Margin_a1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFun_nomc
        '
        Me.lblFun_nomc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_nomc.Location = New System.Drawing.Point(5, 41)
        Me.lblFun_nomc.Name = "lblFun_nomc"
        Me.lblFun_nomc.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_nomc.TabIndex = 11
        Me.lblFun_nomc.Text = "Betondeckung c ="
        Me.lblFun_nomc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFun_Height
        '
        Me.lblFun_Height.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFun_Height.Location = New System.Drawing.Point(5, 20)
        Me.lblFun_Height.Name = "lblFun_Height"
        Me.lblFun_Height.Size = New System.Drawing.Size(125, 15)
        Me.lblFun_Height.TabIndex = 10
        Me.lblFun_Height.Text = "Höhe d ="
        Me.lblFun_Height.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbCircleColumn)
        Me.GroupBox1.Controls.Add(Me.h_NumEdit)
        Me.GroupBox1.Controls.Add(Me.k_NumEdit)
        Me.GroupBox1.Controls.Add(Me.b_NumEdit)
        Me.GroupBox1.Controls.Add(Me.a_NumEdit)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblCol_Concrete)
        Me.GroupBox1.Controls.Add(Me.cbConcreteST)
        Me.GroupBox1.Controls.Add(Me.lblCol_h)
        Me.GroupBox1.Controls.Add(Me.lblCol_bevel)
        Me.GroupBox1.Controls.Add(Me.lblCol_b)
        Me.GroupBox1.Controls.Add(Me.lblCol_a)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 139)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Stütze"
        '
        'cbCircleColumn
        '
        Me.cbCircleColumn.Checked = True
        Me.cbCircleColumn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbCircleColumn.Location = New System.Drawing.Point(255, 40)
        Me.cbCircleColumn.Name = "cbCircleColumn"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cbCircleColumn, "-1")
        Me.cbCircleColumn.Size = New System.Drawing.Size(16, 16)
        Me.cbCircleColumn.TabIndex = 14
        '
        'h_NumEdit
        '
        Me.h_NumEdit.AccessibleDescription = ""
        Me.h_NumEdit.AccessibleName = ""
        Me.h_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.h_NumEdit.Location = New System.Drawing.Point(135, 83)
        Me.h_NumEdit.Max = 100
        Me.h_NumEdit.Min = 0
        Me.h_NumEdit.Name = "h_NumEdit"
        Me.h_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.h_NumEdit, "-1")
        Me.h_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.h_NumEdit.TabIndex = 3
        Me.h_NumEdit.Text = "2"
        Me.h_NumEdit.Value = "2"
        '
        'k_NumEdit
        '
        Me.k_NumEdit.AccessibleDescription = ""
        Me.k_NumEdit.AccessibleName = ""
        Me.k_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.k_NumEdit.Location = New System.Drawing.Point(135, 62)
        Me.k_NumEdit.Max = 50
        Me.k_NumEdit.Min = 0
        Me.k_NumEdit.Name = "k_NumEdit"
        Me.k_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.k_NumEdit, "-1")
        Me.k_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.k_NumEdit.TabIndex = 2
        Me.k_NumEdit.Text = "10"
        Me.k_NumEdit.Value = "10"
        '
        'b_NumEdit
        '
        Me.b_NumEdit.AccessibleDescription = ""
        Me.b_NumEdit.AccessibleName = ""
        Me.b_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b_NumEdit.Location = New System.Drawing.Point(135, 41)
        Me.b_NumEdit.Max = 5
        Me.b_NumEdit.Min = 0
        Me.b_NumEdit.Name = "b_NumEdit"
        Me.b_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.b_NumEdit, "-1")
        Me.b_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.b_NumEdit.TabIndex = 1
        Me.b_NumEdit.Text = "0,3"
        Me.b_NumEdit.Value = "0,3"
        '
        'a_NumEdit
        '
        Me.a_NumEdit.AccessibleDescription = ""
        Me.a_NumEdit.AccessibleName = ""
        Me.a_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.a_NumEdit.Location = New System.Drawing.Point(135, 20)
        Me.a_NumEdit.Max = 5
        Me.a_NumEdit.Min = 0
        Me.a_NumEdit.Name = "a_NumEdit"
        Me.a_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.a_NumEdit, "-1")
        Me.a_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.a_NumEdit.TabIndex = 0
        Me.a_NumEdit.Text = "0,3"
        Me.a_NumEdit.Value = "0,3"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(220, 83)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 15)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "m"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(220, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 15)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "mm"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(220, 41)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "m"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(220, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(15, 15)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "m"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCol_Concrete
        '
        Me.lblCol_Concrete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCol_Concrete.Location = New System.Drawing.Point(5, 104)
        Me.lblCol_Concrete.Name = "lblCol_Concrete"
        Me.lblCol_Concrete.Size = New System.Drawing.Size(125, 15)
        Me.lblCol_Concrete.TabIndex = 5
        Me.lblCol_Concrete.Text = "Betongüte ="
        Me.lblCol_Concrete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbConcreteST
        '
        Me.cbConcreteST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConcreteST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cbConcreteST.Location = New System.Drawing.Point(135, 104)
        Me.cbConcreteST.Name = "cbConcreteST"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.cbConcreteST, "0")
        Me.cbConcreteST.Size = New System.Drawing.Size(100, 21)
        Me.cbConcreteST.TabIndex = 4
        '
        'lblCol_h
        '
        Me.lblCol_h.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCol_h.Location = New System.Drawing.Point(5, 83)
        Me.lblCol_h.Name = "lblCol_h"
        Me.lblCol_h.Size = New System.Drawing.Size(125, 15)
        Me.lblCol_h.TabIndex = 3
        Me.lblCol_h.Text = "Höhe h ="
        Me.lblCol_h.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCol_bevel
        '
        Me.lblCol_bevel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCol_bevel.Location = New System.Drawing.Point(5, 62)
        Me.lblCol_bevel.Name = "lblCol_bevel"
        Me.lblCol_bevel.Size = New System.Drawing.Size(125, 15)
        Me.lblCol_bevel.TabIndex = 2
        Me.lblCol_bevel.Text = "Fase k ="
        Me.lblCol_bevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCol_b
        '
        Me.lblCol_b.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCol_b.Location = New System.Drawing.Point(5, 41)
        Me.lblCol_b.Name = "lblCol_b"
        Me.lblCol_b.Size = New System.Drawing.Size(125, 15)
        Me.lblCol_b.TabIndex = 1
        Me.lblCol_b.Text = "Dicke b ="
        Me.lblCol_b.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCol_a
        '
        Me.lblCol_a.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCol_a.Location = New System.Drawing.Point(5, 20)
        Me.lblCol_a.Name = "lblCol_a"
        Me.lblCol_a.Size = New System.Drawing.Size(125, 15)
        Me.lblCol_a.TabIndex = 0
        Me.lblCol_a.Text = "Breite a ="
        Me.lblCol_a.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnContinue_BT
        '
        Me.btnContinue_BT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnContinue_BT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue_BT.Location = New System.Drawing.Point(201, 460)
        Me.btnContinue_BT.Name = "btnContinue_BT"
        Me.btnContinue_BT.Size = New System.Drawing.Size(86, 25)
        Me.btnContinue_BT.TabIndex = 3
        Me.btnContinue_BT.Tag = "continue"
        Me.btnContinue_BT.Text = "weiter >"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnBack_LastM)
        Me.TabPage2.Controls.Add(Me.btnContinue_LastM)
        Me.TabPage2.Controls.Add(Me.lblLoadCase_M)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(292, 492)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "2"
        Me.TabPage2.Text = "Last M"
        Me.TabPage2.ToolTipText = "Lastfall Montage"
        '
        'btnBack_LastM
        '
        Me.btnBack_LastM.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack_LastM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack_LastM.Location = New System.Drawing.Point(5, 460)
        Me.btnBack_LastM.Name = "btnBack_LastM"
        Me.btnBack_LastM.Size = New System.Drawing.Size(86, 25)
        Me.btnBack_LastM.TabIndex = 3
        Me.btnBack_LastM.Tag = "back"
        Me.btnBack_LastM.Text = "< zurück"
        '
        'btnContinue_LastM
        '
        Me.btnContinue_LastM.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnContinue_LastM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue_LastM.Location = New System.Drawing.Point(201, 460)
        Me.btnContinue_LastM.Name = "btnContinue_LastM"
        Me.btnContinue_LastM.Size = New System.Drawing.Size(86, 25)
        Me.btnContinue_LastM.TabIndex = 2
        Me.btnContinue_LastM.Tag = "continue"
        Me.btnContinue_LastM.Text = "weiter >"
        '
        'lblLoadCase_M
        '
        Me.lblLoadCase_M.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoadCase_M.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadCase_M.Location = New System.Drawing.Point(5, 10)
        Me.lblLoadCase_M.Name = "lblLoadCase_M"
        Me.lblLoadCase_M.Size = New System.Drawing.Size(282, 30)
        Me.lblLoadCase_M.TabIndex = 2
        Me.lblLoadCase_M.Text = "Lastfall : Montage"
        Me.lblLoadCase_M.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.MonMy_NumEdit)
        Me.GroupBox4.Controls.Add(Me.MonMx_NumEdit)
        Me.GroupBox4.Controls.Add(Me.MonVy_NumEdit)
        Me.GroupBox4.Controls.Add(Me.MonVx_NumEdit)
        Me.GroupBox4.Controls.Add(Me.MonN_NumEdit)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.lblMy_Mon)
        Me.GroupBox4.Controls.Add(Me.lblMx_Mon)
        Me.GroupBox4.Controls.Add(Me.lblVy_Mon)
        Me.GroupBox4.Controls.Add(Me.lblVx_Mon)
        Me.GroupBox4.Controls.Add(Me.lblN_Mon)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 163)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(282, 149)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Einwirkungen manuell"
        '
        'MonMy_NumEdit
        '
        Me.MonMy_NumEdit.AccessibleDescription = ""
        Me.MonMy_NumEdit.AccessibleName = ""
        Me.MonMy_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonMy_NumEdit.Location = New System.Drawing.Point(135, 114)
        Me.MonMy_NumEdit.Max = 5000
        Me.MonMy_NumEdit.Min = -5000
        Me.MonMy_NumEdit.Name = "MonMy_NumEdit"
        Me.MonMy_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonMy_NumEdit, "105")
        Me.MonMy_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonMy_NumEdit.TabIndex = 4
        Me.MonMy_NumEdit.Text = "0"
        Me.MonMy_NumEdit.Value = "0"
        '
        'MonMx_NumEdit
        '
        Me.MonMx_NumEdit.AccessibleDescription = ""
        Me.MonMx_NumEdit.AccessibleName = ""
        Me.MonMx_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonMx_NumEdit.Location = New System.Drawing.Point(135, 93)
        Me.MonMx_NumEdit.Max = 5000
        Me.MonMx_NumEdit.Min = -5000
        Me.MonMx_NumEdit.Name = "MonMx_NumEdit"
        Me.MonMx_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonMx_NumEdit, "104")
        Me.MonMx_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonMx_NumEdit.TabIndex = 3
        Me.MonMx_NumEdit.Text = "0"
        Me.MonMx_NumEdit.Value = "0"
        '
        'MonVy_NumEdit
        '
        Me.MonVy_NumEdit.AccessibleDescription = ""
        Me.MonVy_NumEdit.AccessibleName = ""
        Me.MonVy_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonVy_NumEdit.Location = New System.Drawing.Point(135, 67)
        Me.MonVy_NumEdit.Max = 5000
        Me.MonVy_NumEdit.Min = -5000
        Me.MonVy_NumEdit.Name = "MonVy_NumEdit"
        Me.MonVy_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonVy_NumEdit, "103")
        Me.MonVy_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonVy_NumEdit.TabIndex = 2
        Me.MonVy_NumEdit.Text = "0"
        Me.MonVy_NumEdit.Value = "0"
        '
        'MonVx_NumEdit
        '
        Me.MonVx_NumEdit.AccessibleDescription = ""
        Me.MonVx_NumEdit.AccessibleName = ""
        Me.MonVx_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonVx_NumEdit.Location = New System.Drawing.Point(135, 46)
        Me.MonVx_NumEdit.Max = 5000
        Me.MonVx_NumEdit.Min = -5000
        Me.MonVx_NumEdit.Name = "MonVx_NumEdit"
        Me.MonVx_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonVx_NumEdit, "102")
        Me.MonVx_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonVx_NumEdit.TabIndex = 1
        Me.MonVx_NumEdit.Text = "0"
        Me.MonVx_NumEdit.Value = "0"
        '
        'MonN_NumEdit
        '
        Me.MonN_NumEdit.AccessibleDescription = ""
        Me.MonN_NumEdit.AccessibleName = ""
        Me.MonN_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonN_NumEdit.Location = New System.Drawing.Point(135, 20)
        Me.MonN_NumEdit.Max = 9999
        Me.MonN_NumEdit.Min = -9999
        Me.MonN_NumEdit.Name = "MonN_NumEdit"
        Me.MonN_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonN_NumEdit, "101")
        Me.MonN_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonN_NumEdit.TabIndex = 0
        Me.MonN_NumEdit.Text = "0"
        Me.MonN_NumEdit.Value = "0"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(220, 114)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 15)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "kNm"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(220, 93)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(50, 15)
        Me.Label35.TabIndex = 26
        Me.Label35.Text = "kNm"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(220, 67)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 15)
        Me.Label34.TabIndex = 25
        Me.Label34.Text = "kN"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(220, 46)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(50, 15)
        Me.Label33.TabIndex = 24
        Me.Label33.Text = "kN"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(220, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 15)
        Me.Label32.TabIndex = 18
        Me.Label32.Text = "kN"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMy_Mon
        '
        Me.lblMy_Mon.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMy_Mon.Location = New System.Drawing.Point(5, 114)
        Me.lblMy_Mon.Name = "lblMy_Mon"
        Me.lblMy_Mon.Size = New System.Drawing.Size(125, 15)
        Me.lblMy_Mon.TabIndex = 16
        Me.lblMy_Mon.Text = "Moment My ="
        Me.lblMy_Mon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMx_Mon
        '
        Me.lblMx_Mon.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMx_Mon.Location = New System.Drawing.Point(5, 93)
        Me.lblMx_Mon.Name = "lblMx_Mon"
        Me.lblMx_Mon.Size = New System.Drawing.Size(125, 15)
        Me.lblMx_Mon.TabIndex = 15
        Me.lblMx_Mon.Text = "Moment Mx ="
        Me.lblMx_Mon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVy_Mon
        '
        Me.lblVy_Mon.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVy_Mon.Location = New System.Drawing.Point(5, 67)
        Me.lblVy_Mon.Name = "lblVy_Mon"
        Me.lblVy_Mon.Size = New System.Drawing.Size(125, 15)
        Me.lblVy_Mon.TabIndex = 14
        Me.lblVy_Mon.Text = "Querkraft Vy ="
        Me.lblVy_Mon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVx_Mon
        '
        Me.lblVx_Mon.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVx_Mon.Location = New System.Drawing.Point(5, 46)
        Me.lblVx_Mon.Name = "lblVx_Mon"
        Me.lblVx_Mon.Size = New System.Drawing.Size(125, 15)
        Me.lblVx_Mon.TabIndex = 13
        Me.lblVx_Mon.Text = "Querkraft Vx ="
        Me.lblVx_Mon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblN_Mon
        '
        Me.lblN_Mon.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblN_Mon.Location = New System.Drawing.Point(5, 20)
        Me.lblN_Mon.Name = "lblN_Mon"
        Me.lblN_Mon.Size = New System.Drawing.Size(125, 15)
        Me.lblN_Mon.TabIndex = 11
        Me.lblN_Mon.Text = "Normalkraft N ="
        Me.lblN_Mon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.MonW_NumEdit)
        Me.GroupBox3.Controls.Add(Me.MonS_NumEdit)
        Me.GroupBox3.Controls.Add(Me.lblSecurity)
        Me.GroupBox3.Controls.Add(Me.cb_Eigengew)
        Me.GroupBox3.Controls.Add(Me.cb_WindDIN1055)
        Me.GroupBox3.Controls.Add(Me.lblDeadLoad)
        Me.GroupBox3.Controls.Add(Me.lblWind)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 53)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(282, 102)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Einwirkungen automatisch"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(220, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 20)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "kN/m²"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonW_NumEdit
        '
        Me.MonW_NumEdit.AccessibleDescription = ""
        Me.MonW_NumEdit.AccessibleName = ""
        Me.MonW_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonW_NumEdit.Location = New System.Drawing.Point(135, 20)
        Me.MonW_NumEdit.Max = 9999
        Me.MonW_NumEdit.Min = -9999
        Me.MonW_NumEdit.Name = "MonW_NumEdit"
        Me.MonW_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonW_NumEdit, "0")
        Me.MonW_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonW_NumEdit.TabIndex = 0
        Me.MonW_NumEdit.Text = "0"
        Me.MonW_NumEdit.Value = "0"
        '
        'MonS_NumEdit
        '
        Me.MonS_NumEdit.AccessibleDescription = ""
        Me.MonS_NumEdit.AccessibleName = ""
        Me.MonS_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonS_NumEdit.Location = New System.Drawing.Point(135, 67)
        Me.MonS_NumEdit.Max = 5000
        Me.MonS_NumEdit.Min = -5000
        Me.MonS_NumEdit.Name = "MonS_NumEdit"
        Me.MonS_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.MonS_NumEdit, "0")
        Me.MonS_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.MonS_NumEdit.TabIndex = 1
        Me.MonS_NumEdit.Text = "0"
        Me.MonS_NumEdit.Value = "0"
        '
        'lblSecurity
        '
        Me.lblSecurity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecurity.Location = New System.Drawing.Point(5, 67)
        Me.lblSecurity.Name = "lblSecurity"
        Me.lblSecurity.Size = New System.Drawing.Size(125, 15)
        Me.lblSecurity.TabIndex = 27
        Me.lblSecurity.Text = "Sicherheit v ="
        Me.lblSecurity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_Eigengew
        '
        Me.cb_Eigengew.Checked = True
        Me.cb_Eigengew.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Eigengew.Location = New System.Drawing.Point(19, 45)
        Me.cb_Eigengew.Name = "cb_Eigengew"
        Me.cb_Eigengew.Size = New System.Drawing.Size(16, 16)
        Me.cb_Eigengew.TabIndex = 20
        '
        'cb_WindDIN1055
        '
        Me.cb_WindDIN1055.Checked = True
        Me.cb_WindDIN1055.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_WindDIN1055.Location = New System.Drawing.Point(19, 20)
        Me.cb_WindDIN1055.Name = "cb_WindDIN1055"
        Me.cb_WindDIN1055.Size = New System.Drawing.Size(16, 16)
        Me.cb_WindDIN1055.TabIndex = 19
        '
        'lblDeadLoad
        '
        Me.lblDeadLoad.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeadLoad.Location = New System.Drawing.Point(43, 45)
        Me.lblDeadLoad.Name = "lblDeadLoad"
        Me.lblDeadLoad.Size = New System.Drawing.Size(163, 15)
        Me.lblDeadLoad.TabIndex = 2
        Me.lblDeadLoad.Text = "Eigengewich berechnen"
        Me.lblDeadLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWind
        '
        Me.lblWind.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWind.Location = New System.Drawing.Point(43, 20)
        Me.lblWind.Name = "lblWind"
        Me.lblWind.Size = New System.Drawing.Size(85, 15)
        Me.lblWind.TabIndex = 1
        Me.lblWind.Text = "Windbelast"
        Me.lblWind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnBack_LastE)
        Me.TabPage3.Controls.Add(Me.btnContinue_LastE)
        Me.TabPage3.Controls.Add(Me.lblLoadCase_E)
        Me.TabPage3.Controls.Add(Me.PanelTableInput)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(292, 492)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "3"
        Me.TabPage3.Text = "Last E"
        Me.TabPage3.ToolTipText = "Lastfall Endzustand"
        '
        'btnBack_LastE
        '
        Me.btnBack_LastE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack_LastE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack_LastE.Location = New System.Drawing.Point(5, 460)
        Me.btnBack_LastE.Name = "btnBack_LastE"
        Me.btnBack_LastE.Size = New System.Drawing.Size(86, 25)
        Me.btnBack_LastE.TabIndex = 2
        Me.btnBack_LastE.Tag = "back"
        Me.btnBack_LastE.Text = "< zurück"
        '
        'btnContinue_LastE
        '
        Me.btnContinue_LastE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnContinue_LastE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue_LastE.Location = New System.Drawing.Point(201, 460)
        Me.btnContinue_LastE.Name = "btnContinue_LastE"
        Me.btnContinue_LastE.Size = New System.Drawing.Size(86, 25)
        Me.btnContinue_LastE.TabIndex = 1
        Me.btnContinue_LastE.Tag = "continue"
        Me.btnContinue_LastE.Text = "weiter >"
        '
        'lblLoadCase_E
        '
        Me.lblLoadCase_E.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoadCase_E.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadCase_E.Location = New System.Drawing.Point(5, 10)
        Me.lblLoadCase_E.Name = "lblLoadCase_E"
        Me.lblLoadCase_E.Size = New System.Drawing.Size(282, 30)
        Me.lblLoadCase_E.TabIndex = 3
        Me.lblLoadCase_E.Text = "Lastfall : Endzustand"
        Me.lblLoadCase_E.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelTableInput
        '
        Me.PanelTableInput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelTableInput.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelTableInput.Location = New System.Drawing.Point(5, 49)
        Me.PanelTableInput.Name = "PanelTableInput"
        Me.PanelTableInput.Size = New System.Drawing.Size(283, 311)
        Me.PanelTableInput.TabIndex = 4
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GbCircleColumn)
        Me.TabPage4.Controls.Add(Me.btnBack_HCC)
        Me.TabPage4.Controls.Add(Me.btnContinue_HCC)
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(292, 492)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "4"
        Me.TabPage4.Text = "HCC"
        Me.TabPage4.ToolTipText = "Angaben zur Befestigung"
        '
        'GbCircleColumn
        '
        Me.GbCircleColumn.Controls.Add(Me.Label7)
        Me.GbCircleColumn.Controls.Add(Me.Label6)
        Me.GbCircleColumn.Controls.Add(Me.Label5)
        Me.GbCircleColumn.Controls.Add(Me.Label3)
        Me.GbCircleColumn.Controls.Add(Me.Label2)
        Me.GbCircleColumn.Controls.Add(Me.Label8)
        Me.GbCircleColumn.Controls.Add(Me.deltaCover_NumEdit)
        Me.GbCircleColumn.Controls.Add(Me.lblDeltaCover2)
        Me.GbCircleColumn.Controls.Add(Me.StartAngle_NumEdit)
        Me.GbCircleColumn.Controls.Add(Me.ReinCount_NumEdit)
        Me.GbCircleColumn.Controls.Add(Me.Label4)
        Me.GbCircleColumn.Controls.Add(Me.lblStartAngle)
        Me.GbCircleColumn.Controls.Add(Me.lblReinCount)
        Me.GbCircleColumn.Controls.Add(Me.TransparencyColumn1)
        Me.GbCircleColumn.Controls.Add(Me.lblOrderEngineerCircleColumn)
        Me.GbCircleColumn.Location = New System.Drawing.Point(77, 40)
        Me.GbCircleColumn.Name = "GbCircleColumn"
        Me.GbCircleColumn.Size = New System.Drawing.Size(282, 269)
        Me.GbCircleColumn.TabIndex = 4
        Me.GbCircleColumn.TabStop = False
        Me.GbCircleColumn.Text = "Anordnung der Befestigung"
        Me.GbCircleColumn.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(155, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 17)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "c ="
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(164, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 17)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "="
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(164, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 17)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Symbol", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label3.Location = New System.Drawing.Point(146, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 18)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "D"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Symbol", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label2.Location = New System.Drawing.Point(150, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 18)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "a"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(242, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 15)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "mm"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'deltaCover_NumEdit
        '
        Me.deltaCover_NumEdit.AccessibleDescription = ""
        Me.deltaCover_NumEdit.AccessibleName = ""
        Me.deltaCover_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deltaCover_NumEdit.Location = New System.Drawing.Point(179, 149)
        Me.deltaCover_NumEdit.Max = 50
        Me.deltaCover_NumEdit.Min = 0
        Me.deltaCover_NumEdit.Name = "deltaCover_NumEdit"
        Me.deltaCover_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.deltaCover_NumEdit, "10")
        Me.deltaCover_NumEdit.Size = New System.Drawing.Size(60, 20)
        Me.deltaCover_NumEdit.TabIndex = 25
        Me.deltaCover_NumEdit.Text = "0"
        Me.deltaCover_NumEdit.Value = "0"
        '
        'lblDeltaCover2
        '
        Me.lblDeltaCover2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaCover2.Location = New System.Drawing.Point(12, 152)
        Me.lblDeltaCover2.Name = "lblDeltaCover2"
        Me.lblDeltaCover2.Size = New System.Drawing.Size(132, 15)
        Me.lblDeltaCover2.TabIndex = 26
        Me.lblDeltaCover2.Text = "zusätzl.  Betondeckung"
        Me.lblDeltaCover2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StartAngle_NumEdit
        '
        Me.StartAngle_NumEdit.AccessibleDescription = ""
        Me.StartAngle_NumEdit.AccessibleName = ""
        Me.StartAngle_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartAngle_NumEdit.Location = New System.Drawing.Point(179, 126)
        Me.StartAngle_NumEdit.Max = 180
        Me.StartAngle_NumEdit.Min = -180
        Me.StartAngle_NumEdit.Name = "StartAngle_NumEdit"
        Me.StartAngle_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Decimal
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.StartAngle_NumEdit, "9")
        Me.StartAngle_NumEdit.Size = New System.Drawing.Size(60, 20)
        Me.StartAngle_NumEdit.TabIndex = 23
        Me.StartAngle_NumEdit.Text = "0"
        Me.StartAngle_NumEdit.Value = "0"
        '
        'ReinCount_NumEdit
        '
        Me.ReinCount_NumEdit.AccessibleDescription = ""
        Me.ReinCount_NumEdit.AccessibleName = ""
        Me.ReinCount_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReinCount_NumEdit.Location = New System.Drawing.Point(179, 106)
        Me.ReinCount_NumEdit.Max = 100
        Me.ReinCount_NumEdit.Min = 2
        Me.ReinCount_NumEdit.Name = "ReinCount_NumEdit"
        Me.ReinCount_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Integer
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.ReinCount_NumEdit, "8")
        Me.ReinCount_NumEdit.Size = New System.Drawing.Size(60, 20)
        Me.ReinCount_NumEdit.TabIndex = 22
        Me.ReinCount_NumEdit.Text = "4"
        Me.ReinCount_NumEdit.Value = "4"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(242, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "°"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStartAngle
        '
        Me.lblStartAngle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartAngle.Location = New System.Drawing.Point(12, 129)
        Me.lblStartAngle.Name = "lblStartAngle"
        Me.lblStartAngle.Size = New System.Drawing.Size(132, 15)
        Me.lblStartAngle.TabIndex = 24
        Me.lblStartAngle.Text = "Anfangswinkel"
        Me.lblStartAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReinCount
        '
        Me.lblReinCount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReinCount.Location = New System.Drawing.Point(12, 109)
        Me.lblReinCount.Name = "lblReinCount"
        Me.lblReinCount.Size = New System.Drawing.Size(132, 15)
        Me.lblReinCount.TabIndex = 21
        Me.lblReinCount.Text = "Anzahl Stützenschuhe"
        Me.lblReinCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TransparencyColumn1
        '
        Me.TransparencyColumn1.BackColor = System.Drawing.Color.Transparent
        Me.TransparencyColumn1.Count = 4
        Me.TransparencyColumn1.Cover = 4
        Me.TransparencyColumn1.FillColor = System.Drawing.Color.White
        Me.TransparencyColumn1.LineColor = System.Drawing.Color.Black
        Me.TransparencyColumn1.LineWidth = 1.0!
        Me.TransparencyColumn1.Location = New System.Drawing.Point(179, 42)
        Me.TransparencyColumn1.Name = "TransparencyColumn1"
        Me.TransparencyColumn1.ReinColor = System.Drawing.Color.Black
        Me.TransparencyColumn1.ReinSize = 7
        Me.TransparencyColumn1.Size = New System.Drawing.Size(52, 52)
        Me.TransparencyColumn1.StartAngle = 0.0!
        Me.TransparencyColumn1.TabIndex = 19
        Me.TransparencyColumn1.Text = "TransparencyColumn1"
        Me.TransparencyColumn1.TransparenyColor = System.Drawing.Color.Green
        '
        'lblOrderEngineerCircleColumn
        '
        Me.lblOrderEngineerCircleColumn.AutoSize = True
        Me.lblOrderEngineerCircleColumn.Location = New System.Drawing.Point(13, 22)
        Me.lblOrderEngineerCircleColumn.Name = "lblOrderEngineerCircleColumn"
        Me.lblOrderEngineerCircleColumn.Size = New System.Drawing.Size(156, 17)
        Me.lblOrderEngineerCircleColumn.TabIndex = 17
        Me.lblOrderEngineerCircleColumn.Text = "Anordnung nach Zulassung"
        '
        'btnBack_HCC
        '
        Me.btnBack_HCC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack_HCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack_HCC.Location = New System.Drawing.Point(5, 460)
        Me.btnBack_HCC.Name = "btnBack_HCC"
        Me.btnBack_HCC.Size = New System.Drawing.Size(86, 25)
        Me.btnBack_HCC.TabIndex = 3
        Me.btnBack_HCC.Tag = "back"
        Me.btnBack_HCC.Text = "< zurück"
        '
        'btnContinue_HCC
        '
        Me.btnContinue_HCC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnContinue_HCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue_HCC.Location = New System.Drawing.Point(201, 460)
        Me.btnContinue_HCC.Name = "btnContinue_HCC"
        Me.btnContinue_HCC.Size = New System.Drawing.Size(86, 25)
        Me.btnContinue_HCC.TabIndex = 2
        Me.btnContinue_HCC.Tag = "continue"
        Me.btnContinue_HCC.Text = "weiter >"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RadioButton12)
        Me.GroupBox7.Controls.Add(Me.PBox12)
        Me.GroupBox7.Controls.Add(Me.RadioButton11)
        Me.GroupBox7.Controls.Add(Me.PBox11)
        Me.GroupBox7.Controls.Add(Me.lblHCCTyp)
        Me.GroupBox7.Controls.Add(Me.cb_HCCType)
        Me.GroupBox7.Controls.Add(Me.RadioButton10)
        Me.GroupBox7.Controls.Add(Me.RadioButton9)
        Me.GroupBox7.Controls.Add(Me.PBox10)
        Me.GroupBox7.Controls.Add(Me.PBox9)
        Me.GroupBox7.Location = New System.Drawing.Point(5, 278)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(282, 168)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Auswahl des Typs"
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(235, 88)
        Me.RadioButton12.Name = "RadioButton12"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton12, "4")
        Me.RadioButton12.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton12.TabIndex = 3
        Me.RadioButton12.Text = "RadioButton12"
        '
        'PBox12
        '
        Me.PBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox12.Location = New System.Drawing.Point(217, 26)
        Me.PBox12.Name = "PBox12"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox12, "4")
        Me.PBox12.Size = New System.Drawing.Size(52, 52)
        Me.PBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox12.TabIndex = 17
        Me.PBox12.TabStop = False
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(167, 88)
        Me.RadioButton11.Name = "RadioButton11"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton11, "3")
        Me.RadioButton11.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton11.TabIndex = 2
        Me.RadioButton11.Text = "RadioButton11"
        '
        'PBox11
        '
        Me.PBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox11.Location = New System.Drawing.Point(149, 26)
        Me.PBox11.Name = "PBox11"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox11, "3")
        Me.PBox11.Size = New System.Drawing.Size(52, 52)
        Me.PBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox11.TabIndex = 15
        Me.PBox11.TabStop = False
        '
        'lblHCCTyp
        '
        Me.lblHCCTyp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHCCTyp.Location = New System.Drawing.Point(61, 113)
        Me.lblHCCTyp.Name = "lblHCCTyp"
        Me.lblHCCTyp.Size = New System.Drawing.Size(160, 16)
        Me.lblHCCTyp.TabIndex = 4
        Me.lblHCCTyp.Text = "Auswahl HCC - Typ"
        Me.lblHCCTyp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cb_HCCType
        '
        Me.cb_HCCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_HCCType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cb_HCCType.Items.AddRange(New Object() {"Auto", "HAB H16", "HAB H20", "HAB H24", "HAB H30", "HAB H39"})
        Me.cb_HCCType.Location = New System.Drawing.Point(61, 136)
        Me.cb_HCCType.Name = "cb_HCCType"
        Me.cb_HCCType.Size = New System.Drawing.Size(160, 21)
        Me.cb_HCCType.TabIndex = 5
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(99, 88)
        Me.RadioButton10.Name = "RadioButton10"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton10, "2")
        Me.RadioButton10.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton10.TabIndex = 1
        Me.RadioButton10.Text = "RadioButton10"
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(31, 88)
        Me.RadioButton9.Name = "RadioButton9"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton9, "1")
        Me.RadioButton9.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton9.TabIndex = 0
        Me.RadioButton9.Text = "RadioButton9"
        '
        'PBox10
        '
        Me.PBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox10.Location = New System.Drawing.Point(81, 26)
        Me.PBox10.Name = "PBox10"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox10, "2")
        Me.PBox10.Size = New System.Drawing.Size(52, 52)
        Me.PBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox10.TabIndex = 9
        Me.PBox10.TabStop = False
        '
        'PBox9
        '
        Me.PBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox9.Location = New System.Drawing.Point(13, 26)
        Me.PBox9.Name = "PBox9"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox9, "1")
        Me.PBox9.Size = New System.Drawing.Size(52, 52)
        Me.PBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox9.TabIndex = 1
        Me.PBox9.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.deltaCoverRetangleColumn_NumEdit)
        Me.GroupBox6.Controls.Add(Me.lbldeltaCover1)
        Me.GroupBox6.Controls.Add(Me.lblOrderEngineer)
        Me.GroupBox6.Controls.Add(Me.lblOrderPerm)
        Me.GroupBox6.Controls.Add(Me.RadioButton25)
        Me.GroupBox6.Controls.Add(Me.PBox13)
        Me.GroupBox6.Controls.Add(Me.RadioButton8)
        Me.GroupBox6.Controls.Add(Me.PBox8)
        Me.GroupBox6.Controls.Add(Me.RadioButton7)
        Me.GroupBox6.Controls.Add(Me.RadioButton6)
        Me.GroupBox6.Controls.Add(Me.RadioButton5)
        Me.GroupBox6.Controls.Add(Me.PBox7)
        Me.GroupBox6.Controls.Add(Me.PBox6)
        Me.GroupBox6.Controls.Add(Me.PBox5)
        Me.GroupBox6.Controls.Add(Me.RadioButton4)
        Me.GroupBox6.Controls.Add(Me.RadioButton3)
        Me.GroupBox6.Controls.Add(Me.RadioButton2)
        Me.GroupBox6.Controls.Add(Me.RadioButton1)
        Me.GroupBox6.Controls.Add(Me.PBox4)
        Me.GroupBox6.Controls.Add(Me.PBox3)
        Me.GroupBox6.Controls.Add(Me.PBox2)
        Me.GroupBox6.Controls.Add(Me.PBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(282, 269)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Anordnung der Befestigung"
        '
        'Label9
        '
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Location = New System.Drawing.Point(154, 238)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 15)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "c ="
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Symbol", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label10.Location = New System.Drawing.Point(146, 238)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 15)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "D"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(242, 238)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 15)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "mm"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'deltaCoverRetangleColumn_NumEdit
        '
        Me.deltaCoverRetangleColumn_NumEdit.AccessibleDescription = ""
        Me.deltaCoverRetangleColumn_NumEdit.AccessibleName = ""
        Me.deltaCoverRetangleColumn_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deltaCoverRetangleColumn_NumEdit.Location = New System.Drawing.Point(178, 237)
        Me.deltaCoverRetangleColumn_NumEdit.Max = 50
        Me.deltaCoverRetangleColumn_NumEdit.Min = 0
        Me.deltaCoverRetangleColumn_NumEdit.Name = "deltaCoverRetangleColumn_NumEdit"
        Me.deltaCoverRetangleColumn_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Scale1
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.deltaCoverRetangleColumn_NumEdit, "11")
        Me.deltaCoverRetangleColumn_NumEdit.Size = New System.Drawing.Size(60, 20)
        Me.deltaCoverRetangleColumn_NumEdit.TabIndex = 33
        Me.deltaCoverRetangleColumn_NumEdit.Text = "0"
        Me.deltaCoverRetangleColumn_NumEdit.Value = "0"
        '
        'lbldeltaCover1
        '
        Me.lbldeltaCover1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldeltaCover1.Location = New System.Drawing.Point(10, 238)
        Me.lbldeltaCover1.Name = "lbldeltaCover1"
        Me.lbldeltaCover1.Size = New System.Drawing.Size(132, 15)
        Me.lbldeltaCover1.TabIndex = 34
        Me.lbldeltaCover1.Text = "zusätzl.  Betondeckung"
        Me.lbldeltaCover1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOrderEngineer
        '
        Me.lblOrderEngineer.AutoSize = True
        Me.lblOrderEngineer.Location = New System.Drawing.Point(13, 128)
        Me.lblOrderEngineer.Name = "lblOrderEngineer"
        Me.lblOrderEngineer.Size = New System.Drawing.Size(161, 17)
        Me.lblOrderEngineer.TabIndex = 18
        Me.lblOrderEngineer.Text = "Ingenieurmäßige Anordnung"
        '
        'lblOrderPerm
        '
        Me.lblOrderPerm.AutoSize = True
        Me.lblOrderPerm.Location = New System.Drawing.Point(13, 22)
        Me.lblOrderPerm.Name = "lblOrderPerm"
        Me.lblOrderPerm.Size = New System.Drawing.Size(156, 17)
        Me.lblOrderPerm.TabIndex = 17
        Me.lblOrderPerm.Text = "Anordnung nach Zulassung"
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(65, 210)
        Me.RadioButton25.Name = "RadioButton25"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton25, "0")
        Me.RadioButton25.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton25.TabIndex = 5
        Me.RadioButton25.Text = "RadioButton25"
        '
        'PBox13
        '
        Me.PBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox13.Location = New System.Drawing.Point(44, 149)
        Me.PBox13.Name = "PBox13"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox13, "0")
        Me.PBox13.Size = New System.Drawing.Size(52, 52)
        Me.PBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox13.TabIndex = 16
        Me.PBox13.TabStop = False
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(235, 210)
        Me.RadioButton8.Name = "RadioButton8"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton8, "0")
        Me.RadioButton8.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton8.TabIndex = 8
        Me.RadioButton8.Text = "RadioButton8"
        '
        'PBox8
        '
        Me.PBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox8.Location = New System.Drawing.Point(217, 149)
        Me.PBox8.Name = "PBox8"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox8, "0")
        Me.PBox8.Size = New System.Drawing.Size(52, 52)
        Me.PBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox8.TabIndex = 14
        Me.PBox8.TabStop = False
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(167, 210)
        Me.RadioButton7.Name = "RadioButton7"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton7, "0")
        Me.RadioButton7.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton7.TabIndex = 7
        Me.RadioButton7.Text = "RadioButton7"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(99, 210)
        Me.RadioButton6.Name = "RadioButton6"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton6, "0")
        Me.RadioButton6.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton6.TabIndex = 6
        Me.RadioButton6.Text = "RadioButton6"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(31, 210)
        Me.RadioButton5.Name = "RadioButton5"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton5, "0")
        Me.RadioButton5.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "RadioButton5"
        '
        'PBox7
        '
        Me.PBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox7.Location = New System.Drawing.Point(149, 149)
        Me.PBox7.Name = "PBox7"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox7, "0")
        Me.PBox7.Size = New System.Drawing.Size(52, 52)
        Me.PBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox7.TabIndex = 10
        Me.PBox7.TabStop = False
        '
        'PBox6
        '
        Me.PBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox6.Location = New System.Drawing.Point(81, 149)
        Me.PBox6.Name = "PBox6"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox6, "0")
        Me.PBox6.Size = New System.Drawing.Size(52, 52)
        Me.PBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox6.TabIndex = 9
        Me.PBox6.TabStop = False
        '
        'PBox5
        '
        Me.PBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox5.Location = New System.Drawing.Point(13, 149)
        Me.PBox5.Name = "PBox5"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox5, "0")
        Me.PBox5.Size = New System.Drawing.Size(52, 52)
        Me.PBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox5.TabIndex = 8
        Me.PBox5.TabStop = False
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(235, 103)
        Me.RadioButton4.Name = "RadioButton4"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton4, "0")
        Me.RadioButton4.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "RadioButton4"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(167, 103)
        Me.RadioButton3.Name = "RadioButton3"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton3, "0")
        Me.RadioButton3.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "RadioButton3"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(99, 103)
        Me.RadioButton2.Name = "RadioButton2"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton2, "0")
        Me.RadioButton2.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "RadioButton2"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(31, 103)
        Me.RadioButton1.Name = "RadioButton1"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.RadioButton1, "0")
        Me.RadioButton1.Size = New System.Drawing.Size(16, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "RadioButton1"
        '
        'PBox4
        '
        Me.PBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox4.Location = New System.Drawing.Point(217, 42)
        Me.PBox4.Name = "PBox4"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox4, "0")
        Me.PBox4.Size = New System.Drawing.Size(52, 52)
        Me.PBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox4.TabIndex = 3
        Me.PBox4.TabStop = False
        '
        'PBox3
        '
        Me.PBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox3.Location = New System.Drawing.Point(149, 42)
        Me.PBox3.Name = "PBox3"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox3, "0")
        Me.PBox3.Size = New System.Drawing.Size(52, 52)
        Me.PBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox3.TabIndex = 2
        Me.PBox3.TabStop = False
        '
        'PBox2
        '
        Me.PBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox2.Location = New System.Drawing.Point(81, 42)
        Me.PBox2.Name = "PBox2"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox2, "0")
        Me.PBox2.Size = New System.Drawing.Size(52, 52)
        Me.PBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox2.TabIndex = 1
        Me.PBox2.TabStop = False
        '
        'PBox1
        '
        Me.PBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBox1.Location = New System.Drawing.Point(13, 42)
        Me.PBox1.Name = "PBox1"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.PBox1, "0")
        Me.PBox1.Size = New System.Drawing.Size(52, 52)
        Me.PBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBox1.TabIndex = 0
        Me.PBox1.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnBack_Bew)
        Me.TabPage5.Controls.Add(Me.GroupBox10)
        Me.TabPage5.Controls.Add(Me.GroupBox9)
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.Btn_Cal)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(292, 492)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Tag = "5"
        Me.TabPage5.Text = "Bewehrung"
        Me.TabPage5.ToolTipText = "zusätzliche Bewehrung"
        '
        'btnBack_Bew
        '
        Me.btnBack_Bew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack_Bew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack_Bew.Location = New System.Drawing.Point(5, 460)
        Me.btnBack_Bew.Name = "btnBack_Bew"
        Me.btnBack_Bew.Size = New System.Drawing.Size(86, 25)
        Me.btnBack_Bew.TabIndex = 4
        Me.btnBack_Bew.Tag = "back"
        Me.btnBack_Bew.Text = "< zurück"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rd_Qb_VariB)
        Me.GroupBox10.Controls.Add(Me.rd_Qb_VariA)
        Me.GroupBox10.Location = New System.Drawing.Point(5, 359)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(282, 60)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Ausführung zus. Bewehrung für Querkraft"
        '
        'rd_Qb_VariB
        '
        Me.rd_Qb_VariB.Location = New System.Drawing.Point(167, 25)
        Me.rd_Qb_VariB.Name = "rd_Qb_VariB"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_VariB, "301")
        Me.rd_Qb_VariB.Size = New System.Drawing.Size(100, 20)
        Me.rd_Qb_VariB.TabIndex = 1
        Me.rd_Qb_VariB.Text = "Ausführung B"
        '
        'rd_Qb_VariA
        '
        Me.rd_Qb_VariA.Checked = True
        Me.rd_Qb_VariA.Location = New System.Drawing.Point(15, 25)
        Me.rd_Qb_VariA.Name = "rd_Qb_VariA"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_VariA, "301")
        Me.rd_Qb_VariA.Size = New System.Drawing.Size(100, 20)
        Me.rd_Qb_VariA.TabIndex = 0
        Me.rd_Qb_VariA.TabStop = True
        Me.rd_Qb_VariA.Text = "Ausführung A"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rd_Qb_none)
        Me.GroupBox9.Controls.Add(Me.rd_Qb_d16)
        Me.GroupBox9.Controls.Add(Me.rd_Qb_d14)
        Me.GroupBox9.Controls.Add(Me.rd_Qb_d12)
        Me.GroupBox9.Controls.Add(Me.rd_Qb_d10)
        Me.GroupBox9.Controls.Add(Me.rd_Qb_d8)
        Me.GroupBox9.Controls.Add(Me.lblReinf_Shear)
        Me.GroupBox9.Location = New System.Drawing.Point(5, 161)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(282, 190)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "zus. Bewehrung für Querkraft"
        '
        'rd_Qb_none
        '
        Me.rd_Qb_none.Location = New System.Drawing.Point(61, 55)
        Me.rd_Qb_none.Name = "rd_Qb_none"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_none, "0")
        Me.rd_Qb_none.Size = New System.Drawing.Size(160, 15)
        Me.rd_Qb_none.TabIndex = 0
        Me.rd_Qb_none.Text = "keine"
        '
        'rd_Qb_d16
        '
        Me.rd_Qb_d16.Location = New System.Drawing.Point(61, 155)
        Me.rd_Qb_d16.Name = "rd_Qb_d16"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_d16, "201")
        Me.rd_Qb_d16.Size = New System.Drawing.Size(160, 15)
        Me.rd_Qb_d16.TabIndex = 5
        Me.rd_Qb_d16.Text = "Ø 16 mm"
        '
        'rd_Qb_d14
        '
        Me.rd_Qb_d14.Location = New System.Drawing.Point(61, 135)
        Me.rd_Qb_d14.Name = "rd_Qb_d14"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_d14, "201")
        Me.rd_Qb_d14.Size = New System.Drawing.Size(160, 15)
        Me.rd_Qb_d14.TabIndex = 4
        Me.rd_Qb_d14.Text = "Ø 14 mm"
        '
        'rd_Qb_d12
        '
        Me.rd_Qb_d12.Location = New System.Drawing.Point(61, 115)
        Me.rd_Qb_d12.Name = "rd_Qb_d12"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_d12, "201")
        Me.rd_Qb_d12.Size = New System.Drawing.Size(160, 15)
        Me.rd_Qb_d12.TabIndex = 3
        Me.rd_Qb_d12.Text = "Ø 12 mm"
        '
        'rd_Qb_d10
        '
        Me.rd_Qb_d10.Location = New System.Drawing.Point(61, 95)
        Me.rd_Qb_d10.Name = "rd_Qb_d10"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_d10, "201")
        Me.rd_Qb_d10.Size = New System.Drawing.Size(160, 15)
        Me.rd_Qb_d10.TabIndex = 2
        Me.rd_Qb_d10.Text = "Ø 10 mm"
        '
        'rd_Qb_d8
        '
        Me.rd_Qb_d8.Location = New System.Drawing.Point(61, 75)
        Me.rd_Qb_d8.Name = "rd_Qb_d8"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Qb_d8, "201")
        Me.rd_Qb_d8.Size = New System.Drawing.Size(160, 15)
        Me.rd_Qb_d8.TabIndex = 1
        Me.rd_Qb_d8.Text = "Ø 8 mm"
        '
        'lblReinf_Shear
        '
        Me.lblReinf_Shear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReinf_Shear.Location = New System.Drawing.Point(6, 20)
        Me.lblReinf_Shear.Name = "lblReinf_Shear"
        Me.lblReinf_Shear.Size = New System.Drawing.Size(270, 20)
        Me.lblReinf_Shear.TabIndex = 1
        Me.lblReinf_Shear.Text = "Bewehrung BSt500S"
        Me.lblReinf_Shear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rd_Rhb_none)
        Me.GroupBox8.Controls.Add(Me.rd_Rhb_d16)
        Me.GroupBox8.Controls.Add(Me.rd_Rhb_d14)
        Me.GroupBox8.Controls.Add(Me.rd_Rhb_d12)
        Me.GroupBox8.Controls.Add(Me.lblReinf_Tension)
        Me.GroupBox8.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(282, 150)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "zus. Bewehrung für Normalkraft"
        '
        'rd_Rhb_none
        '
        Me.rd_Rhb_none.Location = New System.Drawing.Point(61, 55)
        Me.rd_Rhb_none.Name = "rd_Rhb_none"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Rhb_none, "0")
        Me.rd_Rhb_none.Size = New System.Drawing.Size(160, 15)
        Me.rd_Rhb_none.TabIndex = 0
        Me.rd_Rhb_none.Text = "keine"
        '
        'rd_Rhb_d16
        '
        Me.rd_Rhb_d16.Location = New System.Drawing.Point(61, 115)
        Me.rd_Rhb_d16.Name = "rd_Rhb_d16"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Rhb_d16, "5")
        Me.rd_Rhb_d16.Size = New System.Drawing.Size(160, 15)
        Me.rd_Rhb_d16.TabIndex = 3
        Me.rd_Rhb_d16.Text = "Ø 16 mm"
        '
        'rd_Rhb_d14
        '
        Me.rd_Rhb_d14.Location = New System.Drawing.Point(61, 95)
        Me.rd_Rhb_d14.Name = "rd_Rhb_d14"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Rhb_d14, "5")
        Me.rd_Rhb_d14.Size = New System.Drawing.Size(160, 15)
        Me.rd_Rhb_d14.TabIndex = 2
        Me.rd_Rhb_d14.Text = "Ø 14 mm"
        '
        'rd_Rhb_d12
        '
        Me.rd_Rhb_d12.Location = New System.Drawing.Point(61, 75)
        Me.rd_Rhb_d12.Name = "rd_Rhb_d12"
        Me.ShowPictureProvider1.SetShowPictureNumber(Me.rd_Rhb_d12, "5")
        Me.rd_Rhb_d12.Size = New System.Drawing.Size(160, 15)
        Me.rd_Rhb_d12.TabIndex = 1
        Me.rd_Rhb_d12.Text = "Ø 12 mm"
        '
        'lblReinf_Tension
        '
        Me.lblReinf_Tension.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReinf_Tension.Location = New System.Drawing.Point(6, 20)
        Me.lblReinf_Tension.Name = "lblReinf_Tension"
        Me.lblReinf_Tension.Size = New System.Drawing.Size(270, 20)
        Me.lblReinf_Tension.TabIndex = 0
        Me.lblReinf_Tension.Text = "Rückhängebewehrung BSt500S"
        Me.lblReinf_Tension.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(64, 64)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(256, 187)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnPosInsert
        '
        Me.btnPosInsert.BackColor = System.Drawing.SystemColors.Control
        Me.btnPosInsert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPosInsert.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPosInsert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPosInsert.Location = New System.Drawing.Point(164, 529)
        Me.btnPosInsert.Name = "btnPosInsert"
        Me.btnPosInsert.Size = New System.Drawing.Size(125, 25)
        Me.btnPosInsert.TabIndex = 21
        Me.btnPosInsert.Text = "Pos. übernehmen"
        '
        'frmInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(296, 605)
        Me.Controls.Add(Me.btnPosInsert)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmInput"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox0.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GbCircleColumn.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
