<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImageCombo1 As System.Windows.Forms.ImageCombo
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HCCLinkLabel_Web As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBoxDALNONO_MELTETIX_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblDIN1045_1 As System.Windows.Forms.Label
    Friend WithEvents RegistrationPanel As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Logo = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ImageCombo1 = New System.Windows.Forms.ImageCombo
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HCCLinkLabel_Web = New System.Windows.Forms.LinkLabel
        Me.RegistrationPanel = New System.Windows.Forms.Panel
        Me.PictureBoxDALNONO_MELTETIX_Logo = New System.Windows.Forms.PictureBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblDIN1045_1 = New System.Windows.Forms.Label
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDALNONO_MELTETIX_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 2500
        '
        'Logo
        '
        Me.Logo.BackColor = System.Drawing.Color.Transparent
        Me.Logo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Logo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Logo.Image = CType(resources.GetObject("Logo.Image"), System.Drawing.Image)
        Me.Logo.Location = New System.Drawing.Point(741, 560)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.Size(40, 24)
        Me.Logo.TabIndex = 0
        Me.Logo.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(408, 544)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Start"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ImageCombo1
        '
        Me.ImageCombo1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ImageCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageCombo1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImageCombo1.ImageList = Me.ImageList1
        Me.ImageCombo1.Location = New System.Drawing.Point(272, 544)
        Me.ImageCombo1.Name = "ImageCombo1"
        Me.ImageCombo1.Size = New System.Drawing.Size(120, 23)
        Me.ImageCombo1.TabIndex = 6
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        '
        'HCCLinkLabel_Web
        '
        Me.HCCLinkLabel_Web.AutoSize = True
        Me.HCCLinkLabel_Web.BackColor = System.Drawing.Color.Transparent
        Me.HCCLinkLabel_Web.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HCCLinkLabel_Web.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HCCLinkLabel_Web.Location = New System.Drawing.Point(22, 560)
        Me.HCCLinkLabel_Web.Name = "HCCLinkLabel_Web"
        Me.HCCLinkLabel_Web.Size = New System.Drawing.Size(130, 18)
        Me.HCCLinkLabel_Web.TabIndex = 7
        Me.HCCLinkLabel_Web.TabStop = True
        Me.HCCLinkLabel_Web.Text = "www.dalnono-hcc.com"
        Me.HCCLinkLabel_Web.Visible = False
        '
        'RegistrationPanel
        '
        Me.RegistrationPanel.Location = New System.Drawing.Point(22, 177)
        Me.RegistrationPanel.Name = "RegistrationPanel"
        Me.RegistrationPanel.Size = New System.Drawing.Size(343, 240)
        Me.RegistrationPanel.TabIndex = 11
        Me.RegistrationPanel.Visible = False
        '
        'PictureBoxDALNONO_MELTETIX_Logo
        '
        Me.PictureBoxDALNONO_MELTETIX_Logo.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxDALNONO_MELTETIX_Logo.BackgroundImage = My.Resources.Resources.Dalnono_MELTETIX_Logo_96dpi_150x116
        Me.PictureBoxDALNONO_MELTETIX_Logo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBoxDALNONO_MELTETIX_Logo.Location = New System.Drawing.Point(12, 448)
        Me.PictureBoxDALNONO_MELTETIX_Logo.Name = "PictureBoxDALNONO_MELTETIX_Logo"
        Me.PictureBoxDALNONO_MELTETIX_Logo.Size = New System.Drawing.Size(157, 119)
        Me.PictureBoxDALNONO_MELTETIX_Logo.TabIndex = 13
        Me.PictureBoxDALNONO_MELTETIX_Logo.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblVersion.Location = New System.Drawing.Point(8, 107)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(81, 23)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "Version:"
        '
        'lblDIN1045_1
        '
        Me.lblDIN1045_1.AutoSize = True
        Me.lblDIN1045_1.BackColor = System.Drawing.Color.Transparent
        Me.lblDIN1045_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDIN1045_1.Font = New System.Drawing.Font("Segoe UI Black", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDIN1045_1.ForeColor = System.Drawing.Color.Red
        Me.lblDIN1045_1.Location = New System.Drawing.Point(555, 107)
        Me.lblDIN1045_1.Name = "lblDIN1045_1"
        Me.lblDIN1045_1.Size = New System.Drawing.Size(175, 52)
        Me.lblDIN1045_1.TabIndex = 15
        Me.lblDIN1045_1.Text = "Berechnung nach" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DIN 1045-1"
        '
        'frmSplash
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.lblDIN1045_1)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.PictureBoxDALNONO_MELTETIX_Logo)
        Me.Controls.Add(Me.RegistrationPanel)
        Me.Controls.Add(Me.HCCLinkLabel_Web)
        Me.Controls.Add(Me.ImageCombo1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Logo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplash"
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDALNONO_MELTETIX_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
