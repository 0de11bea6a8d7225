<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResult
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResult))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.m_PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox02 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox03 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox04 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox05 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox06 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox07 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox08 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox09 = New System.Windows.Forms.PictureBox()
        Me.m_PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox09 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox08 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox07 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox06 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox05 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox04 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox03 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox02 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.lbl_Failure_MON = New System.Windows.Forms.Label()
        Me.lbl_Failure_END = New System.Windows.Forms.Label()
        Me.lbl_DefLoadCase_MON = New System.Windows.Forms.Label()
        Me.lbl_DefLoadCase_END = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.m_PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.e_PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.RBtn_END = New System.Windows.Forms.RadioButton()
        Me.RBtn_MON = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.m_PictureBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.m_PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.e_PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'm_PictureBox01
        '
        Me.m_PictureBox01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox01.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox01.Location = New System.Drawing.Point(124, 6)
        Me.m_PictureBox01.Name = "m_PictureBox01"
        Me.m_PictureBox01.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox01.TabIndex = 5
        Me.m_PictureBox01.TabStop = False
        '
        'm_PictureBox02
        '
        Me.m_PictureBox02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox02.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox02.Location = New System.Drawing.Point(149, 6)
        Me.m_PictureBox02.Name = "m_PictureBox02"
        Me.m_PictureBox02.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox02.TabIndex = 6
        Me.m_PictureBox02.TabStop = False
        '
        'm_PictureBox03
        '
        Me.m_PictureBox03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox03.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox03.Location = New System.Drawing.Point(174, 6)
        Me.m_PictureBox03.Name = "m_PictureBox03"
        Me.m_PictureBox03.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox03.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox03.TabIndex = 7
        Me.m_PictureBox03.TabStop = False
        '
        'm_PictureBox04
        '
        Me.m_PictureBox04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox04.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox04.Location = New System.Drawing.Point(199, 6)
        Me.m_PictureBox04.Name = "m_PictureBox04"
        Me.m_PictureBox04.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox04.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox04.TabIndex = 8
        Me.m_PictureBox04.TabStop = False
        '
        'm_PictureBox05
        '
        Me.m_PictureBox05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox05.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox05.Location = New System.Drawing.Point(224, 6)
        Me.m_PictureBox05.Name = "m_PictureBox05"
        Me.m_PictureBox05.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox05.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox05.TabIndex = 9
        Me.m_PictureBox05.TabStop = False
        '
        'm_PictureBox06
        '
        Me.m_PictureBox06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox06.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox06.Location = New System.Drawing.Point(249, 6)
        Me.m_PictureBox06.Name = "m_PictureBox06"
        Me.m_PictureBox06.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox06.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox06.TabIndex = 10
        Me.m_PictureBox06.TabStop = False
        '
        'm_PictureBox07
        '
        Me.m_PictureBox07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox07.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox07.Location = New System.Drawing.Point(274, 6)
        Me.m_PictureBox07.Name = "m_PictureBox07"
        Me.m_PictureBox07.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox07.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox07.TabIndex = 11
        Me.m_PictureBox07.TabStop = False
        '
        'm_PictureBox08
        '
        Me.m_PictureBox08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox08.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox08.Location = New System.Drawing.Point(299, 6)
        Me.m_PictureBox08.Name = "m_PictureBox08"
        Me.m_PictureBox08.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox08.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox08.TabIndex = 12
        Me.m_PictureBox08.TabStop = False
        '
        'm_PictureBox09
        '
        Me.m_PictureBox09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox09.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox09.Location = New System.Drawing.Point(324, 6)
        Me.m_PictureBox09.Name = "m_PictureBox09"
        Me.m_PictureBox09.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox09.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox09.TabIndex = 13
        Me.m_PictureBox09.TabStop = False
        '
        'm_PictureBox10
        '
        Me.m_PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox10.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox10.Location = New System.Drawing.Point(349, 6)
        Me.m_PictureBox10.Name = "m_PictureBox10"
        Me.m_PictureBox10.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox10.TabIndex = 14
        Me.m_PictureBox10.TabStop = False
        '
        'e_PictureBox10
        '
        Me.e_PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox10.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox10.Location = New System.Drawing.Point(349, 30)
        Me.e_PictureBox10.Name = "e_PictureBox10"
        Me.e_PictureBox10.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox10.TabIndex = 24
        Me.e_PictureBox10.TabStop = False
        '
        'e_PictureBox09
        '
        Me.e_PictureBox09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox09.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox09.Location = New System.Drawing.Point(324, 30)
        Me.e_PictureBox09.Name = "e_PictureBox09"
        Me.e_PictureBox09.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox09.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox09.TabIndex = 23
        Me.e_PictureBox09.TabStop = False
        '
        'e_PictureBox08
        '
        Me.e_PictureBox08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox08.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox08.Location = New System.Drawing.Point(299, 30)
        Me.e_PictureBox08.Name = "e_PictureBox08"
        Me.e_PictureBox08.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox08.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox08.TabIndex = 22
        Me.e_PictureBox08.TabStop = False
        '
        'e_PictureBox07
        '
        Me.e_PictureBox07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox07.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox07.Location = New System.Drawing.Point(274, 30)
        Me.e_PictureBox07.Name = "e_PictureBox07"
        Me.e_PictureBox07.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox07.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox07.TabIndex = 21
        Me.e_PictureBox07.TabStop = False
        '
        'e_PictureBox06
        '
        Me.e_PictureBox06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox06.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox06.Location = New System.Drawing.Point(249, 30)
        Me.e_PictureBox06.Name = "e_PictureBox06"
        Me.e_PictureBox06.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox06.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox06.TabIndex = 20
        Me.e_PictureBox06.TabStop = False
        '
        'e_PictureBox05
        '
        Me.e_PictureBox05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox05.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox05.Location = New System.Drawing.Point(224, 30)
        Me.e_PictureBox05.Name = "e_PictureBox05"
        Me.e_PictureBox05.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox05.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox05.TabIndex = 19
        Me.e_PictureBox05.TabStop = False
        '
        'e_PictureBox04
        '
        Me.e_PictureBox04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox04.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox04.Location = New System.Drawing.Point(199, 30)
        Me.e_PictureBox04.Name = "e_PictureBox04"
        Me.e_PictureBox04.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox04.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox04.TabIndex = 18
        Me.e_PictureBox04.TabStop = False
        '
        'e_PictureBox03
        '
        Me.e_PictureBox03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox03.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox03.Location = New System.Drawing.Point(174, 30)
        Me.e_PictureBox03.Name = "e_PictureBox03"
        Me.e_PictureBox03.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox03.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox03.TabIndex = 17
        Me.e_PictureBox03.TabStop = False
        '
        'e_PictureBox02
        '
        Me.e_PictureBox02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox02.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox02.Location = New System.Drawing.Point(149, 30)
        Me.e_PictureBox02.Name = "e_PictureBox02"
        Me.e_PictureBox02.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox02.TabIndex = 16
        Me.e_PictureBox02.TabStop = False
        '
        'e_PictureBox01
        '
        Me.e_PictureBox01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox01.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox01.Location = New System.Drawing.Point(124, 30)
        Me.e_PictureBox01.Name = "e_PictureBox01"
        Me.e_PictureBox01.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox01.TabIndex = 15
        Me.e_PictureBox01.TabStop = False
        '
        'lbl_Failure_MON
        '
        Me.lbl_Failure_MON.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Failure_MON.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Failure_MON.Location = New System.Drawing.Point(407, 6)
        Me.lbl_Failure_MON.Name = "lbl_Failure_MON"
        Me.lbl_Failure_MON.Size = New System.Drawing.Size(60, 23)
        Me.lbl_Failure_MON.TabIndex = 25
        Me.lbl_Failure_MON.Text = "-/-"
        Me.lbl_Failure_MON.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Failure_END
        '
        Me.lbl_Failure_END.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Failure_END.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Failure_END.Location = New System.Drawing.Point(407, 30)
        Me.lbl_Failure_END.Name = "lbl_Failure_END"
        Me.lbl_Failure_END.Size = New System.Drawing.Size(60, 23)
        Me.lbl_Failure_END.TabIndex = 26
        Me.lbl_Failure_END.Text = "-/-"
        Me.lbl_Failure_END.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_DefLoadCase_MON
        '
        Me.lbl_DefLoadCase_MON.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_DefLoadCase_MON.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DefLoadCase_MON.Location = New System.Drawing.Point(471, 6)
        Me.lbl_DefLoadCase_MON.Name = "lbl_DefLoadCase_MON"
        Me.lbl_DefLoadCase_MON.Size = New System.Drawing.Size(60, 23)
        Me.lbl_DefLoadCase_MON.TabIndex = 27
        Me.lbl_DefLoadCase_MON.Text = "-/-"
        Me.lbl_DefLoadCase_MON.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_DefLoadCase_END
        '
        Me.lbl_DefLoadCase_END.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_DefLoadCase_END.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DefLoadCase_END.Location = New System.Drawing.Point(471, 30)
        Me.lbl_DefLoadCase_END.Name = "lbl_DefLoadCase_END"
        Me.lbl_DefLoadCase_END.Size = New System.Drawing.Size(60, 23)
        Me.lbl_DefLoadCase_END.TabIndex = 28
        Me.lbl_DefLoadCase_END.Text = "-/-"
        Me.lbl_DefLoadCase_END.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.m_PictureBox11)
        Me.Panel1.Controls.Add(Me.e_PictureBox11)
        Me.Panel1.Controls.Add(Me.RBtn_END)
        Me.Panel1.Controls.Add(Me.RBtn_MON)
        Me.Panel1.Controls.Add(Me.m_PictureBox02)
        Me.Panel1.Controls.Add(Me.m_PictureBox03)
        Me.Panel1.Controls.Add(Me.m_PictureBox04)
        Me.Panel1.Controls.Add(Me.m_PictureBox05)
        Me.Panel1.Controls.Add(Me.m_PictureBox06)
        Me.Panel1.Controls.Add(Me.m_PictureBox07)
        Me.Panel1.Controls.Add(Me.m_PictureBox08)
        Me.Panel1.Controls.Add(Me.m_PictureBox09)
        Me.Panel1.Controls.Add(Me.m_PictureBox10)
        Me.Panel1.Controls.Add(Me.e_PictureBox10)
        Me.Panel1.Controls.Add(Me.e_PictureBox09)
        Me.Panel1.Controls.Add(Me.e_PictureBox08)
        Me.Panel1.Controls.Add(Me.e_PictureBox07)
        Me.Panel1.Controls.Add(Me.e_PictureBox06)
        Me.Panel1.Controls.Add(Me.e_PictureBox05)
        Me.Panel1.Controls.Add(Me.e_PictureBox04)
        Me.Panel1.Controls.Add(Me.e_PictureBox03)
        Me.Panel1.Controls.Add(Me.e_PictureBox02)
        Me.Panel1.Controls.Add(Me.m_PictureBox01)
        Me.Panel1.Controls.Add(Me.e_PictureBox01)
        Me.Panel1.Controls.Add(Me.lbl_Failure_MON)
        Me.Panel1.Controls.Add(Me.lbl_Failure_END)
        Me.Panel1.Controls.Add(Me.lbl_DefLoadCase_MON)
        Me.Panel1.Controls.Add(Me.lbl_DefLoadCase_END)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(656, 58)
        Me.Panel1.TabIndex = 32
        '
        'm_PictureBox11
        '
        Me.m_PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.m_PictureBox11.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_PictureBox11.Location = New System.Drawing.Point(374, 6)
        Me.m_PictureBox11.Name = "m_PictureBox11"
        Me.m_PictureBox11.Size = New System.Drawing.Size(25, 23)
        Me.m_PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.m_PictureBox11.TabIndex = 31
        Me.m_PictureBox11.TabStop = False
        '
        'e_PictureBox11
        '
        Me.e_PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.e_PictureBox11.Cursor = System.Windows.Forms.Cursors.Default
        Me.e_PictureBox11.Location = New System.Drawing.Point(374, 30)
        Me.e_PictureBox11.Name = "e_PictureBox11"
        Me.e_PictureBox11.Size = New System.Drawing.Size(25, 23)
        Me.e_PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.e_PictureBox11.TabIndex = 32
        Me.e_PictureBox11.TabStop = False
        '
        'RBtn_END
        '
        Me.RBtn_END.Location = New System.Drawing.Point(9, 31)
        Me.RBtn_END.Name = "RBtn_END"
        Me.RBtn_END.Size = New System.Drawing.Size(110, 20)
        Me.RBtn_END.TabIndex = 30
        Me.RBtn_END.Text = "Endzustand"
        '
        'RBtn_MON
        '
        Me.RBtn_MON.Location = New System.Drawing.Point(9, 7)
        Me.RBtn_MON.Name = "RBtn_MON"
        Me.RBtn_MON.Size = New System.Drawing.Size(110, 20)
        Me.RBtn_MON.TabIndex = 29
        Me.RBtn_MON.Text = "Montage"
        '
        'TabPanel
        '
        Me.TabPanel.AutoScroll = True
        Me.TabPanel.BackColor = System.Drawing.Color.White
        Me.TabPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPanel.Controls.Add(Me.Label1)
        Me.TabPanel.Controls.Add(Me.PictureBox1)
        Me.TabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel.Location = New System.Drawing.Point(0, 58)
        Me.TabPanel.Name = "TabPanel"
        Me.TabPanel.Size = New System.Drawing.Size(656, 251)
        Me.TabPanel.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(632, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(232, 152)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'frmResult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.ClientSize = New System.Drawing.Size(656, 309)
        Me.Controls.Add(Me.TabPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmResult"
        Me.ShowInTaskbar = False
        Me.Text = "frmResult"
        CType(Me.m_PictureBox01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.m_PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.e_PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPanel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents m_PictureBox01 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox02 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox03 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox04 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox05 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox06 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox07 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox08 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox09 As System.Windows.Forms.PictureBox
    Friend WithEvents m_PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox09 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox08 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox07 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox06 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox05 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox04 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox03 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox02 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox01 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Failure_MON As System.Windows.Forms.Label
    Friend WithEvents lbl_Failure_END As System.Windows.Forms.Label
    Friend WithEvents lbl_DefLoadCase_MON As System.Windows.Forms.Label
    Friend WithEvents lbl_DefLoadCase_END As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPanel As System.Windows.Forms.Panel
    Friend WithEvents RBtn_MON As System.Windows.Forms.RadioButton
    Friend WithEvents RBtn_END As System.Windows.Forms.RadioButton
    Friend WithEvents m_PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents e_PictureBox11 As System.Windows.Forms.PictureBox
End Class
