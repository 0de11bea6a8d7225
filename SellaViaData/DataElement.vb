' Defines a tree of serializable data elements that write themselves to XML strings and rebuild
' from an XmlNode, plus a project record and event-argument classes that carry elements.
' DataElement holds the display text and one process-wide Changed flag that edits set.
' StructureComponent owns an ordered child list of components and positions and keeps each child's
' Parent link pointing back at it. Saving walks the tree through GetXML, and loading walks it
' through Load. During loading, components are read depthwise on the calling thread, while each
' position's contents are filled in on its own task that Load waits for before returning.
Imports System.Xml
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Event data naming an element and whether it should be selected; both values are fixed at
''' construction.
''' </summary>
Public Class AddNewStructureElementEventArgs
    Inherits EventArgs
    Private _Element As StructureElement
    Private _doSelect As Boolean

    Public ReadOnly Property DoSelect() As Boolean
        Get
            Return _doSelect
        End Get
    End Property

    Public ReadOnly Property Element() As StructureElement
        Get
            Return _Element
        End Get
    End Property

    Public Sub New(ByVal element As StructureElement, ByVal doSelect As Boolean)
        _Element = element
        _doSelect = doSelect
    End Sub
End Class
''' <summary>
''' Event data pairing an element with the element that replaces it; both are fixed at construction.
''' </summary>
Public Class ElementReplacedEventArgs
    Inherits EventArgs
    Private _OldElement As StructureElement
    Private _NewElement As StructureElement

    Public ReadOnly Property OldElement() As StructureElement
        Get
            Return _OldElement
        End Get
    End Property

    Public ReadOnly Property NewElement() As StructureElement
        Get
            Return _NewElement
        End Get
    End Property

    Public Sub New(ByVal oldElement As StructureElement, ByVal newElement As StructureElement)
        _OldElement = oldElement
        _NewElement = newElement
    End Sub
End Class

''' <summary>
''' Root of every element: holds the text, the text-change events and the shared dirty flag, and
''' defines the XML save/load hooks that subclasses override.
''' </summary>
<Serializable()> _
Public MustInherit Class DataElement
    ' Class wie DataPart
    'Is the base class for all other elements
    Implements IDataXMLValues

    Private m_Text As String = String.Empty
    Protected m_TextEvents As New TextEvents  ' Class wie DataPartEvents
    ''' <summary>
    ''' Shared by all instances, so an edit to any element marks the whole data set dirty; it goes
    ''' back to False only when a caller sets Changed to False.
    ''' </summary>
    Private Shared m_Changed As Boolean = False


    Public Shared Property Changed() As Boolean
        Get
            Return m_Changed
        End Get
        Set(ByVal value As Boolean)
            m_Changed = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            ' Assigning an equal value returns early, so the dirty flag and the TextChanged event
            ' fire only on a real change.
            If m_Text = value Then Return
            m_Text = value
            Data.DataElement.Changed = True
            OnTextChanged()
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same backing field as Text, but the setter skips the equality check,
    ''' the dirty flag and the event.
    ''' </summary>
    Public Property Position() As String
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property

    Public ReadOnly Property TextEvent() As TextEvents
        Get
            Return m_TextEvents
        End Get
    End Property

    Protected Sub OnTextChanged()
        m_TextEvents.RaiseEventTextChanged()
    End Sub

    ''' <summary>
    ''' By default the output is just GetXMLValues; component and position seal their own versions
    ''' that wrap GetXMLValues in their tag together with Text.
    ''' </summary>
    Public Overridable Function GetXML() As String
        'Returns a serialized XML string
        Return GetXMLValues()
    End Function

    Public Overridable Function GetXMLValues() As String Implements IDataXMLValues.GetXMLValues
        'Returns a serialized XML string
        Return "<DataElement/>"
    End Function

    ''' <summary>
    ''' By default this only delegates to SetXMLValues; the component and position overrides read
    ''' Text first.
    ''' </summary>
    Public Overridable Sub Load(ByVal xmlNode As XmlNode)
        'Fill structures from serialized XmlNode
        SetXMLValues(xmlNode)
    End Sub

    Public Overridable Sub SetXMLValues(ByVal xmlNode As XmlNode) Implements IDataXMLValues.SetXMLValues
        'Loads the properties of this class from the xmlnode

        'Nothing to do here: No properties, except text
    End Sub

    ''' <summary>
    ''' Returns the attribute's string value boxed as Object when both the node and the attribute
    ''' exist, otherwise DefaultValue unchanged; for example, a missing "Text" node with default ""
    ''' yields "", which callers then pass through CStr.
    ''' </summary>
    Public Overloads Shared Function GetAttributes(ByVal Node As XmlNode, ByVal Attribute As String, ByVal DefaultValue As Object) As Object
        If Node Is Nothing Then Return DefaultValue
        If Node.Attributes(Attribute) Is Nothing Then
            Return DefaultValue
        Else
            Return Node.Attributes(Attribute).Value
        End If
    End Function

    ''' <summary>
    ''' Deep copy by a BinaryFormatter round trip through memory, so every serializable field
    ''' reachable from Me is copied, including the Parent link; the result is cast to
    ''' StructureElement, so only StructureElement subclasses can be cloned this way, and the Add
    ''' methods reassign Parent on the copy.
    ''' </summary>
    Public Overridable Function Clone() As StructureElement
        Dim ms As New MemoryStream
        Dim format As New BinaryFormatter
        format.Serialize(ms, Me)
        ms.Seek(0, SeekOrigin.Begin)
        Clone = CType(format.Deserialize(ms), StructureElement)
        ms.Close()
    End Function

