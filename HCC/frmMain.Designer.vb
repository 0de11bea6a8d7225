<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuNew = New System.Windows.Forms.MenuItem()
        Me.mnuOpen = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuImport = New System.Windows.Forms.MenuItem()
        Me.mnuSep1 = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.mnuPreview = New System.Windows.Forms.MenuItem()
        Me.mnuPartsList = New System.Windows.Forms.MenuItem()
        Me.mnuSep2 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuResultView = New System.Windows.Forms.MenuItem()
        Me.mnuStatus = New System.Windows.Forms.MenuItem()
        Me.mnuGeometry = New System.Windows.Forms.MenuItem()
        Me.mnuGraphic = New System.Windows.Forms.MenuItem()
        Me.mnuShoes = New System.Windows.Forms.MenuItem()
        Me.mnuMessage = New System.Windows.Forms.MenuItem()
        Me.mnuExtras = New System.Windows.Forms.MenuItem()
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.mnuPlus = New System.Windows.Forms.MenuItem()
        Me.mnuListView = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpTopics = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.pnlExplorer = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlInput = New System.Windows.Forms.Panel()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.pnlSkizze = New System.Windows.Forms.Panel()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.pnlResult = New System.Windows.Forms.Panel()
        Me.Splitter4 = New System.Windows.Forms.Splitter()
        Me.pnlMessage = New System.Windows.Forms.Panel()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.RestorationTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mnuExtras, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.mnuImport, Me.mnuSep1, Me.mnuPrint, Me.mnuPreview, Me.mnuPartsList, Me.mnuSep2, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&Datei"
        Me.mnuNew.Index = 0
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNew.Text = "&Neu"
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "Ö&ffnen..."
        Me.mnuSave.Index = 2
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Speichern"
        Me.mnuSaveAs.Index = 3
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Text = "Speichern &unter..."
        Me.mnuImport.Index = 4
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Text = "&Importieren..."
        Me.mnuSep1.Index = 5
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Text = "-"
        Me.mnuPrint.Index = 6
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Drucken..."
        Me.mnuPreview.Index = 7
        Me.mnuPreview.Name = "mnuPreview"
        Me.mnuPreview.Text = "Seiten&ansicht..."
        Me.mnuPartsList.Index = 8
        Me.mnuPartsList.Name = "mnuPartsList"
        Me.mnuPartsList.Text = "S&tückliste..."
        Me.mnuSep2.Index = 9
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Text = "-"
        Me.mnuExit.Index = 10
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "&Beenden"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuResultView, Me.mnuStatus, Me.mnuGeometry, Me.mnuGraphic, Me.mnuShoes, Me.mnuMessage})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Text = "&Ansicht"
        Me.mnuResultView.Index = 0
        Me.mnuResultView.Name = "mnuResultView"
        Me.mnuResultView.Text = "&Ergebnisse"
        Me.mnuStatus.Index = 1
        Me.mnuStatus.Name = "mnuStatus"
        Me.mnuStatus.Text = "&Ausnutzungen"
        Me.mnuGeometry.Index = 2
        Me.mnuGeometry.Name = "mnuGeometry"
        Me.mnuGeometry.Text = "Anker&kräfte"
        Me.mnuGraphic.Index = 3
        Me.mnuGraphic.Name = "mnuGraphic"
        Me.mnuGraphic.Text = "&Grafik"
        Me.mnuShoes.Index = 4
        Me.mnuShoes.Name = "mnuShoes"
        Me.mnuShoes.Text = "&Schuhe"
        Me.mnuMessage.Index = 5
        Me.mnuMessage.Name = "mnuMessage"
        Me.mnuMessage.Text = "&Meldungen"
        '
        'mnuExtras
        '
        Me.mnuExtras.Index = 2
        Me.mnuExtras.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions, Me.mnuPlus, Me.mnuListView})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Text = "E&xtras"
        Me.mnuOptions.Index = 0
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Text = "&Optionen..."
        Me.mnuPlus.Index = 1
        Me.mnuPlus.Name = "mnuPlus"
        Me.mnuPlus.Text = "HCC-&PLUS..."
        Me.mnuPlus.Visible = False
        Me.mnuListView.Index = 2
        Me.mnuListView.Name = "mnuListView"
        Me.mnuListView.Text = "&Dateiliste"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpTopics, Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Hilfe"
        Me.mnuHelpTopics.Index = 0
        Me.mnuHelpTopics.Name = "mnuHelpTopics"
        Me.mnuHelpTopics.Text = "&Hilfe"
        Me.mnuAbout.Index = 1
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Text = "Ü&ber..."
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'pnlExplorer
        '
        Me.pnlExplorer.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExplorer.Name = "pnlExplorer"
        Me.pnlExplorer.Width = 220
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Splitter1.Name = "Splitter1"
        '
        'pnlInput: frmInput is laid out for about 296 pixels at the designer's font, wider here
        '
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Width = 370
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Splitter2.Name = "Splitter2"
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.pnlSkizze)
        Me.pnlRight.Controls.Add(Me.Splitter3)
        Me.pnlRight.Controls.Add(Me.pnlResult)
        Me.pnlRight.Controls.Add(Me.Splitter4)
        Me.pnlRight.Controls.Add(Me.pnlMessage)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Name = "pnlRight"
        Me.pnlSkizze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSkizze.Name = "pnlSkizze"
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter3.Name = "Splitter3"
        Me.pnlResult.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlResult.Name = "pnlResult"
        Me.pnlResult.Height = 220
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter4.Name = "Splitter4"
        Me.pnlMessage.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Height = 110
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'OpenFileDialog1 / SaveFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "hcc"
        Me.OpenFileDialog1.Filter = "HCC (*.hcc)|*.hcc"
        Me.SaveFileDialog1.DefaultExt = "hcc"
        Me.SaveFileDialog1.Filter = "HCC (*.hcc)|*.hcc"
        '
        'RestorationTimer: a restoration copy of unsaved changes every five minutes
        '
        Me.RestorationTimer.Interval = 300000
        '
        'frmMain: the right pane (pnlRight) fits frmResult, laid out for 656 pixels at the
        'designer's font and 840 here
        '
        Me.ClientSize = New System.Drawing.Size(1436, 800)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.pnlInput)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlExplorer)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPartsList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuResultView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStatus As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGeometry As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGraphic As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShoes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMessage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlus As System.Windows.Forms.MenuItem
    Friend WithEvents mnuListView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpTopics As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents pnlExplorer As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlSkizze As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents pnlResult As System.Windows.Forms.Panel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents RestorationTimer As System.Windows.Forms.Timer
End Class
