' Shows a StructureData model as a tree and keeps the tree and the model in step in both
' directions. NewTreeView builds a root folder with a project node and a positions node, and nests
' components and positions under the positions node. The toolbar, the context menu, drag and drop
' and label editing change the model and then patch the matching nodes. The model's events
' (Updating, AddNewElement, ElementReplaced) patch or rebuild the tree in return. _Data must be
' set through Display or Data before the form first loads, because Load subscribes to its events
' and builds the tree from it. Closing only hides the form unless DoClose is set.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Public Class frmProjectExplorer

    ''' <summary>
    ''' Model whose SelectedElement, CurrentComponent, CopyElement and events drive every action
    ''' here; Load dereferences it, so it must not be Nothing when the form is first shown.
    ''' </summary>
    Private _Data As StructureData              'Datenprovider
    ''' <summary>
    ''' Recreated by each NewTreeView; parent for root-level elements, fallback parent for new and
    ''' pasted elements, and the only subtree searched by btnSearch and Data_ElementReplaced.
    ''' </summary>
    Private _NodePos As DataTreeNode            'Hauptknoten für die Positionen
    ''' <summary>
    ''' Node whose label DataElement_TextChanged rewrites; AfterSelect and Data_AddNewElement point
    ''' it at the newly selected node.
    ''' </summary>
    Private _BeforeSelectNode As DataTreeNode   'Knoten der als letztes Selektiert wurde
    Private _CopyNode As StructureElement       'Kopierte Komponente oder Position
    Private _DoClose As Boolean = False         'Wenn nicht Wahr wird beim Schließen nur versteckt. Ansonsten effektiv geschlossen 
    ''' <summary>
    ''' Read only when position nodes are created or replaced, so changing it affects existing nodes
    ''' only after the next NewTreeView.
    ''' </summary>
    Private _ShowStatusInIcon As Boolean = False
    ''' <summary>
    ''' True only while a paste runs, so Data_AddNewElement adds the pasted node but leaves the
    ''' selection where it is.
    ''' </summary>
    Private _IsCopyFromClipBoard As Boolean = False

    Private _Language As Language = Nothing
    ''' <summary>
    ''' Node captions read by NewTreeView: index 0 root folder, 1 project, 2 positions; filled
    ''' either by SetLanguage or by the resource defaults in Load.
    ''' </summary>
    Private _spv(4) As String
    ''' <summary>
    ''' Text of the delete confirmation.
    ''' </summary>
    Private _msg(0) As String
    ''' <summary>
    ''' Set by SetLanguage so that Load does not overwrite translated texts with the resource
    ''' defaults.
    ''' </summary>
    Private _LanguageUsed As Boolean = False

#Region "Lokaler Knoten für Dateneinträge"
    ''' <summary>
    ''' TreeNode that carries the model element it shows; the root and positions nodes keep Nothing,
    ''' which SetEnabledTreeViewButtons uses to recognise them. Every node this form creates is of
    ''' this type, so the CType casts on tree nodes succeed.
    ''' </summary>
    Private Class DataTreeNode
        Inherits TreeNode

        Private _NodeDataElement As DataElement


        Public Property NodeDataElement() As DataElement
            Get
                Return _NodeDataElement
            End Get
            Set(ByVal Value As DataElement)
                _NodeDataElement = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
            _NodeDataElement = Nothing
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
            _NodeDataElement = Nothing
        End Sub
        Public Sub New(ByVal text As String, ByVal children() As TreeNode)
            MyBase.New(text, children)
            _NodeDataElement = Nothing
        End Sub
        Public Sub New(ByVal text As String, ByVal ImageIndex As Integer, ByVal SelectedImageIndex As Integer)
            MyBase.New(text, ImageIndex, SelectedImageIndex)
            _NodeDataElement = Nothing
        End Sub
        Public Sub New(ByVal text As String, ByVal ImageIndex As Integer, ByVal SelectedImageIndex As Integer, ByVal children() As TreeNode)
            MyBase.New(text, ImageIndex, SelectedImageIndex, children)
            _NodeDataElement = Nothing
        End Sub

        ''' <summary>
        ''' The label is what SearchNode matches against and what listboxSearch displays.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return MyBase.Text
        End Function

    End Class

#End Region

