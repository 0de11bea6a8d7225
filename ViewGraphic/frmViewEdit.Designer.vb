Partial Public Class frmViewEdit

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ZoomALL As System.Windows.Forms.ToolBarButton
    Friend WithEvents ZoomPLUS As System.Windows.Forms.ToolBarButton
    Friend WithEvents ZoomMINUS As System.Windows.Forms.ToolBarButton
    Friend WithEvents ZoomWINDOW As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Copy As System.Windows.Forms.ToolBarButton
    Friend WithEvents ViewBox As System.Windows.Forms.PictureBox
    Friend WithEvents Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents DXF As System.Windows.Forms.ToolBarButton
    Friend WithEvents PrieView As System.Windows.Forms.ToolBarButton
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents WindowTopMost As System.Windows.Forms.ToolBarButton
    Friend WithEvents Font_OpenUp As System.Windows.Forms.ToolBarButton
    Friend WithEvents Font_Default As System.Windows.Forms.ToolBarButton
    Friend WithEvents Font_Reduced As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Font_ABC As System.Windows.Forms.ToolBarButton
    Friend WithEvents NumEdit1 As SellaVia.Windows.NumEdit
    Friend WithEvents PanelEdit As System.Windows.Forms.Panel
    Friend WithEvents EditLabel As System.Windows.Forms.Label
    Friend WithEvents BtnEditOk As System.Windows.Forms.Button
    Friend WithEvents ImageListEdit As System.Windows.Forms.ImageList
    Friend WithEvents BtnEditCancel As System.Windows.Forms.Button
    Protected WithEvents ToolBar1 As System.Windows.Forms.ToolBar

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmViewEdit))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ZoomALL = New System.Windows.Forms.ToolBarButton()
        Me.ZoomPLUS = New System.Windows.Forms.ToolBarButton()
        Me.ZoomMINUS = New System.Windows.Forms.ToolBarButton()
        Me.ZoomWINDOW = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Copy = New System.Windows.Forms.ToolBarButton()
        Me.PrieView = New System.Windows.Forms.ToolBarButton()
        Me.Print = New System.Windows.Forms.ToolBarButton()
        Me.DXF = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.WindowTopMost = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.Font_ABC = New System.Windows.Forms.ToolBarButton()
        Me.Font_OpenUp = New System.Windows.Forms.ToolBarButton()
        Me.Font_Default = New System.Windows.Forms.ToolBarButton()
        Me.Font_Reduced = New System.Windows.Forms.ToolBarButton()
        Me.ViewBox = New System.Windows.Forms.PictureBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PanelEdit = New System.Windows.Forms.Panel()
        Me.BtnEditCancel = New System.Windows.Forms.Button()
        Me.BtnEditOk = New System.Windows.Forms.Button()
        Me.NumEdit1 = New SellaVia.Windows.NumEdit()
        Me.EditLabel = New System.Windows.Forms.Label()
        Me.ImageListEdit = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 275)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(576, 22)
        Me.StatusBar1.TabIndex = 3
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Width = 460
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ZoomALL, Me.ZoomPLUS, Me.ZoomMINUS, Me.ZoomWINDOW, Me.ToolBarButton1, Me.Copy, Me.PrieView, Me.Print, Me.DXF, Me.ToolBarButton2, Me.WindowTopMost, Me.ToolBarButton3, Me.Font_ABC, Me.Font_OpenUp, Me.Font_Default, Me.Font_Reduced})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(576, 28)
        Me.ToolBar1.TabIndex = 4
        '
        'ZoomALL
        '
        Me.ZoomALL.ImageIndex = 0
        Me.ZoomALL.ToolTipText = "Zoom Grenzen"
        '
        'ZoomPLUS
        '
        Me.ZoomPLUS.ImageIndex = 1
        Me.ZoomPLUS.ToolTipText = "Vergrößern"
        '
        'ZoomMINUS
        '
        Me.ZoomMINUS.ImageIndex = 2
        Me.ZoomMINUS.ToolTipText = "Verkleinern"
        '
        'ZoomWINDOW
        '
        Me.ZoomWINDOW.ImageIndex = 3
        Me.ZoomWINDOW.ToolTipText = "Zoom Fenster"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton1.Text = "-"
        '
        'Copy
        '
        Me.Copy.ImageIndex = 4
        Me.Copy.ToolTipText = "Kopieren"
        '
        'PrieView
        '
        Me.PrieView.ImageIndex = 7
        Me.PrieView.ToolTipText = "Druckvorschau"
        '
        'Print
        '
        Me.Print.ImageIndex = 5
        Me.Print.ToolTipText = "Drucken"
        '
        'DXF
        '
        Me.DXF.ImageIndex = 6
        Me.DXF.ToolTipText = "DXF-Ausgabe"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'WindowTopMost
        '
        Me.WindowTopMost.ImageIndex = 8
        Me.WindowTopMost.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Font_ABC
        '
        Me.Font_ABC.ImageIndex = 12
        Me.Font_ABC.Tag = "Font_ABC"
        '
        'Font_OpenUp
        '
        Me.Font_OpenUp.ImageIndex = 9
        Me.Font_OpenUp.Tag = "Font_OpenUp"
        '
        'Font_Default
        '
        Me.Font_Default.ImageIndex = 10
        Me.Font_Default.Tag = "Font_Default"
        '
        'Font_Reduced
        '
        Me.Font_Reduced.ImageIndex = 11
        Me.Font_Reduced.Tag = "Font_Reduced"
        '
        'ViewBox
        '
        Me.ViewBox.BackColor = System.Drawing.Color.White
        Me.ViewBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ViewBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewBox.Location = New System.Drawing.Point(0, 28)
        Me.ViewBox.Name = "ViewBox"
        Me.ViewBox.Size = New System.Drawing.Size(576, 247)
        Me.ViewBox.TabIndex = 5
        Me.ViewBox.TabStop = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(373, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'PanelEdit
        '
        Me.PanelEdit.BackColor = System.Drawing.SystemColors.Control
        Me.PanelEdit.Controls.Add(Me.BtnEditCancel)
        Me.PanelEdit.Controls.Add(Me.BtnEditOk)
        Me.PanelEdit.Controls.Add(Me.NumEdit1)
        Me.PanelEdit.Controls.Add(Me.EditLabel)
        Me.PanelEdit.Location = New System.Drawing.Point(72, 128)
        Me.PanelEdit.Name = "PanelEdit"
        Me.PanelEdit.Size = New System.Drawing.Size(368, 22)
        Me.PanelEdit.TabIndex = 6
        '
        'BtnEditCancel
        '
        Me.BtnEditCancel.CausesValidation = False
        Me.BtnEditCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnEditCancel.Image = CType(resources.GetObject("BtnEditCancel.Image"), System.Drawing.Image)
        Me.BtnEditCancel.Location = New System.Drawing.Point(318, 1)
        Me.BtnEditCancel.Name = "BtnEditCancel"
        Me.BtnEditCancel.Size = New System.Drawing.Size(25, 20)
        Me.BtnEditCancel.TabIndex = 3
        '
        'BtnEditOk
        '
        Me.BtnEditOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnEditOk.Image = CType(resources.GetObject("BtnEditOk.Image"), System.Drawing.Image)
        Me.BtnEditOk.Location = New System.Drawing.Point(288, 1)
        Me.BtnEditOk.Name = "BtnEditOk"
        Me.BtnEditOk.Size = New System.Drawing.Size(25, 20)
        Me.BtnEditOk.TabIndex = 2
        '
        'NumEdit1
        '
        Me.NumEdit1.Location = New System.Drawing.Point(184, 1)
        Me.NumEdit1.Max = 100
        Me.NumEdit1.Min = 0
        Me.NumEdit1.Name = "NumEdit1"
        Me.NumEdit1.RangeOfValue = SellaVia.Windows.NumEdit.RangeValue.Positive
        Me.NumEdit1.Size = New System.Drawing.Size(96, 20)
        Me.NumEdit1.TabIndex = 1
        Me.NumEdit1.Text = "0"
        Me.NumEdit1.Value = "0"
        '
        'EditLabel
        '
        Me.EditLabel.AutoSize = True
        Me.EditLabel.Location = New System.Drawing.Point(8, 3)
        Me.EditLabel.Name = "EditLabel"
        Me.EditLabel.Size = New System.Drawing.Size(38, 16)
        Me.EditLabel.TabIndex = 0
        Me.EditLabel.Text = "Label1"
        Me.EditLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageListEdit
        '
        Me.ImageListEdit.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListEdit.ImageStream = CType(resources.GetObject("ImageListEdit.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListEdit.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmViewEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 297)
        Me.Controls.Add(Me.PanelEdit)
        Me.Controls.Add(Me.ViewBox)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmViewEdit"
        Me.Text = "ViewEdit"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEdit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
