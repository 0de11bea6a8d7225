Imports SellaVia
Imports SellaVia.Data

''' <summary>
''' The main window: creates the calculation, the project data, the panes, the tool windows and
''' the report pages, links them, shows the splash and offers every job through its menu.
''' </summary>
Public Class frmMain

#Region " Fields "
    ''' <summary>Installed by Global.Main before any frmMain exists; F5 starts the calculation.</summary>
    Public Shared WithEvents MainMessageFilter As New MessageFilter

    ''' <summary>
    ''' The one calculation object shared by every pane, tool window and report page wired up below.
    ''' Changing any of its four options empties its results through _Calculation_OptionChanged.
    ''' </summary>
    Private WithEvents _Calculation As CalHCC
    ''' <summary>
    ''' The project data. Its Changed flag drives the caption's star, the save question in AskSave
    ''' and the restoration timer.
    ''' </summary>
    Private WithEvents _Data As SolutionData
    Private WithEvents _frmInput As frmInput
    Private WithEvents _frmProject As frmProject
    Private WithEvents _Plus As HCCPlus = HCCPlus.Obj
    Private WithEvents _Language As Language = Language.Obj
    Private _frmSkizze As frmSkizze
    Private _frmResult As frmResult
    Private _frmMessage As frmMessage
    Private _frmExplorer As frmProjectExplorer
    Private _frmResultView As frmResultView
    Private _frmStatus As frmStatus
    Private _frmGeometry As frmGeometry
    Private _frmListView As frmListView
    Private _frmViewEdit As frmViewEdit_HCC
    Private _frmViewShoes As frmViewShoes
    Private _ResultGraphic As ResultGraphic
    Private _Printer As Print_PHYSICAL
    Private _PageFrame As PageFrame
    Private _PageResult As PageResult
    ''' <summary>
    ''' Counts the pages of the running print job. BeginPrint sets it to 0, each PrintPage call adds
    ''' 1, and printing stops once it reaches _PageResult.Count.
    ''' </summary>
    Private _PrintPage As Integer
    ''' <summary>The restoration copy this run saved, deleted at a normal end.</summary>
    Private _RestorationFile As String = String.Empty
    ''' <summary>
    ''' These German defaults stay in use until SetLanguage replaces them with translated texts. If
    ''' a text has no entry, GetString keeps the value it already has.
    ''' </summary>
    Private _msgSave As String = "Änderungen speichern?"
    Private _msgRestoration As String = "Es gibt eine Wiederherstellungskopie vom {0}. Laden?"
    Private _msgNoPrinter As String = "Kein Drucker verfügbar."