End Class

''' <summary>
''' Inner node of the tree; its children are components and positions in list order, and every
''' Add/Insert path sets the child's Parent and marks the data changed.
''' </summary>
<Serializable()> _
Public Class StructureComponent
    Inherits StructureElement

    'Publics

    Public Shared ComponentTag As String = String.Concat(Application.ProductName, "_COMPONENT")

    ''' <summary>
    ''' Optional shared template: when set, AddPosition() inserts a clone of it instead of creating
    ''' a new PositionType instance.
    ''' </summary>
    Public Shared m_SpecificationForNewPosition As StructurePosition = Nothing

    Public Shared m_DefaulText As String = String.Empty

    ''' <summary>
    ''' When False, Load waits on each position task immediately after starting it, so positions
    ''' load one after another.
    ''' </summary>
    Private Shared m_IsLoadAsync As Boolean = True

    'Privates
    Private m_StructureList As New StructureCollection

    Private m_Comment As String = String.Empty

    Private m_PositionType As Type

    'Publics
    Public Shared Property DefaulText() As String
        Get
            ' An empty custom text falls back to the localized resource text.
            If m_DefaulText.Length = 0 Then Return My.Resources.Messages.NewComponent Else Return m_DefaulText
        End Get
        Set(ByVal value As String)
            m_DefaulText = value
        End Set
    End Property

    Public ReadOnly Property List() As StructureCollection
        Get
            Return m_StructureList
        End Get
    End Property

    Public Shared Property SpecificationForNewPosition() As StructurePosition
        Get
            Return m_SpecificationForNewPosition
        End Get
        Set(ByVal value As StructurePosition)
            m_SpecificationForNewPosition = value
        End Set
    End Property

    Public Shared Property IsLoadAsync() As Boolean
        Get
            Return m_IsLoadAsync
        End Get
        Set(ByVal value As Boolean)
            m_IsLoadAsync = value
        End Set
    End Property

    Public Overloads Property Comment() As String
        Get
            Return m_Comment
        End Get
        Set(ByVal value As String)
            If m_Comment = value Then Return
            m_Comment = value
            DataElement.Changed = True
        End Set
    End Property

    Public Overloads Property PositionType() As Type
        Get
            Return m_PositionType
        End Get
        Set(ByVal value As Type)
            m_PositionType = value
        End Set
    End Property

    'Add New Elements (Components and Positions to the Component

    Public Overloads Sub Add(ByVal newElement As StructureElement)
        newElement.Parent = Me
        m_StructureList.Add(newElement)
        DataElement.Changed = True
    End Sub

    ''' <summary>
    ''' On the template path, the shared template's own Text is overwritten with the default text
    ''' before cloning; without a template and with PositionType unset, IsAssignableFrom(Nothing) is
    ''' False, so Nothing is returned and nothing is added.
    ''' </summary>
    Public Overloads Function AddPosition() As StructurePosition
        If SpecificationForNewPosition Is Nothing Then
            Return AddPosition(m_PositionType)
        Else
            SpecificationForNewPosition.Text = StructurePosition.DefaulText
            Return AddPosition(m_SpecificationForNewPosition)
        End If
    End Function

    ''' <summary>
    ''' Only types deriving from StructurePosition are accepted; any other type returns Nothing and
    ''' leaves the list unchanged, and Activator needs a public parameterless constructor.
    ''' </summary>
    Public Overloads Function AddPosition(ByVal t As Type) As StructurePosition
        If GetType(StructurePosition).IsAssignableFrom(t) Then
            Dim newPos As StructurePosition = Activator.CreateInstance(t)
            newPos.Parent = Me
            newPos.Text = StructurePosition.DefaulText
            m_StructureList.Add(newPos)
            DataElement.Changed = True
            Return newPos
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' With the default InsertAsAClone True, the caller's object stays untouched and a copy is
    ''' added; with False, the given instance itself is reparented and added.
    ''' </summary>
    Public Overloads Function AddPosition(ByVal newPosition As StructurePosition, Optional ByVal InsertAsAClone As Boolean = True) As StructurePosition
        If InsertAsAClone Then newPosition = CType(newPosition.Clone(), StructurePosition)

        newPosition.Parent = Me
        m_StructureList.Add(newPosition)
        DataElement.Changed = True
        Return newPosition
    End Function

    ''' <summary>
    ''' Creates a child of this component's own runtime type, so a subclassed tree stays of one
    ''' component type.
    ''' </summary>
    Public Overloads Function AddComponent() As StructureComponent
        Return AddComponent(Me.GetType())
    End Function

    Public Overloads Function AddComponent(ByVal t As Type) As StructureComponent
        If GetType(StructureComponent).IsAssignableFrom(t) Then
            Dim newComp As StructureComponent = Activator.CreateInstance(t)
            newComp.Parent = Me
            ' The child inherits PositionType, so its own AddPosition() creates the same kind of
            ' position.
            newComp.PositionType = PositionType
            newComp.Text = DefaulText
            Me.List.Add(newComp)
            DataElement.Changed = True
            Return newComp
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks depthwise through the subtree, so every child at every level points at the component
    ''' that directly holds it.
    ''' </summary>
    Private Overloads Sub SetParent(ByVal component As StructureComponent)
        'recursive function to correct parent of all elements of "component"
        For I As Integer = 0 To component.List.Count - 1
            component.List(I).Parent = component
            If TypeOf component.List(I) Is StructureComponent Then SetParent(CType(component.List(I), StructureComponent))
        Next
    End Sub

    ''' <summary>
    ''' Only the top inserted component receives this component's PositionType; nested components
    ''' keep their own.
    ''' </summary>
    Public Overloads Function AddComponent(ByVal newComponent As StructureComponent, Optional ByVal InsertAsAClone As Boolean = True) As StructureComponent
        If InsertAsAClone Then newComponent = CType(newComponent.Clone(), StructureComponent)
        newComponent.Parent = Me
        newComponent.PositionType = PositionType
        SetParent(newComponent)
        m_StructureList.Add(newComponent)
        DataElement.Changed = True
        Return newComponent
    End Function

    ''' <summary>
    ''' Unlike the AddPosition/AddComponent overloads, the element is inserted as is, with no clone.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal obj As StructureElement)
        obj.Parent = Me
        m_StructureList.Insert(index, obj)
        DataElement.Changed = True
    End Sub

    ''' <summary>
    ''' Writes the tag, Text, Comment, the subclass values and then each child's XML in list order,
    ''' which is the shape Load reads back.
    ''' </summary>
    Public NotOverridable Overrides Function GetXML() As String
        Dim sb As New StringBuilder("<" & ComponentTag & ">")
        sb.Append(XML.ValueString("Text", Me.Text))
        sb.Append(XML.ValueString("Comment", m_Comment))
        sb.Append(GetXMLValues)
        For i As Integer = 0 To m_StructureList.Count - 1
            sb.Append(m_StructureList.Item(i).GetXML)
        Next
        sb.Append("</" & ComponentTag & ">")
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Text goes through its setter and so sets the dirty flag, whereas Comment is written straight
    ''' to the field; components load recursively and synchronously, positions on tasks.
    ''' </summary>
    Public NotOverridable Overrides Sub Load(ByVal xmlNode As XmlNode)

        'Sets the structure elements

        Text = CStr(GetAttributes(xmlNode.SelectSingleNode("Text"), "value", ""))

        m_Comment = CStr(GetAttributes(xmlNode.SelectSingleNode("Comment"), "value", ""))
        SetXMLValues(xmlNode)

        ' CultureInfo("") is the invariant culture; each task's thread is given it, so parsing
        ' inside a position's Load does not depend on the culture of a pool thread.
        Dim culture = New CultureInfo("")
        Dim tasks As New List(Of Task)

        For nodeCounter As Integer = 0 To xmlNode.ChildNodes.Count - 1
            Select Case xmlNode.ChildNodes(nodeCounter).Name
                Case ComponentTag
                    Dim comp = AddComponent()
                    comp.Load(xmlNode.ChildNodes(nodeCounter))
                Case StructurePosition.PositionTag
                    ' The loop variable is copied to a local so that the lambda captures this
                    ' iteration's index rather than the shared loop variable.
                    Dim counter = nodeCounter
                    ' The position is created and appended on the calling thread before its task
                    ' starts, so the list keeps file order and the task only fills in an element
                    ' already in place.
                    Dim pos = AddPosition()
                    Dim f = Sub()
                                Thread.CurrentThread.CurrentCulture = culture
                                pos.Load(xmlNode.ChildNodes(counter))
                            End Sub
                    Dim loadTask As New Task(f)
                    tasks.Add(loadTask)
                    loadTask.Start()
                    ' Synchronous mode: the task still runs, but the loop blocks until it
                    ' finishes.
                    If IsLoadAsync = False Then loadTask.Wait()
                Case Else
                    ' Any name ending in "_CALCULATION" is also loaded as a position, so files
                    ' written under a different product-name prefix still load; \z anchors the
                    ' match at the very end.
                    If Regex.IsMatch(xmlNode.ChildNodes(nodeCounter).Name, "_CALCULATION\z") Then
                        Dim counter = nodeCounter
                        Dim pos = AddPosition()
                        'backward comparibility if wrong name was saved, can be removed if all demo mmdd files are updated
                        Dim f = Sub()
                                    Thread.CurrentThread.CurrentCulture = culture
                                    pos.Load(xmlNode.ChildNodes(counter))
                                End Sub
                        Dim loadTask As New Task(f)
                        tasks.Add(loadTask)
                        loadTask.Start()
                        If IsLoadAsync = False Then loadTask.Wait()
                    End If
            End Select

        Next
        ' Load returns only when every position task of this component is done; an exception from
        ' any task is rethrown here wrapped in an AggregateException.
        Task.WaitAll(tasks.ToArray())
    End Sub

End Class

''' <summary>
''' Adds the link to the containing component; it stays Nothing for an element that was never added
''' to a component.
''' </summary>
<Serializable()> _
Public MustInherit Class StructureElement
    Inherits DataElement


    Private m_Parent As StructureComponent = Nothing

    ''' <summary>
    ''' The converter lets a property grid expand Parent to show the parent's own properties.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Property Parent() As StructureComponent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As StructureComponent)
            m_Parent = value
        End Set
    End Property

End Class

''' <summary>
''' Leaf element of the tree; GetXML and Load are sealed, so subclasses supply only GetXMLValues,
''' SetXMLValues and optionally Status.
''' </summary>
<Serializable()> _
Public MustInherit Class StructurePosition
    Inherits StructureElement

    'Static variables
    Public Shared PositionTag As String = String.Concat(Application.ProductName, "_CALCULATION")

    'Module level variables

    Public Shared m_DefaulText As String = String.Empty

    Public Shared Property DefaulText() As String
        Get
            If m_DefaulText.Length = 0 Then Return My.Resources.Messages.NewPosition Else Return m_DefaulText
        End Get
        Set(ByVal value As String)
            m_DefaulText = value
        End Set
    End Property

    ''' <summary>
    ''' Subclasses that track a status override this; the base reports OK.
    ''' </summary>
    Public Overridable ReadOnly Property Status() As PositionStatus
        Get
            Return PositionStatus.OK 'Default if Position has no status
        End Get
    End Property

    ''' <summary>
    ''' Unlike a component, a position writes only Text and its subclass values, with no Comment and
    ''' no children.
    ''' </summary>
    Public NotOverridable Overrides Function GetXML() As String
        Dim sb As New StringBuilder("<" & PositionTag & ">")
        sb.Append(XML.ValueString("Text", Text))
        sb.Append(GetXMLValues)
        sb.Append("</" & PositionTag & ">")
        Return sb.ToString
    End Function

    Public NotOverridable Overrides Sub Load(ByVal xmlNode As XmlNode)
        Text = CStr(GetAttributes(xmlNode.SelectSingleNode("Text"), "value", ""))
        SetXMLValues(xmlNode)
    End Sub