#Region "Eigenschaften"

    ' --------------------------------------------------------------------------------------------------
    ' Eigenschaften
    ' --------------------------------------------------------------------------------------------------
    Public Property Data() As StructureData
        Get
            Return _Data
        End Get
        Set(ByVal Value As StructureData)
            _Data = Value
        End Set
    End Property

    Public Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
    End Property

    Public Property Language() As Language
        Get
            Return _Language
        End Get
        Set(ByVal Value As Language)
            _Language = Value
            ' Subscribing lets every later Changed event of the language re-apply all texts
            ' through SetLanguage.
            If _Language IsNot Nothing Then AddHandler _Language.Changed, AddressOf _Language_Changed
        End Set
    End Property

    Public Property TreeViewImageList() As ImageList
        Get
            Return TreeViewProject.ImageList
        End Get
        Set(ByVal Value As ImageList)
            ' The supplied list needs at least as many images as the designer list, because nodes
            ' use fixed indexes 0 to 6 and status icons are appended after them.
            If Value.Images.Count < ImageListTreeView.Images.Count Then
                Throw New Exception(String.Format("TreeViewImageList: Es müssen mindestens {0} Elemente in der ImageList vorhanden sein!", ImageListTreeView.Images.Count.ToString))
            Else
                TreeViewProject.ImageList = Value
                ' Appends the status variants of the position images to the newly assigned list.
                ShowStatusInIconsInImageList()
            End If
        End Set
    End Property

    Public Property ToolBarImageList() As ImageList
        Get
            Return ToolBar_Project.ImageList
        End Get
        Set(ByVal Value As ImageList)
            If Value.Images.Count < ImageListToolBar.Images.Count Then
                Throw New Exception(String.Format("ToolBarImageList: Es müssen mindestens {0} Elemente in der ImageList vorhanden sein!", ImageListToolBar.Images.Count.ToString))
            Else
                ToolBar_Project.ImageList = Value
                ' Menu items reuse the toolbar images by fixed index, so a replacement list must
                ' keep the same order.
                NewComponentToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(0)
                NewPositionToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(1)
                EditToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(6)
                CutToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(5)
                CopyToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(3)
                InsertToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(4)
                DeleteToolStripMenuItem.Image = ToolBar_Project.ImageList.Images(2)
            End If
        End Set
    End Property

    Public Property ShowStatusInIcon() As Boolean
        Get
            Return _ShowStatusInIcon
        End Get
        Set(ByVal Value As Boolean)
            _ShowStatusInIcon = Value
        End Set
    End Property

#End Region