#End Region

    Public Sub New()
        InitializeComponent()

        ' The objects that load their texts on Language.Changed are all created and linked before
        ' the splash raises that event.
        _Calculation = New CalHCC
        _Data = New SolutionData
        ' Gives the data the same file extension the open dialog offers, so saved projects show up
        ' when the user opens files.
        _Data.DefaultFileExtension = OpenFileDialog1.DefaultExt
        ' Reads the stored settings before frmMain_Load checks HCCPlus.Obj.Active to decide
        ' whether mnuPlus is visible.
        HCCPlus.Obj.GetSetting()

        _frmSkizze = New frmSkizze
        _frmResult = New frmResult
        ' frmResult and frmInput are given the same frmSkizze instance, so all three work with one
        ' sketch window.
        _frmResult.frmSkizze = _frmSkizze
        _frmInput = New frmInput
        _frmInput.frmSkizze = _frmSkizze
        _frmInput.frmResult = _frmResult
        _frmProject = New frmProject

        _frmResultView = New frmResultView
        _frmResultView.Calculation = _Calculation
        _frmStatus = New frmStatus
        _frmStatus.Calculation = _Calculation
        _Printer = New Print_PHYSICAL
        _Printer.PrintDocument = PrintDocument1
        ' Keeps the controller the document has before any preview runs. mnuPrint_Click and
        ' mnuPartsList_Click put it back before printing.
        _PrintController = PrintDocument1.PrintController
        _frmGeometry = New frmGeometry
        _frmGeometry.Calculation = _Calculation
        ' Each graphic window has a printer of its own: the scale dialog sets orientation and
        ' margins on it, which must not reach the report's page.
        _frmGeometry.Printer = New Print_PHYSICAL
        _frmListView = New frmListView
        _frmListView.Calculation = _Calculation
        _frmMessage = New frmMessage
        _frmMessage.Calculation = _Calculation
        _ResultGraphic = New ResultGraphic(_Calculation)
        _frmViewEdit = New frmViewEdit_HCC
        ' The graphic window edits the picture of the one ResultGraphic that is built on the
        ' shared calculation.
        _frmViewEdit.Picture = _ResultGraphic.Picture
        _frmViewEdit.ResultGraphic = _ResultGraphic
        _frmViewEdit.Printer = New Print_PHYSICAL
        _frmViewShoes = New frmViewShoes
        _frmViewShoes.Printer = New Print_PHYSICAL
        _frmExplorer = New frmProjectExplorer
        _frmExplorer.Language = Language.Obj

        _PageFrame = New PageFrame
        ' The frame and the result page use the same printer, so the frame and the report content
        ' share one page setup.
        _PageFrame.Init(_Printer, Me.Font)
        ' Set again in mnuPrint_Click and mnuPartsList_Click just before each job, so the header
        ' shows the project current at that moment.
        _PageFrame.Data_Project = _Data.Project
        _PageResult = New PageResult
        _PageResult.Init(_Printer, _PageFrame)
        _PageResult.Calculation = _Calculation

        ' Start ends the splash and raises Language.Changed; any other close ends the program.
        Dim wSplash As New frmSplash
        wSplash.Show()
        ' close_Form keeps pumping messages until the splash is started or closed, so this
        ' constructor does not return before then. If the splash closes without Start, the process
        ' ends inside that call.
        wSplash.close_Form()
    End Sub

    ''' <summary>The panes load once the main window has its handle.</summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        HelpFunction.DockWinInControl(_frmExplorer, pnlExplorer)
        HelpFunction.DockWinInControl(_frmInput, pnlInput)
        ' frmInput and frmProject share pnlInput. _Data.ActivateForm picks which of the two is
        ' visible.
        HelpFunction.DockWinInControl(_frmProject, pnlInput)
        HelpFunction.DockWinInControl(_frmSkizze, pnlSkizze)
        HelpFunction.DockWinInControl(_frmResult, pnlResult)
        HelpFunction.DockWinInControl(_frmMessage, pnlMessage)
        _frmSkizze.Display(_Calculation)
        _frmResult.Display(_Calculation)
        _frmMessage.Show()
        _frmProject.Display(_Data)
        ' The norm chosen in frmProject reaches frmInput through NormChanged, which builds the
        ' position's load list before frmInput loads.
        _frmProject.Norm = _frmInput.Norm
        ' The project pane starts hidden because the input pane is activated at the end of Load.
        _frmProject.Hide()
        _frmInput.Display(_Data, _Calculation)
        ' Runs after frmInput.Display because SetTemplate reads frmInput.LocalData. It also runs
        ' before the explorer shows the data, so the explorer starts from the cleared project.
        NewProject()
        _frmExplorer.Display(_Data)
        _Data.ActivateForm(_frmInput)
        mnuPlus.Visible = HCCPlus.Obj.Active
        SetLanguage()
        ' Runs after SetLanguage, so the restoration question already uses the translated text.
        OfferRestoration()
        ' Turned on only after the restoration offer has been answered, so no copy is written
        ' while that question is open.
        RestorationTimer.Enabled = True
    End Sub

#Region " Language "
    Private Sub _Language_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        With _Language
            ' Load fills the texts for this window's name. Clear releases them once the menus and
            ' messages have been read.
            .Load(Me.Name)
            For Each wItem As MenuItem In MainMenu1.MenuItems
                SetLanguageMenu(wItem)
            Next
            _msgSave = .GetString("msgSave", _msgSave)
            _msgRestoration = .GetString("msgRestoration", _msgRestoration)
            _msgNoPrinter = .GetString("msgNoPrinter", _msgNoPrinter)
            .Clear()
        End With
        SetCaption()
    End Sub

    Private Sub SetLanguageMenu(ByVal Item As MenuItem)
        ' Separators keep "-" as their text, because a translated text would turn them into normal
        ' entries.
        If Item.Text <> "-" Then
            Item.Text = _Language.GetString(Item.Name, Item.Text)
        End If
        ' Recursion reaches submenus at any depth, one GetString lookup per item name.
        For Each wItem As MenuItem In Item.MenuItems
            SetLanguageMenu(wItem)
        Next
    End Sub
#End Region

#Region " Events of the data, the forms and the calculation "
    Private Sub SetCaption()
        Dim wFile As String = String.Empty
        If _Data.FileName.Length > 0 Then
            ' Backslashes become slashes so that GetFileName separates the name on either kind of
            ' path. For example, "C:\p\a.hcc" yields "a.hcc".
            wFile = " - " & IO.Path.GetFileName(_Data.FileName.Replace("\", "/"))
        End If
        ' With that file and unsaved changes, the caption is the product name followed by " -
        ' a.hcc *". An unnamed project shows only the product name.
        Me.Text = [Global].ProductName() & wFile & If(_Data.Changed, " *", "")
    End Sub

    ''' <summary>The changed flag is shared by all data elements and raises nothing itself.</summary>
    Private Sub _Data_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles _Data.PropertyChanged, _Data.Updating, _Data.AddNewElement, _Data.ElementReplaced, _Data.SelectedElementChanged
        ' Called on every data event, so the star appears or disappears with the shared Changed
        ' flag.
        SetCaption()
    End Sub

    Private Sub _Data_SelectedElementTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _Data.SelectedElementTypeChanged
        ' Selecting the project shows the project pane and selecting a position shows the input
        ' pane. Other element types leave the active pane unchanged.
        If TypeOf _Data.SelectedElement Is StructureProject Then
            _Data.ActivateForm(_frmProject)
        ElseIf TypeOf _Data.SelectedElement Is StructurePosition Then
            _Data.ActivateForm(_frmInput)
        End If
    End Sub

    Private Sub _frmInput_statusbarmessage(ByVal text As String) Handles _frmInput.statusbarmessage
        StatusBar1.Text = text
    End Sub

    ''' <summary>False: the wide load table needs the whole window beside the explorer.</summary>
    Private Sub Input_ChangedVisible(ByVal sender As Object, ByVal Visible As Boolean) Handles _frmInput.ChangedVisible, _frmProject.ChangedVisible
        pnlRight.Visible = Visible
        Splitter2.Visible = Visible
        ' With the right panel hidden, the input panel fills the window instead of docking left.
        pnlInput.Dock = If(Visible, DockStyle.Left, DockStyle.Fill)
    End Sub

    Private Sub _frmProject_NormChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _frmProject.NormChanged
        _frmInput.Norm = _frmProject.Norm
    End Sub

    ''' <summary>Results computed with other options no longer apply.</summary>
    Private Sub _Calculation_OptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _Calculation.TSF_Changed, _Calculation.CalWithDesignValues_Changed, _Calculation.HCC_TELRARIA_Changed, _Calculation.CalLinear_Changed
        ' Empties the results whenever one of the four options changes.
        _Calculation.Clear()
    End Sub

    Private Sub _Plus_ActiveChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _Plus.ActiveChanged
        mnuPlus.Visible = HCCPlus.Obj.Active
    End Sub

    Private Shared Sub MainMessageFilter_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MainMessageFilter.KeyDown
        ' The shared handler has no instance, so it looks for the first open frmMain. If none is
        ' open, F5 does nothing.
        For Each wForm As Form In Application.OpenForms
            If TypeOf wForm Is frmMain Then
                DirectCast(wForm, frmMain).Calculate()
                Exit For
            End If
        Next
    End Sub

    Private Sub Calculate()
        ' F5 acts only while the input pane is visible. It calls the button's click handler
        ' directly, so it behaves exactly like pressing the button.
        If _frmInput.Visible Then
            _frmInput.Btn_Cal_Click(_frmInput.Btn_Cal, EventArgs.Empty)
        End If
    End Sub
