<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartsList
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitterH As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid_Pos As System.Windows.Forms.DataGrid
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Print As System.Windows.Forms.Button
    Friend WithEvents Btn_PreView As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGrid_HABSum As System.Windows.Forms.DataGrid
    Friend WithEvents DataGrid_HCCSum As System.Windows.Forms.DataGrid
    Friend WithEvents SplitterH2 As System.Windows.Forms.Splitter
    Friend WithEvents lbl_Select As System.Windows.Forms.Label
    Friend WithEvents RBtn_HAB_HCC As System.Windows.Forms.RadioButton
    Friend WithEvents RBtn_HAB As System.Windows.Forms.RadioButton
    Friend WithEvents RBtn_HCC As System.Windows.Forms.RadioButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents TBB_Back As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_PreView As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImgToolBarList As System.Windows.Forms.ImageList

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPartsList))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DataGrid_HCCSum = New System.Windows.Forms.DataGrid
        Me.SplitterH2 = New System.Windows.Forms.Splitter
        Me.DataGrid_HABSum = New System.Windows.Forms.DataGrid
        Me.SplitterH = New System.Windows.Forms.Splitter
        Me.DataGrid_Pos = New System.Windows.Forms.DataGrid
        Me.Btn_Print = New System.Windows.Forms.Button
        Me.Btn_PreView = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RBtn_HCC = New System.Windows.Forms.RadioButton
        Me.RBtn_HAB = New System.Windows.Forms.RadioButton
        Me.RBtn_HAB_HCC = New System.Windows.Forms.RadioButton
        Me.lbl_Select = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.TBB_Back = New System.Windows.Forms.ToolBarButton
        Me.TBB_Print = New System.Windows.Forms.ToolBarButton
        Me.TBB_PreView = New System.Windows.Forms.ToolBarButton
        Me.ImgToolBarList = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGrid_HCCSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid_HABSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid_Pos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.SplitterH)
        Me.Panel1.Controls.Add(Me.DataGrid_Pos)
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 288)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGrid_HCCSum)
        Me.Panel2.Controls.Add(Me.SplitterH2)
        Me.Panel2.Controls.Add(Me.DataGrid_HABSum)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 136)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(520, 152)
        Me.Panel2.TabIndex = 2
        '
        'DataGrid_HCCSum
        '
        Me.DataGrid_HCCSum.AllowSorting = False
        Me.DataGrid_HCCSum.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DataGrid_HCCSum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_HCCSum.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid_HCCSum.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGrid_HCCSum.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_HCCSum.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_HCCSum.CaptionText = "HCC - Zusammenfassung"
        Me.DataGrid_HCCSum.DataMember = ""
        Me.DataGrid_HCCSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid_HCCSum.FlatMode = True
        Me.DataGrid_HCCSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_HCCSum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_HCCSum.GridLineColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_HCCSum.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.DataGrid_HCCSum.HeaderBackColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid_HCCSum.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_HCCSum.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_HCCSum.LinkColor = System.Drawing.Color.Teal
        Me.DataGrid_HCCSum.Location = New System.Drawing.Point(0, 80)
        Me.DataGrid_HCCSum.Name = "DataGrid_HCCSum"
        Me.DataGrid_HCCSum.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_HCCSum.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_HCCSum.RowHeadersVisible = False
        Me.DataGrid_HCCSum.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DataGrid_HCCSum.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_HCCSum.Size = New System.Drawing.Size(520, 72)
        Me.DataGrid_HCCSum.TabIndex = 5
        '
        'SplitterH2
        '
        Me.SplitterH2.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterH2.Location = New System.Drawing.Point(0, 76)
        Me.SplitterH2.Name = "SplitterH2"
        Me.SplitterH2.Size = New System.Drawing.Size(520, 4)
        Me.SplitterH2.TabIndex = 4
        Me.SplitterH2.TabStop = False
        '
        'DataGrid_HABSum
        '
        Me.DataGrid_HABSum.AllowSorting = False
        Me.DataGrid_HABSum.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DataGrid_HABSum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_HABSum.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid_HABSum.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGrid_HABSum.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_HABSum.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_HABSum.CaptionText = "HAB - Zusammenfassung"
        Me.DataGrid_HABSum.DataMember = ""
        Me.DataGrid_HABSum.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid_HABSum.FlatMode = True
        Me.DataGrid_HABSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_HABSum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_HABSum.GridLineColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_HABSum.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.DataGrid_HABSum.HeaderBackColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid_HABSum.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_HABSum.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_HABSum.LinkColor = System.Drawing.Color.Teal
        Me.DataGrid_HABSum.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid_HABSum.Name = "DataGrid_HABSum"
        Me.DataGrid_HABSum.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_HABSum.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_HABSum.RowHeadersVisible = False
        Me.DataGrid_HABSum.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DataGrid_HABSum.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_HABSum.Size = New System.Drawing.Size(520, 76)
        Me.DataGrid_HABSum.TabIndex = 3
        '
        'SplitterH
        '
        Me.SplitterH.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterH.Location = New System.Drawing.Point(0, 132)
        Me.SplitterH.Name = "SplitterH"
        Me.SplitterH.Size = New System.Drawing.Size(520, 4)
        Me.SplitterH.TabIndex = 1
        Me.SplitterH.TabStop = False
        '
        'DataGrid_Pos
        '
        Me.DataGrid_Pos.AllowSorting = False
        Me.DataGrid_Pos.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DataGrid_Pos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_Pos.BackgroundColor = System.Drawing.Color.LightGray
        Me.DataGrid_Pos.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGrid_Pos.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_Pos.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_Pos.CaptionText = "Einzelpositionen"
        Me.DataGrid_Pos.DataMember = ""
        Me.DataGrid_Pos.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid_Pos.FlatMode = True
        Me.DataGrid_Pos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_Pos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_Pos.GridLineColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_Pos.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.DataGrid_Pos.HeaderBackColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid_Pos.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.DataGrid_Pos.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_Pos.LinkColor = System.Drawing.Color.Teal
        Me.DataGrid_Pos.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid_Pos.Name = "DataGrid_Pos"
        Me.DataGrid_Pos.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_Pos.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid_Pos.RowHeadersVisible = False
        Me.DataGrid_Pos.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DataGrid_Pos.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DataGrid_Pos.Size = New System.Drawing.Size(520, 132)
        Me.DataGrid_Pos.TabIndex = 0
        '
        'Btn_Print
        '
        Me.Btn_Print.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Btn_Print.Image = CType(resources.GetObject("Btn_Print.Image"), System.Drawing.Image)
        Me.Btn_Print.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Print.Location = New System.Drawing.Point(189, 400)
        Me.Btn_Print.Name = "Btn_Print"
        Me.Btn_Print.Size = New System.Drawing.Size(98, 26)
        Me.Btn_Print.TabIndex = 1
        Me.Btn_Print.Text = "Drucken"
        Me.Btn_Print.Visible = False
        '
        'Btn_PreView
        '
        Me.Btn_PreView.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Btn_PreView.Image = CType(resources.GetObject("Btn_PreView.Image"), System.Drawing.Image)
        Me.Btn_PreView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_PreView.Location = New System.Drawing.Point(297, 400)
        Me.Btn_PreView.Name = "Btn_PreView"
        Me.Btn_PreView.Size = New System.Drawing.Size(98, 26)
        Me.Btn_PreView.TabIndex = 0
        Me.Btn_PreView.Text = "Voransicht"
        Me.Btn_PreView.Visible = False
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(409, 400)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(98, 26)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Abbrechen"
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.BackColor = System.Drawing.SystemColors.Control
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(164, 413)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(8, 8)
        Me.PrintPreviewControl1.TabIndex = 7
        Me.PrintPreviewControl1.TabStop = False
        Me.PrintPreviewControl1.Visible = False
        Me.PrintPreviewControl1.Zoom = 0.30000001192092896R
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.Controls.Add(Me.RBtn_HCC)
        Me.GroupBox1.Controls.Add(Me.RBtn_HAB)
        Me.GroupBox1.Controls.Add(Me.RBtn_HAB_HCC)
        Me.GroupBox1.Controls.Add(Me.lbl_Select)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 324)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(510, 50)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'RBtn_HCC
        '
        Me.RBtn_HCC.Location = New System.Drawing.Point(400, 16)
        Me.RBtn_HCC.Name = "RBtn_HCC"
        Me.RBtn_HCC.Size = New System.Drawing.Size(84, 24)
        Me.RBtn_HCC.TabIndex = 3
        Me.RBtn_HCC.Text = "HCC"
        '
        'RBtn_HAB
        '
        Me.RBtn_HAB.Location = New System.Drawing.Point(276, 16)
        Me.RBtn_HAB.Name = "RBtn_HAB"
        Me.RBtn_HAB.Size = New System.Drawing.Size(84, 24)
        Me.RBtn_HAB.TabIndex = 2
        Me.RBtn_HAB.Text = "HAB"
        '
        'RBtn_HAB_HCC
        '
        Me.RBtn_HAB_HCC.Location = New System.Drawing.Point(156, 16)
        Me.RBtn_HAB_HCC.Name = "RBtn_HAB_HCC"
        Me.RBtn_HAB_HCC.Size = New System.Drawing.Size(84, 24)
        Me.RBtn_HAB_HCC.TabIndex = 1
        Me.RBtn_HAB_HCC.Text = "HAB + HCC"
        '
        'lbl_Select
        '
        Me.lbl_Select.Location = New System.Drawing.Point(12, 16)
        Me.lbl_Select.Name = "lbl_Select"
        Me.lbl_Select.TabIndex = 0
        Me.lbl_Select.Text = "Auswahl"
        Me.lbl_Select.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.TBB_Back, Me.TBB_Print, Me.TBB_PreView})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImgToolBarList
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(520, 28)
        Me.ToolBar1.TabIndex = 9
        '
        'TBB_Back
        '
        Me.TBB_Back.ImageIndex = 0
        Me.TBB_Back.Tag = "TBB_Back"
        '
        'TBB_Print
        '
        Me.TBB_Print.ImageIndex = 1
        Me.TBB_Print.Tag = "TBB_Print"
        '
        'TBB_PreView
        '
        Me.TBB_PreView.ImageIndex = 2
        Me.TBB_PreView.Tag = "TBB_PreView"
        '
        'ImgToolBarList
        '
        Me.ImgToolBarList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgToolBarList.ImageStream = CType(resources.GetObject("ImgToolBarList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgToolBarList.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmPartsList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(520, 385)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_PreView)
        Me.Controls.Add(Me.Btn_Print)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmPartsList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stückliste"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGrid_HCCSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid_HABSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid_Pos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