#Region "Ereignisse"

    ' --------------------------------------------------------------------------------------------------
    ' Die Methoden...
    ' --------------------------------------------------------------------------------------------------
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs)
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Loads the string table for this form's name, applies captions, tooltips, menu texts and node
    ''' captions, then clears the table. The node captions in _spv only appear after the next
    ''' NewTreeView.
    ''' </summary>
    Private Sub SetLanguage()
        Dim LLang As Language = _Language
        _LanguageUsed = True

        LLang.Load(Me.Name)

        Me.Text = LLang.GetString("Caption")
        TBB_NewComponent.ToolTipText = LLang.GetString("TBB_NewComponent_TTT")
        TBB_NewPosition.ToolTipText = LLang.GetString("TBB_NewPosition_TTT")
        TBB_Delete.ToolTipText = LLang.GetString("TBB_Delete_TTT")
        TBB_Cut.ToolTipText = LLang.GetString("TBB_Cut_TTT")
        TBB_Copy.ToolTipText = LLang.GetString("TBB_Copy_TTT")
        TBB_Insert.ToolTipText = LLang.GetString("TBB_Insert_TTT")

        _spv(0) = LLang.GetString("TVNode_Root")
        _spv(1) = LLang.GetString("TVNode_Projekt")
        _spv(2) = LLang.GetString("TVNode_Positions")
        _spv(3) = LLang.GetString("TVNode_Pos")
        _msg(0) = LLang.GetString("msg_1")

        NewComponentToolStripMenuItem.Text = LLang.GetString("mnuNewComponent")
        NewPositionToolStripMenuItem.Text = LLang.GetString("mnuNewPosition")
        CutToolStripMenuItem.Text = LLang.GetString("mnuCut")
        EditToolStripMenuItem.Text = LLang.GetString("mnuConRename")
        CopyToolStripMenuItem.Text = LLang.GetString("mnuConCopy")
        InsertToolStripMenuItem.Text = LLang.GetString("mnuConInsert")
        DeleteToolStripMenuItem.Text = LLang.GetString("mnuConDelete")


        ' These defaults are set on the types themselves, so they apply to every new component and
        ' position, not only to those created from this form.
        StructureComponent.DefaulText = LLang.GetString("NewComponent")
        StructurePosition.DefaulText = LLang.GetString("NewPosition")

        ExpandFrame1.HeaderText = LLang.GetString("lblSearch")

        LLang.Clear()
        LLang = Nothing

    End Sub

    ' Ereignis: Beim Laden des Formular wird
    ' die Liste neu gefüllt.
    Private Sub frmProjectExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without translated texts, the resource defaults fill the node captions, the delete
        ' message and the search header.
        If _Language Is Nothing Then _Language = New Language
        If Not _LanguageUsed Then
            'Default-Texte
            _spv(0) = My.Resources.Projectfolder
            _spv(1) = My.Resources.Project
            _spv(2) = My.Resources.Positions
            _msg(0) = My.Resources.DoYouWantToDeleteThisItem
            ExpandFrame1.HeaderText = My.Resources.Search
        End If

        ' The selection handlers are attached in code rather than with Handles, so that
        ' Data_AddNewElement can detach them while it selects a node itself.
        AddHandler TreeViewProject.BeforeSelect, AddressOf TreeViewProject_BeforeSelect
        AddHandler TreeViewProject.AfterSelect, AddressOf TreeViewProject_AfterSelect

        ' When no list was assigned from outside, the designer list is used, which also gives the
        ' menu items their images.
        If NewComponentToolStripMenuItem.Image Is Nothing Then ToolBarImageList = ImageListToolBar

        ExpandFrame1.Expand = False

        ' Requires _Data; an instance that is hidden and shown again does not run Load again, so
        ' these subscriptions stay on the first model.
        AddHandler _Data.Updating, AddressOf Data_Updating
        AddHandler _Data.PositionHandlingChanged, AddressOf Data_PositionHandlingChanged
        AddHandler _Data.AddNewElement, AddressOf Data_AddNewElement
        AddHandler _Data.ElementReplaced, AddressOf Data_ElementReplaced

        ' Runs after the texts are set because NewTreeView reads the captions from _spv.
        NewTreeView()
    End Sub

    Private Sub ToolBar_Project_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar_Project.ButtonClick
        Try
            ' Selecting the positions node when nothing is selected also runs AfterSelect, which
            ' sets the model's SelectedElement to Nothing.
            If TreeViewProject.SelectedNode Is Nothing Then TreeViewProject.SelectedNode = _NodePos
            ' New element: a selected component becomes the tree parent, and a selected position
            ' gives its parent node. Anything else, including a position directly under the
            ' positions node, falls back to _NodePos and resets the model's current component to
            ' its root. The element itself is created by _Data.CurrentComponent, so the model's
            ' current component and the chosen tree parent must refer to the same component.
            If e.Button Is TBB_NewComponent Or e.Button Is TBB_NewPosition Then
                Dim ParentNode As DataTreeNode = Nothing
                If TypeOf CType(TreeViewProject.SelectedNode, DataTreeNode).NodeDataElement Is StructureComponent Then
                    ParentNode = CType(TreeViewProject.SelectedNode, DataTreeNode)
                ElseIf TypeOf CType(TreeViewProject.SelectedNode, DataTreeNode).NodeDataElement Is StructurePosition Then
                    ParentNode = CType(TreeViewProject.SelectedNode.Parent, DataTreeNode)
                End If
                If ParentNode Is Nothing Then
                    ParentNode = _NodePos
                    _Data.SetCurrentComponentToRoot()
                ElseIf Not TypeOf ParentNode.NodeDataElement Is StructureComponent And Not TypeOf ParentNode.NodeDataElement Is StructurePosition Then
                    ParentNode = _NodePos
                    _Data.SetCurrentComponentToRoot()
                End If
                If e.Button Is TBB_NewComponent Then
                    AddDataTreeNode(ParentNode, _Data.CurrentComponent.AddComponent)
                Else
                    AddDataTreeNode(ParentNode, _Data.CurrentComponent.AddPosition)
                End If
            ElseIf e.Button Is TBB_Copy Or e.Button Is TBB_Cut Then
                ' Only real elements can be copied or cut, not the project or the structural
                ' nodes. CreateClone stores the copy as CopyElement, and refreshing the buttons
                ' then enables Insert. Cut deletes the element from the model before removing its
                ' node.
                If TypeOf _Data.SelectedElement Is StructureElement Then
                    _Data.Refresh()
                    _Data.CreateClone()
                    SetEnabledTreeViewButtons()
                    If e.Button Is TBB_Cut Then
                        _Data.DeleteCurrentElement()
                        TreeViewProject.SelectedNode.Remove()
                    End If
                End If
            ElseIf e.Button Is TBB_Insert Then
                ' With a copy and a selected element, a component receives the copy inside it, and
                ' no node is added here. Otherwise the copy is inserted at the selected element
                ' and its node is placed before the selected node. With a structural node
                ' selected, a clone is appended to the root instead; if CopyElement is Nothing,
                ' neither type test matches and nothing is added.
                If _Data.CopyElement IsNot Nothing And TypeOf _Data.SelectedElement Is StructureElement Then
                    _IsCopyFromClipBoard = True
                    If TypeOf CType(TreeViewProject.SelectedNode, DataTreeNode).NodeDataElement Is StructureComponent Then
                        _Data.AddCopyAtCurrentComponent()
                    Else
                        Dim NewElement As StructureElement = _Data.InsertCopyAtCurrentElement
                        InsertDataTreeNode(CType(TreeViewProject.SelectedNode, DataTreeNode), NewElement)
                    End If
                    _IsCopyFromClipBoard = False
                Else
                    _IsCopyFromClipBoard = True
                    Dim ParentNode As DataTreeNode = _NodePos
                    _Data.SetCurrentComponentToRoot()
                    If TypeOf _Data.CopyElement Is StructureComponent Then
                        AddDataTreeNode(ParentNode, _Data.CurrentComponent.AddComponent(CType(_Data.CopyElement.Clone, StructureComponent), True))
                    ElseIf TypeOf _Data.CopyElement Is StructurePosition Then
                        AddDataTreeNode(ParentNode, _Data.CurrentComponent.AddPosition(CType(_Data.CopyElement.Clone, StructurePosition), True))
                    End If
                    _IsCopyFromClipBoard = False
                End If
            ElseIf e.Button Is TBB_Delete Then
                ' No is the default button, so pressing Enter does not delete.
                If MessageBox.Show( _
                    _msg(0), My.Resources.Messages.Warning, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button2 _
                    ) = System.Windows.Forms.DialogResult.Yes Then
                    _Data.DeleteCurrentElement()
                    TreeViewProject.SelectedNode.Remove()
                End If
            ElseIf e.Button Is TBB_TreeViewRefresh Then
                NewTreeView()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Messages.ErrorText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Ereignis: Beim Schliessen wird nur das Fenster versteckt, sofern _DoClose False
    Private Sub frmProjectExplorer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close keeps the instance and its event subscriptions alive for the next
        ' Display.
        If Not _DoClose Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

#End Region

#Region "Namensraumglobale private Klassenmethoden"

    ' --------------------------------------------------------------------------------------------------
    ' Die Klassen-Methoden...
    ' --------------------------------------------------------------------------------------------------
    Private Function BackgroundImageColor(ByVal image As Image) As Color
        ' The top-left pixel is taken as the icon's background colour.
        Dim bm As New Bitmap(image)
        BackgroundImageColor = bm.GetPixel(0, 0)
    End Function

    ' Hinzufügen der Statuszeichen in die ImageList des TreeViews
    Private Sub ShowStatusInIconsInImageList()
        ' For each status icon i, the icon is drawn over image 5 (position) and image 6 (selected
        ' position), and both results are appended. The pair for icon i therefore lands at
        ' Count+2i and Count+2i+1, where Count is the image count before this call. Nodes use
        ' 5+2*(Status+1) = 7+2*Status, which matches only when the list held exactly 7 images; for
        ' example, Status 1 maps to 9 and 10.
        If TreeViewProject.ImageList Is Nothing Or StatusIconImageList.Images Is Nothing Then Exit Sub
        For i As Integer = 0 To StatusIconImageList.Images.Count - 1
            For z As Integer = 5 To 6
                With TreeViewProject.ImageList
                    Dim positionImage As Image = .Images(z)
                    Dim g As Graphics = Graphics.FromImage(positionImage)
                    Dim statusIcon As Image = StatusIconImageList.Images(i)
                    Dim keyAttributes As New System.Drawing.Imaging.ImageAttributes
                    ' Equal low and high keys make exactly the background colour transparent, so
                    ' only the status mark covers the position image.
                    keyAttributes.SetColorKey(BackgroundImageColor(statusIcon), BackgroundImageColor(statusIcon))
                    Dim r As New Rectangle(0, 0, positionImage.Width, positionImage.Height)
                    g.DrawImage(statusIcon, r, 0, 0, positionImage.Width, positionImage.Height, GraphicsUnit.Pixel, keyAttributes)
                    .Images.Add(positionImage)
                End With
            Next
        Next
    End Sub

#End Region

#Region "Namensraumglobale public Klassenmethoden"

    ' --------------------------------------------------------------------------------------------------
    ' Die Klassen-Methoden...
    ' --------------------------------------------------------------------------------------------------
    ' Anzeigen des Explorers. Man übergibt einfach eine Instanz der StructureData
    Public Sub Display(ByVal Data As StructureData)
        ' The model is stored before Show, because the first Show raises Load, which subscribes to
        ' the model and builds the tree.
        _Data = Data
        If _Language Is Nothing Then _Language = New Language
        Me.Show()
    End Sub

#End Region

#Region "Namensraumglobale private Klassenmethoden"

    ' --------------------------------------------------------------------------------------------------
    ' Die Namensraumglobale private Klassenmethoden...
    ' --------------------------------------------------------------------------------------------------
    Private Sub SetEnabledTreeViewButtons()
        ' Button rules: no selection, the root folder or the project turns everything off. The
        ' positions node allows New, and Insert when a copy exists. Any component or position
        ' enables all buttons, with Insert only when a copy exists.
        If TreeViewProject.SelectedNode IsNot Nothing Then
            Dim DATN As DataTreeNode = CType(TreeViewProject.SelectedNode, DataTreeNode)
            If DATN.NodeDataElement Is Nothing Then
                If TreeViewProject.SelectedNode Is TreeViewProject.Nodes(0) Then
                    TBB_NewComponent.Enabled = False
                    TBB_NewPosition.Enabled = False
                    TBB_Delete.Enabled = False
                    TBB_Copy.Enabled = False
                    TBB_Insert.Enabled = False
                    TBB_Cut.Enabled = False
                Else
                    TBB_NewComponent.Enabled = True
                    TBB_NewPosition.Enabled = True
                    TBB_Delete.Enabled = False
                    TBB_Copy.Enabled = False
                    TBB_Insert.Enabled = (_Data.CopyElement IsNot Nothing)
                    TBB_Cut.Enabled = False
                End If
            Else
                If TypeOf DATN.NodeDataElement Is StructureProject Then
                    TBB_NewComponent.Enabled = False
                    TBB_NewPosition.Enabled = False
                    TBB_Delete.Enabled = False
                    TBB_Copy.Enabled = False
                    TBB_Insert.Enabled = False
                    TBB_Cut.Enabled = False
                Else
                    TBB_NewComponent.Enabled = True
                    TBB_NewPosition.Enabled = True
                    TBB_Delete.Enabled = True
                    TBB_Copy.Enabled = True
                    TBB_Cut.Enabled = True
                    TBB_Insert.Enabled = (_Data.CopyElement IsNot Nothing)
                End If
            End If
        Else
            TBB_NewComponent.Enabled = False
            TBB_NewPosition.Enabled = False
            TBB_Delete.Enabled = False
            TBB_Insert.Enabled = False
            TBB_Copy.Enabled = False
            TBB_Cut.Enabled = False
        End If
    End Sub

    ' Neuaufbau des gesamten TreeViews
    Private Sub NewTreeView()
        ' BeginUpdate and EndUpdate keep the tree from redrawing once per node during the full
        ' rebuild.
        With TreeViewProject
            .BeginUpdate()
            .Nodes.Clear()
            Dim n As DataTreeNode
            Dim m As DataTreeNode
            Dim ix As Integer
            ' The fixed layout is root at Nodes(0), project at Nodes(0).Nodes(0) and positions at
            ' Nodes(0).Nodes(1); SetSelectedNode_Project and SetSelectedNode_Position depend on
            ' it.
            ix = .Nodes.Add(New DataTreeNode(_spv(0), 0, 0))
            n = CType(.Nodes(ix), DataTreeNode)
            ix = n.Nodes.Add(New DataTreeNode(_spv(1), 1, 1))
            m = CType(n.Nodes(ix), DataTreeNode)
            m.NodeDataElement = _Data.Project
            ix = n.Nodes.Add(New DataTreeNode(_spv(2), 2, 2))
            _NodePos = CType(n.Nodes(ix), DataTreeNode)
            For Each W As StructureElement In _Data.RootComponent.List
                AddDataTreeNode(_NodePos, W)
            Next

            'Selektierten Knoten bestimmen
            If _Data.SelectedElement IsNot Nothing Then
                If TypeOf _Data.SelectedElement Is StructureProject Then
                    TreeViewProject.SelectedNode = TreeViewProject.Nodes(0).Nodes(0)
                Else
                    TreeViewProject.SelectedNode = GetDataTreeNode(TreeViewProject.Nodes(0), CType(_Data.SelectedElement, StructureElement))
                End If
                If TreeViewProject.SelectedNode Is Nothing Then TreeViewProject.SelectedNode = TreeViewProject.Nodes(0)
            Else
                TreeViewProject.SelectedNode = TreeViewProject.Nodes(0)
            End If
            .ExpandAll()
            .EndUpdate()
        End With
    End Sub

    ' Hinzufügen eines Knoten in den Baum
    Private Function AddDataTreeNode(ByVal ParentNode As DataTreeNode, ByVal NewElement As StructureElement) As DataTreeNode
        Dim Index As Integer = 0
        Dim NewNode As DataTreeNode = Nothing
        If TypeOf NewElement Is StructureComponent Then
            Index = ParentNode.Nodes.Add(New DataTreeNode(NewElement.Text, 3, 4))
            NewNode = CType(ParentNode.Nodes(Index), DataTreeNode)
            NewNode.NodeDataElement = NewElement
            Dim newComponent As StructureComponent = CType(NewElement, StructureComponent)
            For Each W As StructureElement In newComponent.List
                AddDataTreeNode(NewNode, W)
            Next
        ElseIf TypeOf NewElement Is StructurePosition Then
            Dim ImageIndex As Integer = 5
            Dim SelectedImageIndex As Integer = 6
            If _ShowStatusInIcon Then
                ImageIndex += 2 * (CType(NewElement, StructurePosition).Status + 1)
                SelectedImageIndex = ImageIndex + 1
            End If
            Index = ParentNode.Nodes.Add(New DataTreeNode(NewElement.Text, ImageIndex, SelectedImageIndex))
            NewNode = CType(ParentNode.Nodes(Index), DataTreeNode)
            NewNode.NodeDataElement = NewElement
        End If
        Return NewNode
    End Function

    ' Einfügen eines Knoten in den Baum
    Private Function InsertDataTreeNode(ByVal AtNode As DataTreeNode, ByVal NewElement As StructureElement) As DataTreeNode
        ' Places the new node before AtNode under the same parent, so it occupies AtNode's former
        ' index, using the same image rules as AddDataTreeNode.
        If AtNode Is Nothing Or NewElement Is Nothing Then Return Nothing
        Dim Index As Integer = 0
        Dim NewNode As DataTreeNode = Nothing
        Dim ParentNode As TreeNode = AtNode.Parent
        Dim InsertPos As Integer = AtNode.Index
        If TypeOf NewElement Is StructureComponent Then
            NewNode = New DataTreeNode(NewElement.Text, 3, 4)
            ParentNode.Nodes.Insert(AtNode.Index, NewNode)
            NewNode.NodeDataElement = NewElement
            Dim newComponent As StructureComponent = CType(NewElement, StructureComponent)
            For Each W As StructureElement In newComponent.List
                AddDataTreeNode(NewNode, W)
            Next
        ElseIf TypeOf NewElement Is StructurePosition Then
            Dim ImageIndex As Integer = 5
            Dim SelectedImageIndex As Integer = 6
            If _ShowStatusInIcon Then
                ImageIndex += 2 * (CType(NewElement, StructurePosition).Status + 1)
                SelectedImageIndex = ImageIndex + 1
            End If
            NewNode = New DataTreeNode(NewElement.Text, ImageIndex, SelectedImageIndex)
            ParentNode.Nodes.Insert(AtNode.Index, NewNode)
            NewNode.NodeDataElement = NewElement
        End If
        Return NewNode
    End Function

    ' Knoten mit Element element ergreifen
    Private Function GetDataTreeNode(ByVal node As TreeNode, ByVal element As StructureElement) As DataTreeNode

        ' Enumerate through each node.
        Dim childNode As DataTreeNode
        For Each childNode In node.Nodes
            If childNode.NodeDataElement Is element Then Return childNode
            Dim lretNode As DataTreeNode = GetDataTreeNode(childNode, element)
            If lretNode IsNot Nothing Then Return lretNode
        Next 'childNode
        Return Nothing

    End Function

    ''' <summary>
    ''' Setting SelectedNode runs AfterSelect, so the model selection follows.
    ''' </summary>
    Public Sub SetSelectedNode_Project()
        TreeViewProject.SelectedNode = TreeViewProject.Nodes(0).Nodes(0)
    End Sub

    Public Sub SetSelectedNode_Position()
        TreeViewProject.SelectedNode = TreeViewProject.Nodes(0).Nodes(1)
    End Sub

    ' Before select: Wird kurz vor der Auswahl des Elementes aktiviert. Hier wird das vorher angewählte
    ' Element gespeichert
    Private Sub TreeViewProject_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        ' Holds the outgoing node until AfterSelect replaces it with the new one.
        _BeforeSelectNode = CType(TreeViewProject.SelectedNode, DataTreeNode)
    End Sub

    ' After select: Setzen des aktuellen Pointers in der StructureData.
    Private Sub TreeViewProject_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' The old element is read before SelectedElement is overwritten so that its TextChanged
        ' handler can be removed. Only the selected element's text changes then update a label,
        ' and structural nodes leave no subscription.
        Dim ItemIst As DataTreeNode = CType(TreeViewProject.SelectedNode, DataTreeNode)
        If ItemIst Is Nothing Then Exit Sub
        Dim TempElement As DataElement = _Data.SelectedElement
        _Data.SelectedElement = ItemIst.NodeDataElement
        If TempElement IsNot Nothing Then
            RemoveHandler TempElement.TextEvent.TextChanged, AddressOf DataElement_TextChanged
        End If
        If _Data.SelectedElement IsNot Nothing Then
            AddHandler _Data.SelectedElement.TextEvent.TextChanged, AddressOf DataElement_TextChanged
        End If
        _BeforeSelectNode = CType(TreeViewProject.SelectedNode, DataTreeNode)
        SetEnabledTreeViewButtons()
    End Sub

    Private Sub TreeViewProject_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewProject.DoubleClick
        _Data.Restore()
    End Sub

    Private Sub TreeView_List_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewProject.DragEnter
        ' Every drag is accepted as a move here; DragDrop does the filtering.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub TreeView_List_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeViewProject.ItemDrag
        ' The node itself is the drag data, so DragDrop can fetch it by the type DataTreeNode.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Walks up from BaseNode's parent and returns True when CompareNode is an ancestor. Dropping
    ''' component A onto a position inside A is therefore refused, while BaseNode itself is not
    ''' compared.
    ''' </summary>
    Private Function IsParentItSelf(ByVal BaseNode As TreeNode, ByVal CompareNode As TreeNode) As Boolean
        Dim nnode As TreeNode = BaseNode.Parent
        If nnode IsNot Nothing Then
            If nnode Is CompareNode Then
                Return True
            Else
                Return IsParentItSelf(nnode, CompareNode)
            End If
        Else
            Return False
        End If
    End Function

    ' Drag and Drop functionallity in TreeView
    Private Sub TreeView_List_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewProject.DragDrop
        Try
            ' Drops are ignored unless the target is another node holding a component or position;
            ' the project and structural nodes never accept a drop.
            If e.Data.GetDataPresent(GetType(DataTreeNode)) Then
                Dim TargetNode, DragNode As DataTreeNode
                Dim DropPoint As Point = TreeViewProject.PointToClient(New Point(e.X, e.Y))
                TargetNode = CType(TreeViewProject.GetNodeAt(DropPoint), DataTreeNode)
                DragNode = CType(e.Data.GetData(GetType(DataTreeNode)), DataTreeNode)
                If Not TargetNode Is Nothing AndAlso (Not TargetNode.Equals(DragNode) And TypeOf TargetNode.NodeDataElement Is StructureElement) Then
                    If TypeOf DragNode.NodeDataElement Is StructureComponent Then
                        If IsParentItSelf(TargetNode, DragNode) Then Exit Sub
                    End If
                    ' A KeyState of exactly 8 means only Ctrl is held, so Ctrl+Shift (12) on a
                    ' component falls through to case 2.
                    If TypeOf TargetNode.NodeDataElement Is StructurePosition Or e.KeyState = 8 Then 'CTRL pressed? 8 = Ctrl-Key
                        'Fall 1: Einfügen vor einer Position
                        Dim TargetComponent As StructureComponent = CType(TargetNode.NodeDataElement, StructureElement).Parent
                        Dim DragElement As StructureElement = CType(DragNode.NodeDataElement, StructureElement)
                        Dim DragComponent As StructureComponent = CType(DragNode.NodeDataElement, StructureElement).Parent
                        DragComponent.List.Remove(DragNode.NodeDataElement)
                        TargetComponent.Insert(TargetComponent.List.IndexOf(TargetNode.NodeDataElement), DragElement)
                        'Gui-Knoten tauschen, Löschen
                        Dim IstNode As DataTreeNode = DragNode
                        IstNode.NodeDataElement = DragElement
                        DragNode.Remove()
                        ' TargetNode.Index is read after the removal, so the tree position matches
                        ' the model position computed above.
                        TargetNode.Parent.Nodes.Insert(TargetNode.Index, IstNode)
                        If Not IstNode.Text.Equals(IstNode.NodeDataElement.Text) Then IstNode.Text = IstNode.NodeDataElement.Text
                    ElseIf TypeOf TargetNode.NodeDataElement Is StructureComponent Then
                        'Fall 2: Einfügen in eine Komponente
                        Dim TargetComponent As StructureComponent = CType(TargetNode.NodeDataElement, StructureComponent)
                        Dim DragElement As StructureElement = CType(DragNode.NodeDataElement, StructureElement)
                        Dim DragComponent As StructureComponent = CType(DragNode.NodeDataElement, StructureElement).Parent
                        DragComponent.List.Remove(DragNode.NodeDataElement)
                        TargetComponent.Add(DragElement)
                        'Gui-Knoten tauschen, Löschen
                        Dim IstNode As DataTreeNode = DragNode
                        IstNode.NodeDataElement = DragElement
                        DragNode.Remove()
                        TargetNode.Nodes.Add(IstNode)
                        If Not IstNode.Text.Equals(IstNode.NodeDataElement.Text) Then IstNode.Text = IstNode.NodeDataElement.Text
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Messages.ErrorText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Lokale Ereignisprozeduren"

    Private Sub DataElement_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _BeforeSelectNode IsNot Nothing Then
            ' Copies the text of the selected element to the remembered node, so label edits made
            ' through the model show up in the tree.
            _BeforeSelectNode.Text = _Data.SelectedElement.Text
        End If
    End Sub

    Private Sub Data_Updating(ByVal sender As Object, ByVal e As EventArgs)
        ' A model update rebuilds the whole tree and restores the selection.
        NewTreeView()
    End Sub

    Private Sub Data_PositionHandlingChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Data_AddNewElement(ByVal sender As Object, ByVal e As AddNewStructureElementEventArgs)
        Dim newNode As DataTreeNode = Nothing
        ' Root-level elements go under the positions node; otherwise the parent's node is
        ' searched, and no node is added if it is not found.
        If e.Element.Parent Is _Data.RootComponent Then
            newNode = AddDataTreeNode(_NodePos, e.Element)
        Else
            Dim parentNode As DataTreeNode = GetDataTreeNode(TreeViewProject.Nodes(0), e.Element.Parent)
            If parentNode IsNot Nothing Then newNode = AddDataTreeNode(parentNode, e.Element)
        End If
        ' Outside a paste, the new node is selected with the selection handlers detached and model
        ' events suppressed. The steps AfterSelect would perform are then done by hand, in the
        ' same order, before the handlers and events are restored.
        If (newNode IsNot Nothing) And Not _IsCopyFromClipBoard Then
            RemoveHandler TreeViewProject.BeforeSelect, AddressOf TreeViewProject_BeforeSelect
            RemoveHandler TreeViewProject.AfterSelect, AddressOf TreeViewProject_AfterSelect
            If _Data.SelectedElement IsNot Nothing Then
                RemoveHandler _Data.SelectedElement.TextEvent.TextChanged, AddressOf DataElement_TextChanged
            End If
            TreeViewProject.SelectedNode = newNode
            _Data.AllowingSendEvents = False
            _Data.SelectedElement = CType(TreeViewProject.SelectedNode, DataTreeNode).NodeDataElement
            _BeforeSelectNode = CType(TreeViewProject.SelectedNode, DataTreeNode)
            _Data.AllowingSendEvents = True
            AddHandler TreeViewProject.BeforeSelect, AddressOf TreeViewProject_BeforeSelect
            AddHandler TreeViewProject.AfterSelect, AddressOf TreeViewProject_AfterSelect
            AddHandler _Data.SelectedElement.TextEvent.TextChanged, AddressOf DataElement_TextChanged
            SetEnabledTreeViewButtons()
        End If
    End Sub

    Private Sub Data_ElementReplaced(ByVal sender As Object, ByVal e As ElementReplacedEventArgs)
        ' Only the positions subtree is searched; the node keeps its place and children, and only
        ' its element and status icon change.
        Dim replacedNode As DataTreeNode = GetDataTreeNode(_NodePos, e.OldElement)
        If replacedNode IsNot Nothing Then
            replacedNode.NodeDataElement = e.NewElement
            If TypeOf e.NewElement Is StructurePosition And _ShowStatusInIcon Then
                replacedNode.ImageIndex = 5 + 2 * (CType(e.NewElement, StructurePosition).Status + 1)
                replacedNode.SelectedImageIndex = replacedNode.ImageIndex + 1
            End If
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Selecting the node under the mouse first runs AfterSelect, so the toolbar states copied
        ' below match the clicked node.
        Dim Node As TreeNode = TreeViewProject.GetNodeAt(TreeViewProject.PointToClient(MousePosition))
        If Node IsNot Nothing Then
            If TreeViewProject.SelectedNode IsNot Node Then TreeViewProject.SelectedNode = Node
        End If
        NewComponentToolStripMenuItem.Enabled = TBB_NewComponent.Enabled
        NewPositionToolStripMenuItem.Enabled = TBB_NewPosition.Enabled
        ' Rename is offered only for positions, and not when the model's position handling is
        ' CreatePosition.
        If _Data.PositionHandling = StructureData.Handling.CreatePosition Then
            EditToolStripMenuItem.Visible = False
        Else
            EditToolStripMenuItem.Visible = TypeOf CType(TreeViewProject.SelectedNode, DataTreeNode).NodeDataElement Is StructurePosition
        End If
        CutToolStripMenuItem.Enabled = TBB_Cut.Enabled
        CopyToolStripMenuItem.Enabled = TBB_Copy.Enabled
        InsertToolStripMenuItem.Enabled = TBB_Insert.Enabled
        DeleteToolStripMenuItem.Enabled = TBB_Delete.Enabled
    End Sub

    Private Sub ContextMenu1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewComponentToolStripMenuItem.Click, NewPositionToolStripMenuItem.Click, DeleteToolStripMenuItem.Click, CutToolStripMenuItem.Click, CopyToolStripMenuItem.Click, InsertToolStripMenuItem.Click
        ' Each menu item forwards to its toolbar button, so all edits go through
        ' ToolBar_Project_ButtonClick.
        If sender Is NewComponentToolStripMenuItem Then
            ToolBar_Project.PerformClick(TBB_NewComponent)
        ElseIf sender Is NewPositionToolStripMenuItem Then
            ToolBar_Project.PerformClick(TBB_NewPosition)
        ElseIf sender Is CutToolStripMenuItem Then
            ToolBar_Project.PerformClick(TBB_Cut)
        ElseIf sender Is CopyToolStripMenuItem Then
            ToolBar_Project.PerformClick(TBB_Copy)
        ElseIf sender Is InsertToolStripMenuItem Then
            ToolBar_Project.PerformClick(TBB_Insert)
        ElseIf sender Is DeleteToolStripMenuItem Then
            ToolBar_Project.PerformClick(TBB_Delete)
        End If
    End Sub

    Private Sub mnuConRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        ' Label editing is switched on only for this edit; AfterLabelEdit switches it off again.
        TreeViewProject.LabelEdit = True
        TreeViewProject.SelectedNode.BeginEdit()
    End Sub

    Private Sub TreeViewProject_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeViewProject.AfterLabelEdit
        ' The label is Nothing when the edit is cancelled, so the element's text then stays
        ' unchanged.
        If e.Label IsNot Nothing And TreeViewProject.SelectedNode IsNot Nothing Then
            CType(TreeViewProject.SelectedNode, DataTreeNode).NodeDataElement.Text = e.Label
        End If
        TreeViewProject.LabelEdit = False
    End Sub

    Private Sub ExpandFrame1_ExpandChanged(ByVal sender As Object, ByVal e As SellaVia.Windows.ExpandChangedEventArgs) Handles ExpandFrame1.ExpandChanged
        ' The splitter is shown only while the search frame is expanded.
        Splitter1.Visible = e.Expand
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        listboxSearch.Items.Clear()
        ' The text is used as a case-insensitive regular expression over every node below the
        ' positions node, so "^p" finds labels starting with p or P. An invalid pattern throws
        ' inside the Try and is reported. The term enters the history at the top only after a
        ' successful search, and only once.
        If cbSearch.Text.Length > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Try
                For Each tn As TreeNode In _NodePos.Nodes
                    SearchNode(tn, cbSearch.Text)
                Next
                If Not cbSearch.Items.Contains(cbSearch.Text) Then cbSearch.Items.Insert(0, cbSearch.Text)
            Catch ex As Exception
                MessageBox.Show(ex.Message, My.Resources.Messages.ErrorText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reached after an error too, so the wait cursor is always reset.
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub SearchNode(ByVal node As TreeNode, ByVal pattern As String)
        Dim mat As Match = Regex.Match(node.ToString, pattern, RegexOptions.IgnoreCase)
        If mat.Success Then
            ' The node object itself is listed; it displays through ToString and is cast back when
            ' selected.
            listboxSearch.Items.Add(node)
        End If
        For Each tn As TreeNode In node.Nodes
            SearchNode(tn, pattern)
        Next

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Clears the term and the results but keeps the search history.
        cbSearch.Text = String.Empty
        listboxSearch.Items.Clear()
    End Sub

    Private Sub listboxSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listboxSearch.SelectedIndexChanged
        ' Selecting a result selects its tree node, and AfterSelect moves the model selection with
        ' it.
        TreeViewProject.SelectedNode = CType(listboxSearch.SelectedItem, TreeNode)
    End Sub

#End Region

End Class
