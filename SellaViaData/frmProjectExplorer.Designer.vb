<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectExplorer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectExplorer))
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeViewProject = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewComponentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewPositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ExpandFrame1 = New SellaVia.Windows.ExpandFrame()
        Me.cbSearch = New System.Windows.Forms.ComboBox()
        Me.listboxSearch = New System.Windows.Forms.ListBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.StatusIconImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar_Project = New SellaVia.Data.MyToolBar()
        Me.TBB_NewComponent = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Sep1 = New System.Windows.Forms.ToolBarButton()
        Me.TBB_NewPosition = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Sep2 = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Delete = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Sep3 = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Cut = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Copy = New System.Windows.Forms.ToolBarButton()
        Me.TBB_Insert = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.TBB_TreeViewRefresh = New System.Windows.Forms.ToolBarButton()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ExpandFrame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "")
        Me.ImageListTreeView.Images.SetKeyName(1, "")
        Me.ImageListTreeView.Images.SetKeyName(2, "")
        Me.ImageListTreeView.Images.SetKeyName(3, "")
        Me.ImageListTreeView.Images.SetKeyName(4, "")
        Me.ImageListTreeView.Images.SetKeyName(5, "")
        Me.ImageListTreeView.Images.SetKeyName(6, "")
        '
        'TreeViewProject
        '
        Me.TreeViewProject.AllowDrop = True
        Me.TreeViewProject.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.TreeViewProject, "TreeViewProject")
        Me.TreeViewProject.HideSelection = False
        Me.TreeViewProject.ImageList = Me.ImageListTreeView
        Me.TreeViewProject.Name = "TreeViewProject"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewComponentToolStripMenuItem, Me.NewPositionToolStripMenuItem, Me.ToolStripSeparator1, Me.EditToolStripMenuItem, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.InsertToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'NewComponentToolStripMenuItem
        '
        Me.NewComponentToolStripMenuItem.Name = "NewComponentToolStripMenuItem"
        resources.ApplyResources(Me.NewComponentToolStripMenuItem, "NewComponentToolStripMenuItem")
        '
        'NewPositionToolStripMenuItem
        '
        Me.NewPositionToolStripMenuItem.Name = "NewPositionToolStripMenuItem"
        resources.ApplyResources(Me.NewPositionToolStripMenuItem, "NewPositionToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        resources.ApplyResources(Me.CutToolStripMenuItem, "CutToolStripMenuItem")
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        resources.ApplyResources(Me.InsertToolStripMenuItem, "InsertToolStripMenuItem")
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        resources.ApplyResources(Me.DeleteToolStripMenuItem, "DeleteToolStripMenuItem")
        '
        'ImageListToolBar
        '
        Me.ImageListToolBar.ImageStream = CType(resources.GetObject("ImageListToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListToolBar.Images.SetKeyName(0, "")
        Me.ImageListToolBar.Images.SetKeyName(1, "")
        Me.ImageListToolBar.Images.SetKeyName(2, "")
        Me.ImageListToolBar.Images.SetKeyName(3, "")
        Me.ImageListToolBar.Images.SetKeyName(4, "")
        Me.ImageListToolBar.Images.SetKeyName(5, "")
        Me.ImageListToolBar.Images.SetKeyName(6, "")
        '
        'ExpandFrame1
        '
        Me.ExpandFrame1.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandFrame1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandFrame1.Controls.Add(Me.cbSearch)
        Me.ExpandFrame1.Controls.Add(Me.listboxSearch)
        Me.ExpandFrame1.Controls.Add(Me.btnSearch)
        Me.ExpandFrame1.Controls.Add(Me.btnDelete)
        resources.ApplyResources(Me.ExpandFrame1, "ExpandFrame1")
        Me.ExpandFrame1.Expand = True
        Me.ExpandFrame1.HeaderColor = System.Drawing.Color.CornflowerBlue
        Me.ExpandFrame1.HeaderText = "Search"
        Me.ExpandFrame1.Max = 88
        Me.ExpandFrame1.Name = "ExpandFrame1"
        '
        'cbSearch
        '
        resources.ApplyResources(Me.cbSearch, "cbSearch")
        Me.cbSearch.Name = "cbSearch"
        '
        'listboxSearch
        '
        resources.ApplyResources(Me.listboxSearch, "listboxSearch")
        Me.listboxSearch.Name = "listboxSearch"
        '
        'btnSearch
        '
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.Name = "btnSearch"
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'StatusIconImageList
        '
        Me.StatusIconImageList.ImageStream = CType(resources.GetObject("StatusIconImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StatusIconImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StatusIconImageList.Images.SetKeyName(0, "unknown.ico")
        Me.StatusIconImageList.Images.SetKeyName(1, "Attention.ico")
        Me.StatusIconImageList.Images.SetKeyName(2, "Ready.ico")
        '
        'ToolBar_Project
        '
        Me.ToolBar_Project.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.TBB_NewComponent, Me.TBB_Sep1, Me.TBB_NewPosition, Me.TBB_Sep2, Me.TBB_Delete, Me.TBB_Sep3, Me.TBB_Cut, Me.TBB_Copy, Me.TBB_Insert, Me.ToolBarButton1, Me.TBB_TreeViewRefresh})
        resources.ApplyResources(Me.ToolBar_Project, "ToolBar_Project")
        Me.ToolBar_Project.ImageList = Me.ImageListToolBar
        Me.ToolBar_Project.Name = "ToolBar_Project"
        '
        'TBB_NewComponent
        '
        resources.ApplyResources(Me.TBB_NewComponent, "TBB_NewComponent")
        Me.TBB_NewComponent.Name = "TBB_NewComponent"
        Me.TBB_NewComponent.Tag = "NewComponent"
        '
        'TBB_Sep1
        '
        Me.TBB_Sep1.Name = "TBB_Sep1"
        Me.TBB_Sep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBB_NewPosition
        '
        resources.ApplyResources(Me.TBB_NewPosition, "TBB_NewPosition")
        Me.TBB_NewPosition.Name = "TBB_NewPosition"
        Me.TBB_NewPosition.Tag = "NewPosition"
        '
        'TBB_Sep2
        '
        Me.TBB_Sep2.Name = "TBB_Sep2"
        Me.TBB_Sep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBB_Delete
        '
        resources.ApplyResources(Me.TBB_Delete, "TBB_Delete")
        Me.TBB_Delete.Name = "TBB_Delete"
        '
        'TBB_Sep3
        '
        Me.TBB_Sep3.Name = "TBB_Sep3"
        Me.TBB_Sep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBB_Cut
        '
        resources.ApplyResources(Me.TBB_Cut, "TBB_Cut")
        Me.TBB_Cut.Name = "TBB_Cut"
        '
        'TBB_Copy
        '
        resources.ApplyResources(Me.TBB_Copy, "TBB_Copy")
        Me.TBB_Copy.Name = "TBB_Copy"
        Me.TBB_Copy.Tag = "TBB_Copy"
        '
        'TBB_Insert
        '
        resources.ApplyResources(Me.TBB_Insert, "TBB_Insert")
        Me.TBB_Insert.Name = "TBB_Insert"
        Me.TBB_Insert.Tag = "TBB_Insert"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBB_TreeViewRefresh
        '
        Me.TBB_TreeViewRefresh.Name = "TBB_TreeViewRefresh"
        resources.ApplyResources(Me.TBB_TreeViewRefresh, "TBB_TreeViewRefresh")
        '
        'frmProjectExplorer
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TreeViewProject)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ExpandFrame1)
        Me.Controls.Add(Me.ToolBar_Project)
        Me.Name = "frmProjectExplorer"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ExpandFrame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolBar_Project As SellaVia.Data.MyToolBar
    Friend WithEvents TBB_NewComponent As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Sep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_NewPosition As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Sep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Copy As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Insert As System.Windows.Forms.ToolBarButton
    Friend WithEvents TreeViewProject As System.Windows.Forms.TreeView
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_TreeViewRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Delete As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Sep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBB_Cut As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExpandFrame1 As SellaVia.Windows.ExpandFrame
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents listboxSearch As System.Windows.Forms.ListBox
    Friend WithEvents ImageListTreeView As System.Windows.Forms.ImageList
    Friend WithEvents ImageListToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewComponentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewPositionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusIconImageList As System.Windows.Forms.ImageList
    Friend WithEvents cbSearch As System.Windows.Forms.ComboBox
End Class