End Class

''' <summary>
''' Flat project record that is not part of the component tree; its fields raise ProjectChanged
''' instead of touching DataElement.Changed.
''' </summary>
<Serializable()> _
Public Class StructureProject
    '' This class implements the behavior for element project in Demo.mmdd or any other xml-file for data delivery

    Inherits DataElement
    Implements IStructureProject

    ''' <summary>
    ''' VB array bounds are upper indexes, so m_BP holds three entries (0 to 2) and m_Adr holds two
    ''' (0 to 1).
    ''' </summary>
    Private m_BP(2) As String
    Private m_Adr(1) As String
    Private m_PrNr As String

    Public Event ProjectChanged As ProjectChangedHandler Implements IStructureProject.ProjectChanged

    ''' <summary>
    ''' An index above the upper bound makes the getter return a message string instead of throwing.
    ''' </summary>
    Public Property BP(ByVal Index As Byte) As String Implements IStructureProject.BP
        Get
            If Index > m_BP.GetUpperBound(0) Then
                Return "Error: Index > UpperBound"
            Else
                Return m_BP(Index)
            End If
        End Get
        Set(ByVal value As String)
            ' Setting an equal value returns early, so ProjectChanged fires only on a real change.
            If m_BP(Index) = value Then Return
            m_BP(Index) = value
            OnProjectChanged()
        End Set
    End Property

    Public Property Adr(ByVal Index As Byte) As String Implements IStructureProject.Adr
        Get
            If Index > m_Adr.GetUpperBound(0) Then
                Return "Error: Index > UpperBound"
            Else
                Return m_Adr(Index)
            End If
        End Get
        Set(ByVal value As String)
            If m_Adr(Index) = value Then Return
            m_Adr(Index) = value
            OnProjectChanged()
        End Set
    End Property

    Public Property PrNr() As String Implements IStructureProject.PrNr
        Get
            Return m_PrNr
        End Get
        Set(ByVal value As String)
            If m_PrNr = value Then Return
            m_PrNr = value
            OnProjectChanged()
        End Set
    End Property

    Protected Sub OnProjectChanged()
        RaiseEvent ProjectChanged(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Starting from empty strings rather than Nothing lets GetXMLValues call ToString on every
    ''' field.
    ''' </summary>
    Public Sub New()
        Clear()
    End Sub

    Public Sub Clear()
        For I As Integer = 0 To m_BP.GetUpperBound(0)
            m_BP(I) = String.Empty
        Next
        For I As Integer = 0 To m_Adr.GetUpperBound(0)
            m_Adr(I) = String.Empty
        Next
        m_PrNr = String.Empty

    End Sub

    ''' <summary>
    ''' Clear runs first, so a Nothing node leaves every field empty; otherwise each of BP_0 to
    ''' BP_2, Adr_0, Adr_1 and PrNr must exist with a value attribute, and no ProjectChanged event
    ''' is raised.
    ''' </summary>
    Public Overrides Sub SetXMLValues(ByVal xmlNode As XmlNode)
        Clear()

        If xmlNode IsNot Nothing Then
            Dim I As Integer
            For I = 0 To m_BP.GetUpperBound(0)
                m_BP(I) = xmlNode.SelectSingleNode("BP_" & I.ToString).Attributes("value").Value
            Next
            For I = 0 To m_Adr.GetUpperBound(0)
                m_Adr(I) = xmlNode.SelectSingleNode("Adr_" & I.ToString).Attributes("value").Value
            Next
            m_PrNr = xmlNode.SelectSingleNode("PrNr").Attributes("value").Value
        End If

    End Sub

    ''' <summary>
    ''' Wraps the fields in a Project element, using the same BP_i, Adr_i and PrNr names that
    ''' SetXMLValues reads back; GetXML inherits this output unchanged.
    ''' </summary>
    Public Overrides Function GetXMLValues() As String
        Dim sb As New StringBuilder

        sb.Append("<Project>")

        Dim I As Integer
        For I = 0 To m_BP.GetUpperBound(0)
            sb.Append(XML.ValueString("BP_" & I.ToString, m_BP(I).ToString))
        Next
        For I = 0 To m_Adr.GetUpperBound(0)
            sb.Append(XML.ValueString("Adr_" & I.ToString, m_Adr(I).ToString))
        Next
        sb.Append(XML.ValueString("PrNr", m_PrNr.ToString))
        sb.Append("</Project>")

        Return sb.ToString
    End Function

End Class

''' <summary>
''' Carries the old and new element of a change, with Handled starting False; note that the
''' constructor takes the new value first and the old value second.
''' </summary>
Public Class HandledEventArgs
    Inherits System.ComponentModel.HandledEventArgs

    Private _oldValue As DataElement
    Private _newValue As DataElement

    Sub New(ByVal newValue As DataElement, ByVal oldValue As DataElement)
        MyBase.New(False)
        _oldValue = oldValue
        _newValue = newValue
    End Sub


    Public ReadOnly Property NewValue() As DataElement
        Get
            Return _newValue
        End Get
    End Property

    Public ReadOnly Property OldValue() As DataElement
        Get
            Return _oldValue
        End Get
    End Property
End Class