#End Region

#Region " Files "
    Private Function AskSave() As Boolean
        ' Returns True when the caller may go on: there are no changes, the user chose No, or the
        ' user chose Yes and the save succeeded. Cancel, closing the box, or a cancelled save
        ' returns False.
        If _Data.Changed Then
            Select Case MessageBox.Show(_msgSave, [Global].ProductName(), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    Return SaveProject(False)
                Case DialogResult.Cancel
                    Return False
            End Select
        End If
        Return True
    End Function

    Private Sub NewProject()
        ' Clear keeps the file name, which Load sets before it clears; a new project has none.
        _Data.Clear()
        ' Clear keeps the old file name, so it is emptied here. Otherwise Save would write the new
        ' project over the last file.
        _Data.FileName = String.Empty
        _Data.Project.Adr(0) = Setting.GetValue("Options", "User_1", "")
        _Data.Project.Adr(1) = Setting.GetValue("Options", "User_2", "")
        ' Reset after the two address lines are filled in from the settings, so those defaults do
        ' not count as unsaved changes.
        _Data.Changed = False
        SetTemplate()
    End Sub

    ''' <summary>Clear drops the template of a new position, which is frmInput's position.</summary>
    Private Sub SetTemplate()
        StructureComponent.SpecificationForNewPosition = _frmInput.LocalData
        SetCaption()
    End Sub

    ''' <summary>StructureData tells why a file can't be read; the window then holds a new project.</summary>
    Friend Sub OpenProject(ByVal fileName As String)
        _Data.Load(fileName)
        ' On ErrorId 100 the window starts a new project. On any other value the loaded data stays
        ' and the template is refreshed.
        If _Data.ErrorId = 100 Then
            NewProject()
        Else
            SetTemplate()
        End If
    End Sub

    Friend Function SaveProject(ByVal saveAs As Boolean, Optional ByVal fileName As String = "") As Boolean
        ' A file name passed in wins. Otherwise the current name is used, and the dialog asks only
        ' for Save As or an unnamed project. For example, SaveProject(False) on "a.hcc" writes to
        ' "a.hcc" without asking.
        If fileName.Length = 0 Then
            fileName = _Data.FileName
            If saveAs OrElse fileName.Length = 0 Then
                If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return False
                fileName = SaveFileDialog1.FileName
            End If
        End If
        _Data.Save(fileName)
        SetCaption()
        ' Success is judged by whether Save cleared Changed. A cancelled dialog returns False
        ' before anything is saved.
        Return Not _Data.Changed
    End Function

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNew.Click
        If AskSave() Then NewProject()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpen.Click
        ' AndAlso opens the file dialog only after the save question has been answered with Yes or
        ' No.
        If AskSave() AndAlso OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            OpenProject(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSave.Click, mnuSaveAs.Click
        ' One handler serves both entries. Only Save As forces the dialog.
        SaveProject(sender Is mnuSaveAs)
    End Sub

    Private Sub mnuImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImport.Click
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            ' Import leaves the data's file name on the imported file; the project keeps its own.
            Dim wFileName As String = _Data.FileName
            ' The returned component's elements are added one at a time. If Import returns
            ' Nothing, nothing is added.
            Dim wComponent As StructureComponent = _Data.Import(OpenFileDialog1.FileName)
            _Data.FileName = wFileName
            If wComponent IsNot Nothing Then
                For Each wElement As StructureElement In wComponent.List
                    _Data.AddElement(wElement)
                Next
            End If
        End If
    End Sub

    ''' <summary>A restoration copy left by a run that did not end normally is offered at the start.</summary>
    Private Sub OfferRestoration()
        ' Offers each existing copy by its write time and loads the first one the user accepts.
        ' Copies that are declined or not reached stay on disk until DeleteRestoration runs at
        ' shutdown.
        For Each wFile As IO.FileInfo In _Data.RestorationFiles
            If IO.File.Exists(wFile.FullName) AndAlso MessageBox.Show(String.Format(_msgRestoration, wFile.LastWriteTime), [Global].ProductName(), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                _Data.LoadRestoration(wFile.FullName)
                SetTemplate()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>SaveRestoration saves under the copy's name; the user's file name and changed flag stay.</summary>
    Private Sub RestorationTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles RestorationTimer.Tick
        ' A copy is written only while there are unsaved changes, so an unchanged project writes
        ' nothing on a tick.
        If _Data.Changed Then
            Dim wFileName As String = _Data.FileName
            _Data.SaveRestoration()
            ' Records the copy's name so DeleteRestoration can remove it at a normal end.
            _RestorationFile = _Data.FileName
            _Data.FileName = wFileName
            _Data.Changed = True
        End If
    End Sub

    ''' <summary>The copies offered at the start and the one this run saved.</summary>
    Private Sub DeleteRestoration()
        For Each wFile As IO.FileInfo In _Data.RestorationFiles
            If IO.File.Exists(wFile.FullName) Then IO.File.Delete(wFile.FullName)
        Next
        ' Removes the copy this run wrote, which RestorationFiles may not list.
        If IO.File.Exists(_RestorationFile) Then IO.File.Delete(_RestorationFile)
    End Sub
#End Region

#Region " Printing "
    ''' <summary>
    ''' The document's own print controller. Mono's previews leave theirs on the document (.NET puts
    ''' the old one back), which would send the printout to the preview again.
    ''' </summary>
    Private _PrintController As Drawing.Printing.PrintController

    Private Function PrinterOk() As Boolean
        ' Both report jobs check this first and stop with a warning when no printer can be used.
        If _Printer.InvalidPrinterException Then
            MessageBox.Show(_msgNoPrinter, [Global].ProductName(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrint.Click, mnuPreview.Click
        If Not PrinterOk() Then Return
        ' Part-list jobs change the page type, so each result job sets it back first.
        _PageResult.PageType = PageResult.ePageTape.Result
        _PageFrame.Data_Project = _Data.Project
        Dim wOptions As New frmPrintOptions
        If sender Is mnuPrint Then
            ' Printing passes the document, so the options dialog can set the printer on it. The
            ' preview passes Nothing.
            If wOptions.Display(_PageResult.PrintOptions, PrintDocument1) = DialogResult.OK Then
                ' Puts back the document's own controller before printing, so the output goes to
                ' the printer and not to a preview.
                PrintDocument1.PrintController = _PrintController
                PrintDocument1.Print()
            End If
        ElseIf wOptions.Display(_PageResult.PrintOptions, Nothing) = DialogResult.OK Then
            PrintPreviewDialog1.ShowDialog(Me)
        End If
    End Sub

    Private Sub mnuPartsList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPartsList.Click
        If Not PrinterOk() Then Return
        Dim wList As New PartsList
        wList.Init(_Data)
        ' The page type and the list apply to this job only. PageType is set back to Result at the
        ' end of the method.
        _PageResult.PageType = PageResult.ePageTape.PartsList
        _PageResult.PartsList = wList
        _PageFrame.Data_Project = _Data.Project
        Dim wPartsList As New frmPartsList
        ' The part-list dialog decides through DoPrint whether OK prints or previews.
        If wPartsList.Display(wList, PrintDocument1) = DialogResult.OK Then
            If wPartsList.DoPrint Then
                PrintDocument1.PrintController = _PrintController
                PrintDocument1.Print()
            Else
                PrintPreviewDialog1.ShowDialog(Me)
            End If
        End If
        _PageResult.PageType = PageResult.ePageTape.Result
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Runs at the start of each job, including each preview render, so numbering always starts
        ' at page 1.
        _PrintPage = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        _PrintPage += 1
        ' Mono hands every page the same Graphics, with the last page's transform and clip.
        e.Graphics.ResetTransform()
        e.Graphics.ResetClip()
        _PageFrame.Page = _PrintPage
        Dim wPos As String = String.Empty
        If _PageResult.PageType = PageResult.ePageTape.Result Then
            ' The position text goes into the frame only on result pages. Part-list pages get an
            ' empty one.
            wPos = _frmInput.LocalData.Text
        End If
        _PageFrame.Draw(e.Graphics, _PrintPage.ToString, wPos)
        _PageResult.Draw(e.Graphics, _PrintPage)
        ' With a Count of 3, pages 1 and 2 ask for another page, and page 3 ends the job because 3
        ' < 3 is False.
        e.HasMorePages = _PrintPage < _PageResult.Count
    End Sub
#End Region

#Region " Windows and dialogs "
    Private Sub mnuView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuResultView.Click, mnuStatus.Click, mnuGeometry.Click, mnuGraphic.Click, mnuShoes.Click, mnuListView.Click, mnuMessage.Click
        Dim wForm As Form
        If sender Is mnuResultView Then
            wForm = _frmResultView
        ElseIf sender Is mnuStatus Then
            wForm = _frmStatus
        ElseIf sender Is mnuGeometry Then
            wForm = _frmGeometry
        ElseIf sender Is mnuGraphic Then
            wForm = _frmViewEdit
        ElseIf sender Is mnuShoes Then
            ' Unlike the other tool windows, frmViewShoes can be disposed after it closes. It is
            ' then rebuilt with a printer of its own.
            If _frmViewShoes.IsDisposed Then
                _frmViewShoes = New frmViewShoes
                _frmViewShoes.Printer = New Print_PHYSICAL
            End If
            wForm = _frmViewShoes
        ElseIf sender Is mnuListView Then
            wForm = _frmListView
        Else
            ' The message entry toggles its docked panel instead of showing a window.
            pnlMessage.Visible = Not pnlMessage.Visible
            Return
        End If
        ' Tool windows that were only hidden show again in their last state, and BringToFront
        ' raises them above the main window.
        wForm.Show()
        wForm.BringToFront()
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOptions.Click
        Dim wOptions As New frmOptions
        wOptions.Display(_Calculation, _Data)
    End Sub

    Private Sub mnuPlus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPlus.Click
        Dim wPlus As New frmPlus
        wPlus.Display(_Calculation)
    End Sub

    Private Sub mnuHelpTopics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpTopics.Click
        Help.ShowHelp(Me, _Language.HelpFile)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbout.Click
        Dim wAbout As New frmAbout
        wAbout.ShowDialog(Me)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        ' Closing goes through frmMain_FormClosing, which can still cancel because of the save
        ' question.
        Me.Close()
    End Sub
#End Region

#Region " Shutdown "
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel or a failed save keeps the window open, and nothing below runs.
        If Not AskSave() Then
            e.Cancel = True
            Return
        End If
        ' Stopped before the copies are deleted, so no tick can write a new copy afterwards.
        RestorationTimer.Enabled = False
        ' The tool windows only hide while DoClose is False; set, they save their bounds on close.
        _frmResultView.DoClose = True
        _frmStatus.DoClose = True
        _frmGeometry.DoClose = True
        _frmListView.DoClose = True
        _frmViewEdit.DoClose = True
        _frmExplorer.DoClose = True
        ' Each window is closed after its DoClose flag is set, so it really closes and saves its
        ' bounds. frmViewShoes is closed without a flag.
        For Each wForm As Form In New Form() {_frmResultView, _frmStatus, _frmGeometry, _frmListView, _frmViewEdit, _frmViewShoes}
            wForm.Close()
        Next
        ' The settings are saved before the copies are deleted. DeleteRestoration runs last and
        ' only at a normal end, so a crash leaves the copies for the next start.
        HCCPlus.Obj.SetSetting()
        Setting.Save()
        DeleteRestoration()
    End Sub
#End Region

End Class
