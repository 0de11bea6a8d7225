<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadCaseWizard_1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLoadCaseWizard_1))
        Me.GroupBox_ELoadGER = New System.Windows.Forms.GroupBox()
        Me.EndMyq_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndMyg_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndMxq_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndMxg_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndVyq_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndVyg_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndVxq_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndVxg_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndNq_NumEdit = New SellaVia.Windows.NumEdit()
        Me.EndNg_NumEdit = New SellaVia.Windows.NumEdit()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblMyq = New System.Windows.Forms.Label()
        Me.lblMyg = New System.Windows.Forms.Label()
        Me.lblMxq = New System.Windows.Forms.Label()
        Me.lblMxg = New System.Windows.Forms.Label()
        Me.lblVyq = New System.Windows.Forms.Label()
        Me.lblVyg = New System.Windows.Forms.Label()
        Me.lblVxq = New System.Windows.Forms.Label()
        Me.lblVxg = New System.Windows.Forms.Label()
        Me.lblNq = New System.Windows.Forms.Label()
        Me.lblNg = New System.Windows.Forms.Label()
        Me.GroupBox_Combination = New System.Windows.Forms.GroupBox()
        Me.Btn_Del = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Btn_MoveDown = New System.Windows.Forms.Button()
        Me.Btn_MoveUp = New System.Windows.Forms.Button()
        Me.Btn_AddCombi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumEdit_Q = New SellaVia.Windows.NumEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumEdit_G = New SellaVia.Windows.NumEdit()
        Me.ListBox_Combi = New System.Windows.Forms.ListBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.GroupBox_ELoadGER.SuspendLayout()
        Me.GroupBox_Combination.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_ELoadGER
        '
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndMyq_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndMyg_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndMxq_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndMxg_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndVyq_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndVyg_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndVxq_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndVxg_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndNq_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.EndNg_NumEdit)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label57)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label56)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label55)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label54)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label53)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label52)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label51)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label50)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label49)
        Me.GroupBox_ELoadGER.Controls.Add(Me.Label48)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblMyq)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblMyg)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblMxq)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblMxg)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblVyq)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblVyg)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblVxq)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblVxg)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblNq)
        Me.GroupBox_ELoadGER.Controls.Add(Me.lblNg)
        Me.GroupBox_ELoadGER.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox_ELoadGER.Name = "GroupBox_ELoadGER"
        Me.GroupBox_ELoadGER.Size = New System.Drawing.Size(282, 274)
        Me.GroupBox_ELoadGER.TabIndex = 1
        Me.GroupBox_ELoadGER.TabStop = False
        Me.GroupBox_ELoadGER.Text = "Einwirkungen"
        '
        'EndMyq_NumEdit
        '
        Me.EndMyq_NumEdit.AccessibleDescription = ""
        Me.EndMyq_NumEdit.AccessibleName = ""
        Me.EndMyq_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndMyq_NumEdit.Location = New System.Drawing.Point(135, 239)
        Me.EndMyq_NumEdit.Max = 5000.0R
        Me.EndMyq_NumEdit.Min = -5000.0R
        Me.EndMyq_NumEdit.Name = "EndMyq_NumEdit"
        Me.EndMyq_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndMyq_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndMyq_NumEdit.TabIndex = 9
        Me.EndMyq_NumEdit.Value = "0"
        '
        'EndMyg_NumEdit
        '
        Me.EndMyg_NumEdit.AccessibleDescription = ""
        Me.EndMyg_NumEdit.AccessibleName = ""
        Me.EndMyg_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndMyg_NumEdit.Location = New System.Drawing.Point(135, 218)
        Me.EndMyg_NumEdit.Max = 5000.0R
        Me.EndMyg_NumEdit.Min = -5000.0R
        Me.EndMyg_NumEdit.Name = "EndMyg_NumEdit"
        Me.EndMyg_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndMyg_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndMyg_NumEdit.TabIndex = 8
        Me.EndMyg_NumEdit.Value = "0"
        '
        'EndMxq_NumEdit
        '
        Me.EndMxq_NumEdit.AccessibleDescription = ""
        Me.EndMxq_NumEdit.AccessibleName = ""
        Me.EndMxq_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndMxq_NumEdit.Location = New System.Drawing.Point(135, 192)
        Me.EndMxq_NumEdit.Max = 5000.0R
        Me.EndMxq_NumEdit.Min = -5000.0R
        Me.EndMxq_NumEdit.Name = "EndMxq_NumEdit"
        Me.EndMxq_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndMxq_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndMxq_NumEdit.TabIndex = 7
        Me.EndMxq_NumEdit.Value = "0"
        '
        'EndMxg_NumEdit
        '
        Me.EndMxg_NumEdit.AccessibleDescription = ""
        Me.EndMxg_NumEdit.AccessibleName = ""
        Me.EndMxg_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndMxg_NumEdit.Location = New System.Drawing.Point(135, 171)
        Me.EndMxg_NumEdit.Max = 5000.0R
        Me.EndMxg_NumEdit.Min = -5000.0R
        Me.EndMxg_NumEdit.Name = "EndMxg_NumEdit"
        Me.EndMxg_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndMxg_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndMxg_NumEdit.TabIndex = 6
        Me.EndMxg_NumEdit.Value = "0"
        '
        'EndVyq_NumEdit
        '
        Me.EndVyq_NumEdit.AccessibleDescription = ""
        Me.EndVyq_NumEdit.AccessibleName = ""
        Me.EndVyq_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndVyq_NumEdit.Location = New System.Drawing.Point(135, 140)
        Me.EndVyq_NumEdit.Max = 5000.0R
        Me.EndVyq_NumEdit.Min = -5000.0R
        Me.EndVyq_NumEdit.Name = "EndVyq_NumEdit"
        Me.EndVyq_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndVyq_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndVyq_NumEdit.TabIndex = 5
        Me.EndVyq_NumEdit.Value = "0"
        '
        'EndVyg_NumEdit
        '
        Me.EndVyg_NumEdit.AccessibleDescription = ""
        Me.EndVyg_NumEdit.AccessibleName = ""
        Me.EndVyg_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndVyg_NumEdit.Location = New System.Drawing.Point(135, 119)
        Me.EndVyg_NumEdit.Max = 5000.0R
        Me.EndVyg_NumEdit.Min = -5000.0R
        Me.EndVyg_NumEdit.Name = "EndVyg_NumEdit"
        Me.EndVyg_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndVyg_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndVyg_NumEdit.TabIndex = 4
        Me.EndVyg_NumEdit.Value = "0"
        '
        'EndVxq_NumEdit
        '
        Me.EndVxq_NumEdit.AccessibleDescription = ""
        Me.EndVxq_NumEdit.AccessibleName = ""
        Me.EndVxq_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndVxq_NumEdit.Location = New System.Drawing.Point(135, 93)
        Me.EndVxq_NumEdit.Max = 5000.0R
        Me.EndVxq_NumEdit.Min = -5000.0R
        Me.EndVxq_NumEdit.Name = "EndVxq_NumEdit"
        Me.EndVxq_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndVxq_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndVxq_NumEdit.TabIndex = 3
        Me.EndVxq_NumEdit.Value = "0"
        '
        'EndVxg_NumEdit
        '
        Me.EndVxg_NumEdit.AccessibleDescription = ""
        Me.EndVxg_NumEdit.AccessibleName = ""
        Me.EndVxg_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndVxg_NumEdit.Location = New System.Drawing.Point(135, 72)
        Me.EndVxg_NumEdit.Max = 5000.0R
        Me.EndVxg_NumEdit.Min = -5000.0R
        Me.EndVxg_NumEdit.Name = "EndVxg_NumEdit"
        Me.EndVxg_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndVxg_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndVxg_NumEdit.TabIndex = 2
        Me.EndVxg_NumEdit.Value = "0"
        '
        'EndNq_NumEdit
        '
        Me.EndNq_NumEdit.AccessibleDescription = ""
        Me.EndNq_NumEdit.AccessibleName = ""
        Me.EndNq_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndNq_NumEdit.Location = New System.Drawing.Point(135, 41)
        Me.EndNq_NumEdit.Max = 9999.0R
        Me.EndNq_NumEdit.Min = -9999.0R
        Me.EndNq_NumEdit.Name = "EndNq_NumEdit"
        Me.EndNq_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndNq_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndNq_NumEdit.TabIndex = 1
        Me.EndNq_NumEdit.Value = "0"
        '
        'EndNg_NumEdit
        '
        Me.EndNg_NumEdit.AccessibleDescription = ""
        Me.EndNg_NumEdit.AccessibleName = ""
        Me.EndNg_NumEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndNg_NumEdit.Location = New System.Drawing.Point(135, 20)
        Me.EndNg_NumEdit.Max = 9999.0R
        Me.EndNg_NumEdit.Min = -9999.0R
        Me.EndNg_NumEdit.Name = "EndNg_NumEdit"
        Me.EndNg_NumEdit.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.EndNg_NumEdit.Size = New System.Drawing.Size(75, 20)
        Me.EndNg_NumEdit.TabIndex = 0
        Me.EndNg_NumEdit.Value = "0"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(220, 239)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(50, 15)
        Me.Label57.TabIndex = 41
        Me.Label57.Text = "kNm"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(220, 218)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(50, 15)
        Me.Label56.TabIndex = 40
        Me.Label56.Text = "kNm"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(220, 192)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(50, 15)
        Me.Label55.TabIndex = 39
        Me.Label55.Text = "kNm"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(220, 171)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(50, 15)
        Me.Label54.TabIndex = 38
        Me.Label54.Text = "kNm"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(220, 140)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(50, 15)
        Me.Label53.TabIndex = 37
        Me.Label53.Text = "kN"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(220, 119)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(50, 15)
        Me.Label52.TabIndex = 36
        Me.Label52.Text = "kN"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(220, 93)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(50, 15)
        Me.Label51.TabIndex = 35
        Me.Label51.Text = "kN"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(220, 72)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(50, 15)
        Me.Label50.TabIndex = 34
        Me.Label50.Text = "kN"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(220, 41)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(50, 15)
        Me.Label49.TabIndex = 33
        Me.Label49.Text = "kN"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(220, 20)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(50, 15)
        Me.Label48.TabIndex = 32
        Me.Label48.Text = "kN"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMyq
        '
        Me.lblMyq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMyq.Location = New System.Drawing.Point(5, 239)
        Me.lblMyq.Name = "lblMyq"
        Me.lblMyq.Size = New System.Drawing.Size(125, 15)
        Me.lblMyq.TabIndex = 21
        Me.lblMyq.Text = "Moment MyQ ="
        Me.lblMyq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMyg
        '
        Me.lblMyg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMyg.Location = New System.Drawing.Point(5, 218)
        Me.lblMyg.Name = "lblMyg"
        Me.lblMyg.Size = New System.Drawing.Size(125, 15)
        Me.lblMyg.TabIndex = 20
        Me.lblMyg.Text = "Moment MyG ="
        Me.lblMyg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMxq
        '
        Me.lblMxq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMxq.Location = New System.Drawing.Point(5, 192)
        Me.lblMxq.Name = "lblMxq"
        Me.lblMxq.Size = New System.Drawing.Size(125, 15)
        Me.lblMxq.TabIndex = 19
        Me.lblMxq.Text = "Moment MxQ ="
        Me.lblMxq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMxg
        '
        Me.lblMxg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMxg.Location = New System.Drawing.Point(5, 171)
        Me.lblMxg.Name = "lblMxg"
        Me.lblMxg.Size = New System.Drawing.Size(125, 15)
        Me.lblMxg.TabIndex = 18
        Me.lblMxg.Text = "Moment MxG ="
        Me.lblMxg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVyq
        '
        Me.lblVyq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVyq.Location = New System.Drawing.Point(5, 140)
        Me.lblVyq.Name = "lblVyq"
        Me.lblVyq.Size = New System.Drawing.Size(125, 15)
        Me.lblVyq.TabIndex = 17
        Me.lblVyq.Text = "Querkraft VyQ ="
        Me.lblVyq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVyg
        '
        Me.lblVyg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVyg.Location = New System.Drawing.Point(5, 119)
        Me.lblVyg.Name = "lblVyg"
        Me.lblVyg.Size = New System.Drawing.Size(125, 15)
        Me.lblVyg.TabIndex = 16
        Me.lblVyg.Text = "Querkraft VyG ="
        Me.lblVyg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVxq
        '
        Me.lblVxq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVxq.Location = New System.Drawing.Point(5, 93)
        Me.lblVxq.Name = "lblVxq"
        Me.lblVxq.Size = New System.Drawing.Size(125, 15)
        Me.lblVxq.TabIndex = 15
        Me.lblVxq.Text = "Querkraft VxQ ="
        Me.lblVxq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVxg
        '
        Me.lblVxg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVxg.Location = New System.Drawing.Point(5, 72)
        Me.lblVxg.Name = "lblVxg"
        Me.lblVxg.Size = New System.Drawing.Size(125, 15)
        Me.lblVxg.TabIndex = 14
        Me.lblVxg.Text = "Querkraft VxG ="
        Me.lblVxg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNq
        '
        Me.lblNq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNq.Location = New System.Drawing.Point(5, 41)
        Me.lblNq.Name = "lblNq"
        Me.lblNq.Size = New System.Drawing.Size(125, 15)
        Me.lblNq.TabIndex = 13
        Me.lblNq.Text = "Normalkraft NQ ="
        Me.lblNq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNg
        '
        Me.lblNg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNg.Location = New System.Drawing.Point(5, 20)
        Me.lblNg.Name = "lblNg"
        Me.lblNg.Size = New System.Drawing.Size(125, 15)
        Me.lblNg.TabIndex = 12
        Me.lblNg.Text = "Normalkraft NG ="
        Me.lblNg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox_Combination
        '
        Me.GroupBox_Combination.Controls.Add(Me.Btn_Del)
        Me.GroupBox_Combination.Controls.Add(Me.Btn_MoveDown)
        Me.GroupBox_Combination.Controls.Add(Me.Btn_MoveUp)
        Me.GroupBox_Combination.Controls.Add(Me.Btn_AddCombi)
        Me.GroupBox_Combination.Controls.Add(Me.Label2)
        Me.GroupBox_Combination.Controls.Add(Me.NumEdit_Q)
        Me.GroupBox_Combination.Controls.Add(Me.Label1)
        Me.GroupBox_Combination.Controls.Add(Me.NumEdit_G)
        Me.GroupBox_Combination.Controls.Add(Me.ListBox_Combi)
        Me.GroupBox_Combination.Location = New System.Drawing.Point(9, 292)
        Me.GroupBox_Combination.Name = "GroupBox_Combination"
        Me.GroupBox_Combination.Size = New System.Drawing.Size(282, 136)
        Me.GroupBox_Combination.TabIndex = 2
        Me.GroupBox_Combination.TabStop = False
        Me.GroupBox_Combination.Text = "Kombinationen"
        '
        'Btn_Del
        '
        Me.Btn_Del.ImageIndex = 1
        Me.Btn_Del.ImageList = Me.ImageList1
        Me.Btn_Del.Location = New System.Drawing.Point(242, 68)
        Me.Btn_Del.Name = "Btn_Del"
        Me.Btn_Del.Size = New System.Drawing.Size(24, 23)
        Me.Btn_Del.TabIndex = 8
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Btn_MoveDown
        '
        Me.Btn_MoveDown.ImageIndex = 3
        Me.Btn_MoveDown.ImageList = Me.ImageList1
        Me.Btn_MoveDown.Location = New System.Drawing.Point(242, 44)
        Me.Btn_MoveDown.Name = "Btn_MoveDown"
        Me.Btn_MoveDown.Size = New System.Drawing.Size(24, 23)
        Me.Btn_MoveDown.TabIndex = 7
        '
        'Btn_MoveUp
        '
        Me.Btn_MoveUp.ImageIndex = 2
        Me.Btn_MoveUp.ImageList = Me.ImageList1
        Me.Btn_MoveUp.Location = New System.Drawing.Point(242, 20)
        Me.Btn_MoveUp.Name = "Btn_MoveUp"
        Me.Btn_MoveUp.Size = New System.Drawing.Size(24, 23)
        Me.Btn_MoveUp.TabIndex = 6
        '
        'Btn_AddCombi
        '
        Me.Btn_AddCombi.ImageIndex = 0
        Me.Btn_AddCombi.ImageList = Me.ImageList1
        Me.Btn_AddCombi.Location = New System.Drawing.Point(242, 101)
        Me.Btn_AddCombi.Name = "Btn_AddCombi"
        Me.Btn_AddCombi.Size = New System.Drawing.Size(24, 23)
        Me.Btn_AddCombi.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(183, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "x Q"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumEdit_Q
        '
        Me.NumEdit_Q.Location = New System.Drawing.Point(123, 104)
        Me.NumEdit_Q.Max = 100.0R
        Me.NumEdit_Q.Min = 0R
        Me.NumEdit_Q.Name = "NumEdit_Q"
        Me.NumEdit_Q.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.NumEdit_Q.Size = New System.Drawing.Size(56, 20)
        Me.NumEdit_Q.TabIndex = 3
        Me.NumEdit_Q.Value = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(78, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "x G +"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumEdit_G
        '
        Me.NumEdit_G.Location = New System.Drawing.Point(17, 104)
        Me.NumEdit_G.Max = 100.0R
        Me.NumEdit_G.Min = 0R
        Me.NumEdit_G.Name = "NumEdit_G"
        Me.NumEdit_G.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Both
        Me.NumEdit_G.Size = New System.Drawing.Size(56, 20)
        Me.NumEdit_G.TabIndex = 1
        Me.NumEdit_G.Value = "0"
        '
        'ListBox_Combi
        '
        Me.ListBox_Combi.Location = New System.Drawing.Point(17, 20)
        Me.ListBox_Combi.Name = "ListBox_Combi"
        Me.ListBox_Combi.Size = New System.Drawing.Size(211, 69)
        Me.ListBox_Combi.TabIndex = 0
        '
        'Btn_Help
        '
        Me.Btn_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Help.Location = New System.Drawing.Point(211, 440)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(80, 28)
        Me.Btn_Help.TabIndex = 22
        Me.Btn_Help.Text = "Hilfe"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(110, 440)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(80, 28)
        Me.Btn_Cancel.TabIndex = 21
        Me.Btn_Cancel.Text = "Abbrechen"
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.Location = New System.Drawing.Point(9, 440)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(80, 28)
        Me.Btn_OK.TabIndex = 20
        Me.Btn_OK.Text = "OK"
        '
        'frmLoadCaseWizard_1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(300, 477)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.GroupBox_Combination)
        Me.Controls.Add(Me.GroupBox_ELoadGER)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoadCaseWizard_1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmLoadCaseWizard_1"
        Me.GroupBox_ELoadGER.ResumeLayout(False)
        Me.GroupBox_Combination.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox_ELoadGER As System.Windows.Forms.GroupBox
    Friend WithEvents EndMyq_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndMyg_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndMxq_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndMxg_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndVyq_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndVyg_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndVxq_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndVxg_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndNq_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents EndNg_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents lblMyq As System.Windows.Forms.Label
    Friend WithEvents lblMyg As System.Windows.Forms.Label
    Friend WithEvents lblMxq As System.Windows.Forms.Label
    Friend WithEvents lblMxg As System.Windows.Forms.Label
    Friend WithEvents lblVyq As System.Windows.Forms.Label
    Friend WithEvents lblVyg As System.Windows.Forms.Label
    Friend WithEvents lblVxq As System.Windows.Forms.Label
    Friend WithEvents lblVxg As System.Windows.Forms.Label
    Friend WithEvents lblNq As System.Windows.Forms.Label
    Friend WithEvents lblNg As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Combination As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox_Combi As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_AddCombi As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents NumEdit_Q As SellaVia.Windows.NumEdit
    Friend WithEvents NumEdit_G As SellaVia.Windows.NumEdit
    Friend WithEvents Btn_Del As System.Windows.Forms.Button
    Friend WithEvents Btn_MoveDown As System.Windows.Forms.Button
    Friend WithEvents Btn_MoveUp As System.Windows.Forms.Button
End Class
