' Holds one editable structure document: a project header plus a root component whose list
' contains components and positions. It also manages selection, copy and paste, XML loading and
' saving, and crash-restoration files. Selection changes go through the SelectedElement setter. It
' asks SelectedElementChanging subscribers whether to proceed, moves the TextChanged listener,
' updates CurrentComponent, and raises the type-changed and changed events. Every On* raiser stays
' silent while AllowingSendEvents is False. Load and Import read through LoadXMLFile, which picks
' plain XML or a registered converter by file extension, and Save writes the text built by GetXML.
' The unsaved-changes flag is the shared DataElement.Changed, so it is common to all instances.
Imports System.ComponentModel
Imports System.Xml
Imports System.Windows.Forms
Imports SellaVia.Language
Imports System.IO

<Serializable()> _
Public MustInherit Class StructureData
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Replaced by Clear with a new instance of the same runtime type, so project subclasses found
    ''' by the reflection constructor survive a reset.
    ''' </summary>
    Private _Project As StructureProject
    ''' <summary>
    ''' Assigned only by the reflection constructor in this class; Clear, GetXML, Load and the
    ''' element methods all dereference it.
    ''' </summary>
    Private _RootComponent As StructureComponent
    Private _SelectedElement As DataElement
    ''' <summary>
    ''' Component that AddElement adds into: the root, the selected component, or the parent of the
    ''' selected position.
    ''' </summary>
    Private _CurrentComponent As StructureComponent
    Private _FileName As String
    ''' <summary>
    ''' 0 after Load or Import starts, 100 once either of them catches an exception; Save does not
    ''' touch it.
    ''' </summary>
    Private _Error As Integer
    Private _CopyElement As StructureElement
    ''' <summary>
    ''' Keyed by upper-case extension without the dot (for example "XML"), because LoadXMLFile looks
    ''' keys up in that form and the dictionary compares case-sensitively.
    ''' </summary>
    Private _FileConverterList As Dictionary(Of String, IFileXMLConverter)
    ''' <summary>
    ''' Compared to a file's extension without its dot, ignoring case, to decide whether a file is
    ''' read directly as XML first.
    ''' </summary>
    Private _DefaultFileExtension As String
    Private _PositionHandling As Handling
    ''' <summary>
    ''' The one form currently hooked to the selection events by ActivateForm, or Nothing.
    ''' </summary>
    Private _CurrentDataForm As IDataSelectedElementHandling
    ''' <summary>
    ''' When False, every On* raiser returns without raising, and OnSelectedElementChanging reports
    ''' that the change may proceed.
    ''' </summary>
    Private _AllowingSendEvents As Boolean
    ''' <summary>
    ''' Filled once by the parameterless constructor from the restoration folder; not refreshed when
    ''' SaveRestoration or LoadRestoration later add or delete files.
    ''' </summary>
    Private _RestorationFiles As List(Of IO.FileInfo)
    ''' <summary>
    ''' Suppresses the error message boxes in Load and Import only; Save always shows its errors.
    ''' </summary>
    Private _MessageBoxHide As Boolean
    Private _IsCreatingNewPosition As Boolean
    ''' <summary>
    ''' Reset to 0 by Clear; nothing else in this class reads it.
    ''' </summary>
    Private _NewPositionNumber As Integer
    ''' <summary>
    ''' Being Shared, once any instance sets it, the Version element of every instance uses this
    ''' name.
    ''' </summary>
    Private Shared _ProductName As String = Nothing  ' Name given to Save(productName, fileName)
    Public Event SelectedElementChanged As SelectedElementChangedHandler
    Public Event SelectedElementTypeChanged As SelectedElementChangedHandler
    ''' <summary>
    ''' Raised with the two-element args by the SelectedElement setter and Restore, and with
    ''' EventArgs.Empty by Refresh and Save, so handlers receive either kind.
    ''' </summary>
    Public Event SelectedElementChanging As SelectedElementChangedHandler
    Public Event Updating As UpdatingEventHandler
    Public Event PositionHandlingChanged As PositionHandlingChangedEventHandler
    Public Event AddNewElement As AddNewElementEventHandler
    Public Event ElementReplaced As ElementReplacedEventHandler
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Property IsCreatingNewPosition As Boolean
        Get
            Return _IsCreatingNewPosition
        End Get
        Set(value As Boolean)
            _IsCreatingNewPosition = value
        End Set
    End Property


    Public Property MessageBoxHide As Boolean
        Get
            Return _MessageBoxHide
        End Get
        Set(value As Boolean)
            _MessageBoxHide = value
        End Set
    End Property


    Public Property NewPositionNumber As Integer
        Get
            Return _NewPositionNumber
        End Get
        Set(value As Integer)
            _NewPositionNumber = value
        End Set
    End Property

    Public ReadOnly Property RestorationFiles As List(Of IO.FileInfo)
        Get
            Return _RestorationFiles
        End Get
    End Property

    ''' <summary>
    ''' When set, its string is written inside HEADER directly after the project XML, by both GetXML
    ''' and GetDataXML.
    ''' </summary>
    Public Property HeaderAppendXMLString As AppendXMLStringDelegate

    ''' <summary>
    ''' Given the whole loaded XmlDocument after the project and root component have been read; only
    ''' Load calls it, Import does not.
    ''' </summary>
    Public Property HeaderReadAppendXMLString As ReadAppendXMLStringDelegate

    ''' <summary>
    ''' When set, its string is written after CALCULATION_LIST and before the closing DOCUMENT tag.
    ''' </summary>
    Public Property AppendXMLString As AppendXMLStringDelegate

    Public Property ReadAppendXMLString As ReadAppendXMLStringDelegate


    Public Property AllowingSendEvents As Boolean
        Get
            Return _AllowingSendEvents
        End Get
        Set(value As Boolean)
            _AllowingSendEvents = value
        End Set
    End Property


    Public Property PositionHandling As Handling
        Get
            Return _PositionHandling
        End Get
        Set(value As Handling)
            ' Assigning the current value raises nothing; a real change raises
            ' PositionHandlingChanged and then SelectedElementChanged so views redraw the
            ' selection.
            If _PositionHandling = value Then
                Return
            End If
            _PositionHandling = value
            OnPositionHandlingChanged()
            OnSelectedElementChanged()
        End Set
    End Property

    <System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Property Project() As StructureProject
        Get
            Return _Project
        End Get
        Set(ByVal Value As StructureProject)
            _Project = Value
        End Set
    End Property

    <System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))> _
    Public ReadOnly Property RootComponent() As StructureComponent
        Get
            Return _RootComponent
        End Get
    End Property


    <System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Property SelectedElement() As DataElement
        Get
            Return _SelectedElement
        End Get
        Set(ByVal Value As DataElement)
            ' Reassigning the same reference returns at once, so no events fire and the
            ' TextChanged listener is not attached twice.
            If _SelectedElement Is Value Then Return
            Dim oldDataElement As DataElement = _SelectedElement
            ' If a SelectedElementChanging subscriber marks the args as handled, the whole
            ' assignment is cancelled: the old element stays selected and no other event fires.
            If OnSelectedElementChanging(Value, _SelectedElement) Then
                If (Not oldDataElement Is Nothing) Then
                    ' Detaching first means text edits on the previously selected element no
                    ' longer raise PropertyChanged.
                    RemoveHandler oldDataElement.TextEvent.TextChanged, AddressOf DataElement_TextChangedHandler
                End If


                _SelectedElement = Value
                If _SelectedElement Is Nothing Then
                    _CurrentComponent = _RootComponent
                Else
                    ' A selected DataElement that is neither a component nor a position leaves
                    ' CurrentComponent where it was.
                    If TypeOf _SelectedElement Is StructureComponent Then
                        _CurrentComponent = _SelectedElement
                    ElseIf TypeOf _SelectedElement Is StructurePosition Then
                        _CurrentComponent = DirectCast(_SelectedElement, StructurePosition).Parent
                    End If
                End If
                ' Selecting from or to Nothing always counts as a type change. Otherwise the
                ' runtime types are compared: position to component raises it, position to another
                ' position does not.
                If Value Is Nothing Or oldDataElement Is Nothing Then
                    OnSelectedElementTypeChanged()
                Else
                    If Not _SelectedElement.GetType() Is oldDataElement.GetType() Then
                        OnSelectedElementTypeChanged()
                    End If
                End If

                If (Not _SelectedElement Is Nothing) Then
                    AddHandler _SelectedElement.TextEvent.TextChanged, AddressOf DataElement_TextChangedHandler
                End If

                OnSelectedElementChanged()
            End If

        End Set
    End Property

    Public Overridable Property Changed As Boolean
        Get
            Return DataElement.Changed
        End Get
        Set(ByVal Value As Boolean)
            DataElement.Changed = Value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal Value As String)
            _FileName = Value
        End Set
    End Property

    Public ReadOnly Property CurrentComponent() As StructureComponent
        Get
            Return _CurrentComponent
        End Get
    End Property

    Public ReadOnly Property ErrorId() As Integer
        Get
            Return _Error
        End Get
    End Property


    Public ReadOnly Property CopyElement As StructureElement
        Get
            Return _CopyElement
        End Get
    End Property

    Public ReadOnly Property FileConverterList() As Dictionary(Of String, IFileXMLConverter)
        Get
            Return _FileConverterList
        End Get
    End Property


    Public Property DefaultFileExtension As String
        Get
            Return _DefaultFileExtension
        End Get
        Set(value As String)
            _DefaultFileExtension = value
        End Set
    End Property

    ''' <summary>
    ''' Raises PropertyChanged with a name such as "&lt;full type name of the
    ''' selection&gt;.TextChanged". It is only attached to the current selection, so
    ''' _SelectedElement is set whenever it runs.
    ''' </summary>
    Private Sub DataElement_TextChangedHandler(sender As Object, e As System.EventArgs)
        OnPropertyChanged(String.Format("{0}.{1}", _SelectedElement.GetType().ToString, "TextChanged"))
    End Sub

    ''' <summary>
    ''' Sets defaults and collects the files already in the restoration folder, which is the same
    ''' folder SaveRestoration writes into.
    ''' </summary>
    Sub New()
        MyBase.New()
        _Project = Nothing
        _RootComponent = Nothing

        _SelectedElement = Nothing
        _CurrentComponent = Nothing
        _FileName = String.Empty
        _CopyElement = Nothing
        _FileConverterList = New Dictionary(Of String, IFileXMLConverter)
        _DefaultFileExtension = String.Empty
        _PositionHandling = Handling.AcceptPosition

        _CurrentDataForm = Nothing
        _AllowingSendEvents = True

        _RestorationFiles = New List(Of IO.FileInfo)
        _MessageBoxHide = False
        _IsCreatingNewPosition = False
        _NewPositionNumber = 0

        _AppendXMLString = Nothing
        _ReadAppendXMLString = Nothing
        _HeaderAppendXMLString = Nothing
        _HeaderReadAppendXMLString = Nothing

        ' The folder is LocalApplicationData\<exe name without extension>\Restoration\. For
        ' example, "Calc.exe" gives "...\Calc\Restoration\".
        Dim ExecutableApp = New FileInfo(Application.ExecutablePath)
        Dim strPath As String = Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData).Trim
        ' Adds the separator only when the folder path lacks one, so the path never gets a doubled
        ' backslash.
        If Not strPath(strPath.Length - 1) = "\" Then
            strPath = strPath & "\"
        End If
        strPath = strPath & String.Format("{0}\Restoration\", ExecutableApp.Name.Replace(ExecutableApp.Extension, ""))
        ' With no folder yet, RestorationFiles simply stays empty.
        If Not IO.Directory.Exists(strPath) Then
            Return
        End If
        Dim info As New DirectoryInfo(strPath)
        For Each file As FileInfo In info.GetFiles
            _RestorationFiles.Add(file)
        Next

    End Sub

    ''' <summary>
    ''' Scans the given assembly for project, component and position types, limited to names
    ''' starting with myNameSpace. In VB, Nothing and "" compare equal, so an empty namespace
    ''' accepts every type.
    ''' </summary>
    Sub New(ByVal ass As Reflection.Assembly, ByVal myNameSpace As String)
        MyClass.New()
        Dim positionType As Type = Nothing

        ' Each match overwrites the previous one, so the type enumerated last wins. A project or
        ' component instance is created for every matching type met along the way, which needs
        ' parameterless constructors.
        For Each classType As Type In ass.GetTypes()
            If (myNameSpace = Nothing OrElse classType.FullName.StartsWith(myNameSpace)) _
                And GetType(StructureProject).IsAssignableFrom(classType) Then
                _Project = Activator.CreateInstance(classType)
            End If

            If (myNameSpace = Nothing OrElse classType.FullName.StartsWith(myNameSpace)) _
                And GetType(StructureComponent).IsAssignableFrom(classType) Then
                _RootComponent = Activator.CreateInstance(classType)
            End If

            If (myNameSpace = Nothing OrElse classType.FullName.StartsWith(myNameSpace)) _
                And GetType(StructurePosition).IsAssignableFrom(classType) Then
                positionType = classType
            End If


        Next

        ' Falls back to the base classes when the assembly has no matching project or component
        ' type.
        If _Project Is Nothing Then
            _Project = New StructureProject()
        End If

        If _RootComponent Is Nothing Then
            _RootComponent = New StructureComponent()
        End If

        ' Stays Nothing if no position type matched; Import copies this value onto every imported
        ' component.
        _RootComponent.PositionType = positionType

        _CurrentComponent = _RootComponent

    End Sub

    Protected Sub OnPropertyChanged(ByVal propertyName As String)
        If (_AllowingSendEvents) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Protected Sub OnSelectedElementChanging()
        If (_AllowingSendEvents) Then
            RaiseEvent SelectedElementChanging(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when events are off or no subscriber set Handled; a False result makes the
    ''' caller skip its change.
    ''' </summary>
    Protected Function OnSelectedElementChanging(ByVal newValue As DataElement, ByVal oldValue As DataElement) As Boolean
        If (_AllowingSendEvents) Then
            Dim args As New HandledEventArgs(newValue, oldValue)
            RaiseEvent SelectedElementChanging(Me, args)
            Return Not args.Handled
        Else
            Return True
        End If

    End Function

    Protected Sub OnSelectedElementTypeChanged()
        If (_AllowingSendEvents) Then
            RaiseEvent SelectedElementTypeChanged(Me, EventArgs.Empty)
        End If
    End Sub


    Protected Sub OnSelectedElementChanged()
        If (_AllowingSendEvents) Then
            RaiseEvent SelectedElementChanged(Me, EventArgs.Empty)
        End If
    End Sub


    Protected Sub OnUpdating()
        If (_AllowingSendEvents) Then
            RaiseEvent Updating(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Sub OnPositionHandlingChanged()
        If (_AllowingSendEvents) Then
            RaiseEvent PositionHandlingChanged(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Empties the document in place. The root keeps its identity and PositionType and only loses
    ''' its children. The shared new-position specification and the dirty flag are reset, and
    ''' Updating is raised last. The selection is left as it is; Load reassigns it when the file has
    ''' elements.
    ''' </summary>
    Public Overridable Sub Clear()
        _NewPositionNumber = 0
        StructureComponent.SpecificationForNewPosition = Nothing
        _RootComponent.List.Clear()
        If Not _Project Is Nothing Then
            _Project = Activator.CreateInstance(_Project.GetType)
        End If
        ' Reached only when there was no project before, so a project always exists afterwards.
        If _Project Is Nothing Then
            _Project = New StructureProject()
        End If
        DataElement.Changed = False
        SetCurrentComponentToRoot()
        OnUpdating()
    End Sub

    Public Sub SetCurrentComponentToRoot()
        _CurrentComponent = _RootComponent
    End Sub


    ''' <summary>
    ''' Sends the same argument-less changing notification that Save sends before it builds the XML.
    ''' </summary>
    Public Sub Refresh()
        OnSelectedElementChanging()
    End Sub

    ''' <summary>
    ''' Passes the current element as both old and new. If no subscriber cancels,
    ''' SelectedElementChanged is raised again, so listeners re-show the unchanged selection.
    ''' </summary>
    Public Sub Restore()
        If OnSelectedElementChanging(_SelectedElement, _SelectedElement) Then
            OnSelectedElementChanged()
        End If

    End Sub

    ''' <summary>
    ''' Builds the document as text: HEADER with a Version element, the project XML and optional
    ''' header text, then CALCULATION_LIST with each top-level element's XML, then optional trailing
    ''' text. Quotes are written as apostrophes and converted at the end.
    ''' </summary>
    Protected Function GetXML() As String
        Dim sb As New System.Text.StringBuilder
        sb.Append("<?xml version='1.0' encoding='ISO-8859-1'?><DOCUMENT >")
        sb.Append("<HEADER>")
        If Not System.Reflection.Assembly.GetEntryAssembly Is Nothing Then
            sb.Append("<Version " & If(_ProductName, Application.ProductName) & "='" & System.Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString & "'/>")
        Else
            sb.Append("<Version " & If(_ProductName, Application.ProductName) & "='" & Application.ProductVersion & "'/>")
        End If
        sb.Append(_Project.GetXML)
        If Not _HeaderAppendXMLString Is Nothing Then
            sb.Append(_HeaderAppendXMLString.Invoke())
        End If
        sb.Append("</HEADER>")


        ' An empty list still writes CALCULATION_LIST, so Load can find the node in a saved empty
        ' document.
        If _RootComponent.List.Count = 0 Then
            sb.Append("<CALCULATION_LIST></CALCULATION_LIST>")
        Else
            sb.Append("<CALCULATION_LIST>")
            For s As Integer = 0 To _RootComponent.List.Count - 1
                sb.Append(_RootComponent.List(s).GetXML)
            Next
            sb.Append("</CALCULATION_LIST>")

        End If

        If Not _AppendXMLString Is Nothing Then
            sb.Append(_AppendXMLString.Invoke())
        End If

        sb.Append("</DOCUMENT>")
        ' Every apostrophe in the whole string is turned into a double quote, including any inside
        ' project, element or appended XML.
        Return sb.ToString.Replace("'", Convert.ToChar(34).ToString())
    End Function

    Public Sub Load()
        Load(_FileName)
    End Sub

    ''' <summary>
    ''' Replaces the current document with the file's content. It clears first, reads via
    ''' LoadXMLFile, loads the project from HEADER/Project and the tree from CALCULATION_LIST, runs
    ''' the read delegates, then selects the first element. Numbers are parsed under a copy of the
    ''' current culture whose NumberFormat is a fresh, culture-independent NumberFormatInfo, so the
    ''' decimal separator is ".".
    ''' </summary>
    Public Sub Load(ByVal fileName As String)
        Dim node As System.Xml.XmlNode
        Dim OldCultureInfo, NewCultureInfo As System.Globalization.CultureInfo
        Dim numberFormat As New System.Globalization.NumberFormatInfo
        numberFormat.CurrencyDecimalSeparator = "."
        _Error = 0
        Dim xmlDoc = New System.Xml.XmlDocument()
        ' Stored before reading because LoadXMLFile and CheckFileConverter take the path from
        ' _FileName, not from a parameter.
        _FileName = fileName

        NewCultureInfo = Application.CurrentCulture.Clone
        NewCultureInfo.NumberFormat = numberFormat
        OldCultureInfo = Application.CurrentCulture
        Application.CurrentCulture = NewCultureInfo

        Try
            ' Runs before reading, so a file that fails to load leaves an empty document plus
            ' ErrorId 100.
            Clear()

            LoadXMLFile(xmlDoc)

            If Not xmlDoc.OuterXml = "" Then

                ' A file without HEADER or Project makes node Nothing. The resulting exception
                ' lands in the Catch, which gives error 100.
                node = xmlDoc.DocumentElement.SelectSingleNode("HEADER")
                node = node.SelectSingleNode("Project")
                _Project.Load(node)

                node = xmlDoc.DocumentElement.SelectSingleNode("CALCULATION_LIST")
                _RootComponent.Load(node)
                If Not _ReadAppendXMLString Is Nothing Then
                    _ReadAppendXMLString.Invoke(xmlDoc)
                End If
                If Not _HeaderReadAppendXMLString Is Nothing Then
                    _HeaderReadAppendXMLString.Invoke(xmlDoc)
                End If

                ' The user's culture is restored before selecting, so selection handlers run under
                ' the normal culture.
                Application.CurrentCulture = OldCultureInfo

                SetCurrentComponentToRoot()

                If _RootComponent.List.Count > 0 Then
                    ' Assigned through the property so the selection events and the TextChanged
                    ' listener are set up as for a user selection.
                    SelectedElement = _RootComponent.List(0)
                End If
                ' Reset after selecting, so changes flagged while loading do not mark the fresh
                ' document as unsaved.
                DataElement.Changed = False
            End If
        Catch ex As Exception
            Application.CurrentCulture = OldCultureInfo
            If Not _MessageBoxHide Then
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End If

            _Error = 100
        End Try

        ' Raised on success and on failure alike, so views always rebuild after a load attempt.
        OnUpdating()

    End Sub

    ''' <summary>
    ''' Reads only CALCULATION_LIST from a file into a new, detached component of the root's runtime
    ''' type, without clearing the current document. It returns Nothing when the file is empty or an
    ''' exception is caught. It also sets _FileName to the imported path, and it skips the header
    ''' and the read delegates.
    ''' </summary>
    Public Function Import(ByVal fileName As String) As StructureComponent
        Dim node As System.Xml.XmlNode
        Dim OldCultureInfo, NewCultureInfo As System.Globalization.CultureInfo
        Dim numberFormat As New System.Globalization.NumberFormatInfo
        Dim newComponent As StructureComponent = Nothing
        numberFormat.CurrencyDecimalSeparator = "."

        _Error = 0
        Dim xmlDoc = New System.Xml.XmlDocument()
        _FileName = fileName


        NewCultureInfo = Application.CurrentCulture.Clone
        NewCultureInfo.NumberFormat = numberFormat
        OldCultureInfo = Application.CurrentCulture
        Application.CurrentCulture = NewCultureInfo


        Try
            LoadXMLFile(xmlDoc)

            If Not xmlDoc.OuterXml = "" Then
                node = xmlDoc.DocumentElement.SelectSingleNode("CALCULATION_LIST")

                newComponent = Activator.CreateInstance(_RootComponent.GetType)
                newComponent.PositionType = _RootComponent.PositionType
                newComponent.Load(node)

                Application.CurrentCulture = OldCultureInfo
            End If
        Catch ex As Exception
            Application.CurrentCulture = OldCultureInfo
            If Not _MessageBoxHide Then
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End If

            _Error = 100
        End Try

        Return newComponent
    End Function


    ''' <summary>
    ''' Lets a derived class inspect already-parsed XML and return a converter for older content;
    ''' the base returns Nothing, so nothing is converted.
    ''' </summary>
    Public Overridable Function GetFileConverter(ByVal xmlDoc As XmlDocument) As IFileXMLConverter
        Return Nothing
    End Function


    ''' <summary>
    ''' When GetFileConverter supplies a converter and it loads _FileName successfully, its output
    ''' replaces the document's content; otherwise the document stays as it was.
    ''' </summary>
    Private Sub CheckFileConverter(ByVal xmlDoc As XmlDocument)
        Dim converter As IFileXMLConverter = GetFileConverter(xmlDoc)
        If converter Is Nothing Then
            Return
        End If
        If converter.Load(_FileName) Then
            xmlDoc.LoadXml(converter.OuterXml)
        End If

    End Sub


    ''' <summary>
    ''' Fills xmlDoc from _FileName. Default extension: parse directly; if parsing fails, try the
    ''' converter registered for that extension, else rethrow. Other extensions: use their converter
    ''' if any, falling back to plain XML when it declines. For example, "plan.xml" with default
    ''' "xml" gives "XML" and is parsed directly.
    ''' </summary>
    Private Sub LoadXMLFile(ByVal xmlDoc As XmlDocument)
        Dim fi As New FileInfo(_FileName)
        Dim strExtension As String = fi.Extension.Replace(".", "").ToUpper

        If strExtension = _DefaultFileExtension.ToUpper Then
            Try
                xmlDoc.Load(_FileName)
                CheckFileConverter(xmlDoc)
            Catch ex As Exception
                If _FileConverterList.ContainsKey(strExtension) Then
                    Dim converter As IFileXMLConverter = _FileConverterList(strExtension)
                    If converter.Load(_FileName) Then
                        xmlDoc.LoadXml(converter.OuterXml)
                    Else
                        ' The bare Throw rethrows the original parse exception, so Load reports
                        ' the XML error and not the converter's refusal.
                        Throw
                    End If
                Else
                    Throw
                End If
            End Try

        Else
            If _FileConverterList.ContainsKey(strExtension) Then
                Dim converter As IFileXMLConverter = _FileConverterList(strExtension)
                If converter.Load(_FileName) Then
                    xmlDoc.LoadXml(converter.OuterXml)
                    CheckFileConverter(xmlDoc)
                Else
                    ' A converter that returns False leaves the file to be read as plain XML.
                    xmlDoc.Load(_FileName)
                End If
            Else
                xmlDoc.Load(_FileName)
            End If
        End If
    End Sub


    Public Sub Save()
        Save(_FileName)
    End Sub

    ''' <summary>
    ''' Writes the document to fileName and makes it the current file name. Parsing the GetXML text
    ''' before saving rejects malformed output with an XmlException, which is shown like the I/O
    ''' errors. The dirty flag is cleared only when the write succeeded.
    ''' </summary>
    Public Sub Save(ByVal fileName As String)
        _FileName = fileName
        ' Subscribers get the changing notification before the XML is built.
        OnSelectedElementChanging()
        Dim NewCultureInfo, OldCultureInfo As System.Globalization.CultureInfo
        Dim numberFormat As New System.Globalization.NumberFormatInfo
        numberFormat.CurrencyDecimalSeparator = "."

        NewCultureInfo = Application.CurrentCulture.Clone
        NewCultureInfo.NumberFormat = numberFormat
        OldCultureInfo = Application.CurrentCulture
        Application.CurrentCulture = NewCultureInfo

        Try
            Dim xmlData As New System.Xml.XmlDocument()

            xmlData.LoadXml(GetXML)
            ' XmlDocument.Save writes with the encoding named in the declaration, here ISO-8859-1.
            xmlData.Save(_FileName)
            DataElement.Changed = False
        Catch ioExc As System.IO.IOException
            System.Windows.Forms.MessageBox.Show(ioExc.Message, _
               Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Catch authExc As UnauthorizedAccessException
            System.Windows.Forms.MessageBox.Show(authExc.Message, _
               Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Catch xmlExc As System.Xml.XmlException
            System.Windows.Forms.MessageBox.Show(xmlExc.Message, _
               Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message, _
               Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Finally
        End Try

        ' Restored after the Try so the user's culture comes back whether or not saving failed.
        Application.CurrentCulture = OldCultureInfo

    End Sub


    Public Sub Save(ByVal productName As String, ByVal fileName As String)
        ' Application caches its product name in a private static field. Writing that field
        ' makes Application.ProductName return the given name. Mono has no such field (it reads
        ' the entry assembly each time), so the name is also kept for the Version attribute.
        Dim field As Reflection.FieldInfo = _
    GetType(Application).GetField("productName", _
        Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public _
        Or Reflection.BindingFlags.NonPublic)
        ' SetValue on a static field ignores the object argument. The shared position tag becomes,
        ' for example, "Calc_CALCULATION" for product "Calc", and GetDataXML uses that tag to wrap
        ' a single position.
        _ProductName = productName
        If field IsNot Nothing Then field.SetValue(My.Application, productName)
        StructurePosition.PositionTag = productName & "_CALCULATION"
        Save(fileName)
    End Sub


    ''' <summary>
    ''' Builds a complete document like GetXML, but CALCULATION_LIST holds only the given element,
    ''' wrapped in the position or component tag. Other element types give an empty list. Text is
    ''' formatted under the invariant culture on the current thread. Any exception returns
    ''' String.Empty.
    ''' </summary>
    Public Function GetDataXML(ByVal data As IDataXMLValues) As String
        Dim sb As New System.Text.StringBuilder
        Try
            Dim oldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("")
            sb.Append("<?xml version='1.0' encoding='ISO-8859-1'?><DOCUMENT >")
            sb.Append("<HEADER>")
            If Not System.Reflection.Assembly.GetEntryAssembly Is Nothing Then
                sb.Append("<Version " & If(_ProductName, Application.ProductName) & "='" & System.Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString & "'/>")
            Else
                sb.Append("<Version " & If(_ProductName, Application.ProductName) & "='" & Application.ProductVersion & "'/>")
            End If
            sb.Append(_Project.GetXML)
            If Not _HeaderAppendXMLString Is Nothing Then
                sb.Append(_HeaderAppendXMLString.Invoke())
            End If
            sb.Append("</HEADER>")

            sb.Append("<CALCULATION_LIST>")
            If TypeOf data Is StructurePosition Then
                sb.Append(String.Format("<{0}>", StructurePosition.PositionTag))
                sb.Append(data.GetXMLValues())
                sb.Append(String.Format("</{0}>", StructurePosition.PositionTag))
            ElseIf TypeOf data Is StructureComponent Then
                sb.Append(String.Format("<{0}>", StructureComponent.ComponentTag))
                sb.Append(data.GetXMLValues())
                sb.Append(String.Format("</{0}>", StructureComponent.ComponentTag))
            End If
            sb.Append("</CALCULATION_LIST>")

            If Not _AppendXMLString Is Nothing Then
                sb.Append(_AppendXMLString.Invoke())
            End If

            sb.Append("</DOCUMENT>")
            System.Threading.Thread.CurrentThread.CurrentCulture = oldCulture
            Return sb.ToString.Replace("'", Convert.ToChar(34).ToString)
        Catch
        End Try
        Return String.Empty

    End Function

    Public Sub Update()
        OnUpdating()
    End Sub

    ''' <summary>
    ''' Loads a restoration file and then removes it from disk. The file name is cleared so the
    ''' recovered document is unnamed, and it is marked changed so it counts as unsaved work.
    ''' </summary>
    Public Sub LoadRestoration(ByVal filename As String)
        Load(filename)
        _FileName = String.Empty
        If IO.File.Exists(filename) Then
            IO.File.Delete(filename)
        End If
        Changed = True

    End Sub

    ''' <summary>
    ''' Saves a copy of a non-empty document into the restoration folder as "~" plus the current
    ''' file's name. For example, "C:\work\plan.xml" becomes "...\Restoration\~plan.xml", and an
    ''' unnamed document becomes "~Restoration.xml". _FileName keeps that restoration path
    ''' afterwards, and Save clears the dirty flag.
    ''' </summary>
    Public Sub SaveRestoration()
        If _RootComponent.List.Count > 0 Then
            If _FileName.Length = 0 Then
                _FileName = "Restoration.xml"
            End If
            Dim fi As New IO.FileInfo(_FileName)
            Dim ExecutableApp = New FileInfo(Application.ExecutablePath)

            _FileName = Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData).Trim
            If Not _FileName(_FileName.Length - 1) = "\" Then
                _FileName &= "\"
            End If

            _FileName &= String.Format("{0}\Restoration\", ExecutableApp.Name.Replace(ExecutableApp.Extension, ""))
            If Not IO.Directory.Exists(_FileName) Then
                IO.Directory.CreateDirectory(_FileName)
            End If
            _FileName &= "~" & fi.Name
            Save()
        End If

    End Sub

    ''' <summary>
    ''' Only a StructureElement selection is cloned; any other selection keeps the previous copy.
    ''' </summary>
    Public Sub CreateClone()
        If Not TypeOf _SelectedElement Is StructureElement Then
            Return
        End If
        _CopyElement = DirectCast(_SelectedElement, StructureElement).Clone()
    End Sub


    Public Function AddCopyAtCurrentComponent() As StructureElement
        ' Needs both a stored copy and a selected StructureElement. It adds the stored copy object
        ' into CurrentComponent through AddElement, which also raises AddNewElement with selection
        ' requested.
        If Not _CopyElement Is Nothing And TypeOf _SelectedElement Is StructureElement Then
            Return AddElement(_CopyElement)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Inserts a clone of the stored copy directly before the selected element within that
    ''' element's parent. It returns Nothing when there is no copy, the selection is not a
    ''' StructureElement or has no parent, or the selection is not in the parent's list.
    ''' </summary>
    Public Function InsertCopyAtCurrentElement() As StructureElement
        If _CopyElement Is Nothing Or Not TypeOf _SelectedElement Is StructureElement Then
            Return Nothing
        End If

        Dim temp As StructureElement = _SelectedElement
        If temp.Parent Is Nothing Then
            Return Nothing
        End If

        Dim index = temp.Parent.List.IndexOf(_SelectedElement)
        If index < 0 Then
            Return Nothing
        End If
        ' The clone is made per call, so this method never inserts _CopyElement itself and the
        ' same copy can be pasted again.
        Dim newElement = _CopyElement.Clone()

        temp.Parent.Insert(index, newElement)
        Return newElement
    End Function


    ''' <summary>
    ''' Removes the element from its parent's list and marks the document changed; selection and
    ''' events are left untouched.
    ''' </summary>
    Public Sub DeleteElement(element As StructureElement)
        If element Is Nothing Then
            Return
        End If
        Dim component As StructureComponent = element.Parent

        component.List.Remove(element)
        DataElement.Changed = True
    End Sub

    Public Sub DeleteCurrentElement()
        ' CType throws when the selection is not a StructureElement, so callers need such a
        ' selection before calling.
        Dim element = CType(_SelectedElement, StructureElement)
        Dim component As StructureComponent = element.Parent
        component.List.Remove(_SelectedElement)
        DataElement.Changed = True
    End Sub


    ''' <summary>
    ''' Finds the first direct child of CurrentComponent whose Text equals the given text, comparing
    ''' case-sensitively. Nested children are not searched. A missing current component falls back
    ''' to the root.
    ''' </summary>
    Public Function CurrentComponentContains(ByVal text As String) As StructureElement
        If _CurrentComponent Is Nothing Then
            _CurrentComponent = _RootComponent
        End If

        For i = 0 To _CurrentComponent.List.Count - 1
            If _CurrentComponent.List(i).Text.Equals(text) Then
                Return _CurrentComponent.List(i)
            End If

        Next
        Return Nothing
    End Function


    Public Function ReplaceElement(ByVal oldElement As StructureElement, ByVal newElement As StructureElement, Optional ByVal InsertAsAClone As Boolean = True) As StructureElement
        ' The index is taken before removal, so the new element takes the same slot. For example,
        ' an old element at index 2 of 5 is removed, leaving 4, and the new one goes back in at
        ' index 2.
        Dim index = oldElement.Parent.List.IndexOf(oldElement)
        If InsertAsAClone Then newElement = newElement.Clone

        oldElement.Parent.List.Remove(oldElement)

        oldElement.Parent.Insert(index, newElement)

        ' Swaps the selection field directly, bypassing the setter, so no selection events fire
        ' and TextChanged stays attached to the old element. ElementReplaced is the only
        ' notification.
        If _SelectedElement Is oldElement Then
            _SelectedElement = newElement
        End If

        OnElementReplaced(oldElement, newElement)

        oldElement = Nothing

        Return newElement

    End Function


    Public Function AddElement(ByVal element As StructureElement) As StructureElement
        Return AddElement(element, True)
    End Function


    ''' <summary>
    ''' Dispatches on runtime type to the current component's AddPosition or AddComponent and raises
    ''' AddNewElement, passing doSelect for listeners to act on. Any other element type returns
    ''' Nothing and raises nothing.
    ''' </summary>
    Public Function AddElement(ByVal element As StructureElement, ByVal doSelect As Boolean) As StructureElement
        Dim addedElement As StructureElement = Nothing

        If TypeOf element Is StructurePosition Then
            addedElement = _CurrentComponent.AddPosition(CType(element, StructurePosition), True)
            OnAddNewElement(addedElement, doSelect)
        ElseIf TypeOf element Is StructureComponent Then
            addedElement = _CurrentComponent.AddComponent(CType(element, StructureComponent), True)
            OnAddNewElement(addedElement, doSelect)

        End If

        Return addedElement

    End Function


    Protected Sub OnAddNewElement(ByVal element As StructureElement, ByVal doSelect As Boolean)
        If (_AllowingSendEvents) Then
            RaiseEvent AddNewElement(Me, New AddNewStructureElementEventArgs(element, doSelect))
        End If
    End Sub

    Protected Sub OnElementReplaced(ByVal oldElement As StructureElement, ByVal newElement As StructureElement)
        If (_AllowingSendEvents) Then
            RaiseEvent ElementReplaced(Me, New ElementReplacedEventArgs(oldElement, newElement))
        End If
    End Sub

    ''' <summary>
    ''' Keeps exactly one data form wired to the selection events. The previous form is unhooked and
    ''' hidden, and the new one is shown and hooked. Passing Nothing just hides the current form.
    ''' The form object must be a Form, or CType throws.
    ''' </summary>
    Public Sub ActivateForm(ByVal dataForm As IDataSelectedElementHandling)
        If _CurrentDataForm Is dataForm Then
            Return
        End If
        If Not _CurrentDataForm Is Nothing Then
            RemoveHandler SelectedElementChanging, AddressOf _CurrentDataForm.DataSelectedElementChanging
            RemoveHandler SelectedElementChanged, AddressOf _CurrentDataForm.DataSelectedElementChanged
            CType(_CurrentDataForm, System.Windows.Forms.Form).Hide()
            _CurrentDataForm = Nothing
        End If


        If Not dataForm Is Nothing Then
            _CurrentDataForm = dataForm
            CType(_CurrentDataForm, System.Windows.Forms.Form).Show()
            AddHandler SelectedElementChanging, AddressOf _CurrentDataForm.DataSelectedElementChanging
            AddHandler SelectedElementChanged, AddressOf _CurrentDataForm.DataSelectedElementChanged


        End If
    End Sub

    Public Delegate Sub SelectedElementChangedHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Delegate Sub UpdatingEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' AcceptPosition is the value set by the parameterless constructor; the PositionHandling
    ''' setter announces changes between the two values.
    ''' </summary>
    Public Enum Handling
        AcceptPosition = 0
        CreatePosition = 1
    End Enum

    Public Delegate Sub PositionHandlingChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Delegate Sub AddNewElementEventHandler(ByVal sender As Object, ByVal e As AddNewStructureElementEventArgs)


    Public Delegate Sub ElementReplacedEventHandler(ByVal sender As Object, ByVal e As ElementReplacedEventArgs)

    ''' <summary>
    ''' Signature of the read hooks, which receive the fully loaded document so they can pull out
    ''' their own nodes.
    ''' </summary>
    Public Delegate Sub ReadAppendXMLStringDelegate(ByVal xmldoc As XmlDocument)

    Public Delegate Function AppendXMLStringDelegate() As String




End Class
