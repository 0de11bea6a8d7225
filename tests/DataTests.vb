Imports System.Reflection
Imports System.Xml
Imports SellaVia.Data

''' <summary>
''' Tests project files through StructureData: saving and loading back, importing another file,
''' reordering and cutting in the project explorer, and refusing files that are not projects. xUnit
''' builds a new instance for each test, so each test gets its own folder and calls Dispose at the
''' end.
''' </summary>
Public Class DataTests
  Implements IDisposable

  ' A position with one value of its own, as the program's positions add theirs through GetXMLValues.
  <Serializable>
  Public Class Pos
    Inherits StructurePosition
    ''' <summary>
    ''' Force is the value checked after a round trip through a file, next to the position's Text.
    ''' </summary>
    Public Force As Double
    Public Overrides Function GetXMLValues() As String
      ' The element name "Force" and the attribute "value" must match what SetXMLValues selects,
      ' or the loaded Force would differ from the saved one.
      Return "<Force value='" & Force.ToString() & "'/>"
    End Function
    Public Overrides Sub SetXMLValues(ByVal node As XmlNode)
      ' Reads back the attribute that GetXMLValues wrote.
      Force = CDbl(GetAttributes(node.SelectSingleNode("Force"), "value", 0))
    End Sub
  End Class

  ' Finds Pos by scanning this class's namespace, as the program's data class scans its own.
  Public Class Data
    Inherits StructureData
    Public Sub New()
      MyBase.New(GetType(DataTests).Assembly, GetType(DataTests).FullName)
      ' Set so that the failed loads in these tests report through ErrorId; MainWindowTests sets
      ' it the same way before a failed open.
      MessageBoxHide = True
    End Sub
  End Class

  ''' <summary>
  ''' The GUID in "N" format has 32 hex digits and no hyphens, so each instance gets a folder of its
  ''' own under the temp path, and runs never share files.
  ''' </summary>
  Private ReadOnly _Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "DataTests" & Guid.NewGuid.ToString("N"))).FullName

  ''' <summary>
  ''' Runs before each test; ComponentTag is shared, so the value holds for every later
  ''' StructureComponent in the process.
  ''' </summary>
  Public Sub New()
    ' The test runner's product name has blanks, which no XML tag may hold.
    StructureComponent.ComponentTag = "HCC_COMPONENT"
  End Sub

  ''' <summary>
  ''' Deletes the folder recursively, together with every file the test saved in it.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.Delete(_Dir, True)
  End Sub

  ''' <summary>
  ''' AddPosition is declared with the base type; the CType throws InvalidCastException if the data
  ''' creates anything other than a Pos.
  ''' </summary>
  Private Shared Function AddPos(ByVal c As StructureComponent, ByVal text As String, ByVal force As Double) As Pos
    Dim p = CType(c.AddPosition(), Pos)
    p.Text = text
    p.Force = force
    Return p
  End Function

  ''' <summary>
  ''' Joins the texts in list order, for example "B,A,C", so one string comparison checks both the
  ''' names and their order.
  ''' </summary>
  Private Shared Function Texts(ByVal list As StructureCollection) As String
    Return String.Join(",", list.Cast(Of StructureElement).Select(Function(e) e.Text))
  End Function

  <Fact>
  Public Sub SavedProjectLoadsBackWithNamesOrderAndValues()
    Dim d As New Data
    d.Project.PrNr = "P-7"
    Dim hall = d.RootComponent.AddComponent()
    AddPos(hall, "Column B", 12.5)
    AddPos(hall, "Column A", 7.25)
    Dim file = Path.Combine(_Dir, "p.xml")
    d.Save("HCC", file)
    Assert.False(d.Changed)

    Dim e As New Data
    e.Load(file)
    Assert.Equal(0, e.ErrorId)
    Assert.Equal("P-7", e.Project.PrNr)
    Dim c = CType(e.RootComponent.List(0), StructureComponent)
    Assert.Equal(hall.Text, c.Text)
    ' B before A shows that loading keeps the order in which the positions were added, not the
    ' alphabetical order.
    Assert.Equal("Column B,Column A", Texts(c.List))
    Assert.Equal(12.5, CType(c.List(0), Pos).Force)
    Assert.Equal(7.25, CType(c.List(1), Pos).Force)
    Assert.False(e.Changed)
  End Sub

  <Fact>
  Public Sub ImportAddsThePositionsOfAnotherFile()
    Dim other As New Data
    AddPos(other.RootComponent, "Column X", 3)
    AddPos(other.RootComponent, "Column Y", 4)
    Dim file = Path.Combine(_Dir, "other.xml")
    other.Save("HCC", file)

    Dim d As New Data
    AddPos(d.RootComponent, "Column A", 1)
    ' Import gives back the other file's content without adding it; the list still holds only
    ' "Column A" until the AddElement loop.
    Dim imported = d.Import(file)
    Assert.Equal(0, d.ErrorId)
    Assert.Equal("Column A", Texts(d.RootComponent.List))
    ' Each AddElement appends after the existing entries, giving A,X,Y, so index 2 is Y with Force
    ' 4.
    For Each el As StructureElement In imported.List
      d.AddElement(el)
    Next
    Assert.Equal("Column A,Column X,Column Y", Texts(d.RootComponent.List))
    Assert.Equal(4.0, CType(d.RootComponent.List(2), Pos).Force)
  End Sub

  ' The explorer's drop and cut change the data's list, which is what Save writes, in the order the tree shows;
  ' its refresh keeps the selection.
  <Fact>
  Public Sub DropAndCutInTheExplorerKeepStoredOrderAsShown()
    Dim d As New Data
    For Each t In {"A", "B", "C"}
      AddPos(d.RootComponent, t, 0)
    Next
    Dim f As New frmProjectExplorer
    Try
      f.Display(d)
      Dim member = Function(name As String) GetType(frmProjectExplorer).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
      Dim tree = CType(member("TreeViewProject"), TreeView)
      ' Under the root, child 0 is the project node (selected further down) and child 1 holds the
      ' positions.
      Dim shown = Function() String.Join(",", tree.Nodes(0).Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
      Dim nodes = tree.Nodes(0).Nodes(1).Nodes

      ' A dropped onto position C goes before C.
      Dim target = nodes(2).Bounds
      ' DragEventArgs carries screen coordinates, so the point 2 pixels inside C's bounds is
      ' converted from tree coordinates.
      Dim pt = tree.PointToScreen(New Drawing.Point(target.X + 2, target.Y + 2))
      Dim drop As New DragEventArgs(New DataObject(nodes(0)), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move)
      ' The handler is called directly by reflection, with no real drag operation behind it.
      GetType(frmProjectExplorer).GetMethod("TreeView_List_DragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {tree, drop})
      Assert.Equal("B,A,C", shown())
      Assert.Equal("B,A,C", Texts(d.RootComponent.List))

      ' The node collection is live, so after the drop index 1 is A; cutting it leaves "B,C".
      tree.SelectedNode = nodes(1)
      CType(member("ToolBar_Project"), MyToolBar).PerformClick(CType(member("TBB_Cut"), ToolBarButton))
      Assert.Equal("B,C", shown())
      Assert.Equal("B,C", Texts(d.RootComponent.List))

      ' The project node stays selected when the tree is built anew.
      tree.SelectedNode = tree.Nodes(0).Nodes(0)
      CType(member("ToolBar_Project"), MyToolBar).PerformClick(CType(member("TBB_TreeViewRefresh"), ToolBarButton))
      Assert.Same(d.Project, d.SelectedElement)
    Finally
      ' Runs in Finally so that the form is closed even when an assertion throws.
      f.DoClose = True
      f.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Both texts, plain text and XML without a project, must give ErrorId 100 and leave the data
  ''' empty, although a position was added before the Load.
  ''' </summary>
  <Theory>
  <InlineData("no project file")>
  <InlineData("<DOCUMENT><CALCULATION_LIST/></DOCUMENT>")>
  Public Sub FileThatIsNoProjectFileIsRefused(ByVal content As String)
    Dim file = Path.Combine(_Dir, "x.xml")
    System.IO.File.WriteAllText(file, content)
    Dim d As New Data
    AddPos(d.RootComponent, "Column A", 1)
    d.Load(file)
    Assert.Equal(100, d.ErrorId)
    Assert.Equal(0, d.RootComponent.List.Count)
  End Sub
End Class
