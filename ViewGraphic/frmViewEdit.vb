' A window that shows a vp_Picture through its Viewport in the ViewBox control and lets the user
' zoom, copy, print, preview, export DXF and change fonts from the toolbar, keyboard and mouse
' wheel. Setting Picture binds the viewport to ViewBox and the background bitmap. Load restores
' the saved bounds and topmost state, then fits the drawing. Printing lends this form's
' PrintDocument1 to the shared printer for the scale dialog and for each page, then restores the
' printer's own document. DoEdit opens an inline numeric editor in the status bar and disables the
' viewport; EditClose hides the editor, raises ValidatedEdit and re-enables the viewport.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports SellaVia

Partial Public Class frmViewEdit
    Inherits System.Windows.Forms.Form
    Implements IViewClickEdit

    ''' <summary>
    ''' Sized once to the primary monitor's maximized window area, then handed to the viewport
    ''' together with ViewBox in the Picture setter.
    ''' </summary>
    Private _BkBitmap As New Bitmap(SystemInformation.PrimaryMonitorMaximizedWindowSize.Width, SystemInformation.PrimaryMonitorMaximizedWindowSize.Height)
    ''' <summary>
    ''' While False, closing the window only hides it; the owner must set DoClose to True before
    ''' Close to really close it and store the window settings.
    ''' </summary>
    Private _DoClose As Boolean = False
    Private _Picture As vp_Picture
    ''' <summary>
    ''' A default instance exists before any Printer is assigned, so Load can read
    ''' InvalidPrinterException even if Printer is never set.
    ''' </summary>
    Private _Printer As New SellaVia.Print_PHYSICAL
    Private _PrinterMargins As Margins

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
    End Property

    Public Property Picture() As vp_Picture
        Get
            Return _Picture
        End Get
        Set(ByVal Value As vp_Picture)
            ' The viewport gets ViewBox and the bitmap first, then a 20,20 margin, then a size
            ' taken from ViewBox's current width and height, and is enabled last.
            _Picture = Value
            _Picture.Viewport.SetPictureControls(ViewBox, _BkBitmap)
            _Picture.Viewport.SetMargin(20, 20)
            _Picture.Viewport.Size(0, 0, ViewBox.Width, ViewBox.Height, False)
            _Picture.Viewport.Enabled = True
        End Set
    End Property

    Public Property Printer() As SellaVia.Print_PHYSICAL
        Get
            Return (_Printer)
        End Get
        Set(ByVal Value As SellaVia.Print_PHYSICAL)
            _Printer = Value
            ' Captures the margins of the printer at the moment it is assigned.
            _PrinterMargins = Value.Margins
        End Set
    End Property

    Private Sub frmViewEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failure reading or converting any saved value is swallowed and skips the remaining
        ' assignments in the block, so the designer's values stay in place.
        Try
            Me.Left = Setting.GetValue(Me.Name, "Left", Me.Left)
            Me.Top = Setting.GetValue(Me.Name, "Top", Me.Top)
            Me.Height = Setting.GetValue(Me.Name, "Height", Me.Size.Height)
            Me.Width = Setting.GetValue(Me.Name, "Width", Me.Size.Width)
            Me.TopMost = Setting.GetValue(Me.Name, "TopMost", False)
            Me.WindowTopMost.Pushed = Me.TopMost
        Catch
        End Try
        ' The inline edit panel is moved into the status bar at its top-left corner and stays
        ' hidden until DoEdit shows it.
        StatusBar1.Controls.Add(PanelEdit)
        PanelEdit.Visible = False
        PanelEdit.Left = 0
        PanelEdit.Top = 0
        If Not _Picture Is Nothing Then
            If Not _Picture.Viewport Is Nothing Then
                _Picture.Viewport.ZoomAll()
            End If
        End If
        ' Print and preview are disabled when the printer reports an invalid printer; this is
        ' checked only on load.
        Print.Enabled = Not _Printer.InvalidPrinterException
        PrieView.Enabled = Not _Printer.InvalidPrinterException
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim hstb As Boolean
        If _Picture Is Nothing Then
            Exit Sub
        End If
        Dim dlg As New SaveFileDialog
        ' Filter für die Dateien, die in der Dialogbox erscheinen sollen.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 : _Picture.Viewport.ZoomAll()
            Case 1 : _Picture.Viewport.ZoomCenter(0.25)
            Case 2 : _Picture.Viewport.ZoomCenter(-0.25)
            Case 3 : _Picture.Viewport.ZoomWindow = True
            Case 5 : _Picture.CopyToClipboard()
            Case 6 ' Zweig Print-Preview
                ' Preview and direct print both save the viewport's black-and-white setting and
                ' drop TopMost while the dialogs run, then restore both whether or not the user
                ' confirmed.
                hstb = _Picture.Viewport.ColorBlackWhite
                Me.TopMost = False
                If Me.Show_ScaleWindow() Then
                    PrintPreviewDialog1.ShowDialog()
                End If
                Me.TopMost = WindowTopMost.Pushed
                _Picture.Viewport.ColorBlackWhite = hstb
            Case 7  ' Sofortdruck
                hstb = _Picture.Viewport.ColorBlackWhite
                Me.TopMost = False
                If Me.Show_ScaleWindow() Then
                    PrintDocument1.Print()
                End If
                Me.TopMost = WindowTopMost.Pushed
                _Picture.Viewport.ColorBlackWhite = hstb
            Case 8
                dlg.Filter = "DXF-Format (*.DXF)|*.DXF"
                ' Vorgabe des Namen, falls er bei der Dialogbox nicht angegeben werden soll.
                dlg.FileName = "Position 1"
                If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    _Picture.DXF(dlg.FileName)
                End If
            Case 10
                ' TopMost follows the pushed state of the clicked toggle button.
                Me.TopMost = e.Button.Pushed
            Case 12
                Dim fdia As New FontDialog
                fdia.Font = _Picture.Viewport.Font
                If fdia.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    _Picture.Viewport.Font = fdia.Font
                    _Picture.Viewport.ZoomAll()
                End If
            Case 13
                ' Buttons 13, 14 and 15 pass 1, 0 and -1 to SetFontSize, each followed by ZoomAll
                ' as after a font change in case 12.
                _Picture.Viewport.SetFontSize(1)
                _Picture.Viewport.ZoomAll()
            Case 14
                _Picture.Viewport.SetFontSize(0)
                _Picture.Viewport.ZoomAll()
            Case 15
                _Picture.Viewport.SetFontSize(-1)
                _Picture.Viewport.ZoomAll()
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only if frmPrintScale ends with OK. During the dialog the printer uses
    ''' PrintDocument1, so settings made there land on this form's document; the printer's own
    ''' document is put back afterwards.
    ''' </summary>
    Private Function Show_ScaleWindow() As Boolean
        Dim FS As New frmPrintScale
        Dim hstp As PrintDocument
        hstp = _Printer.PrintDocument
        _Printer.PrintDocument = Me.PrintDocument1
        Show_ScaleWindow = (FS.Display(_Picture, _Printer) = System.Windows.Forms.DialogResult.OK)
        _Printer.PrintDocument = hstp
    End Function

    Private Sub frmViewEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Matching on KeyData means these keys act only with no Shift, Ctrl or Alt held; keypad
        ' plus and minus zoom by the same 0.25 step as toolbar buttons 1 and 2.
        Select Case e.KeyData
            Case Keys.Escape
                _Picture.Viewport.Escape()
                e.Handled = True
            Case Keys.F2
                _Picture.Viewport.ZoomAll()
                e.Handled = True
            Case Keys.Add
                _Picture.Viewport.ZoomCenter(0.25)
                e.Handled = True
            Case Keys.Subtract
                _Picture.Viewport.ZoomCenter(-0.25)
                e.Handled = True
        End Select
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not _Picture Is Nothing Then
            MyBase.OnMouseWheel(e)
            ' Mit Scrollrad Zoomen
            Select Case True
                Case e.Delta >= 0
                    _Picture.Viewport.ZoomCenter(0.25, e, ViewBox.Left, ViewBox.Top)
                Case e.Delta < 0
                    _Picture.Viewport.ZoomCenter(-0.25, e, ViewBox.Left, ViewBox.Top)
            End Select
        End If
    End Sub
    Private Sub frmViewEdit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Without DoClose the close is cancelled and the form hidden, so it can be shown again.
        ' Bounds are stored only in Normal state, so minimized or maximized bounds are never
        ' saved, while TopMost is stored whatever the state.
        If Not _DoClose Then
            e.Cancel = True
            Me.Hide()
        Else
            If Me.WindowState = FormWindowState.Normal Then
                Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
                Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
                Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
            End If
            Setting.SetValue(Me.Name, "TopMost", WindowTopMost.Pushed.ToString)
        End If
    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The frame is that of this form's page, whose orientation the scale dialog set.
        Dim hstp As PrintDocument = _Printer.PrintDocument
        _Printer.PrintDocument = Me.PrintDocument1
        ' Printer returns _Printer, which for this page points at PrintDocument1, so the picture
        ' draws with this form's page settings before the printer's document is restored.
        _Picture.Print(Printer, e.Graphics)
        _Printer.PrintDocument = hstp
    End Sub

    Public Sub DoEdit(ByVal Caption As String, ByVal Text As String, ByVal Min As Double, ByVal Max As Double, ByVal RangeOfValue As SellaVia.Windows.NumEdit.RangeValue)
        ' The viewport stays disabled while the inline editor is open; EditClose re-enables it.
        _Picture.Viewport.Enabled = False
        EditLabel.Text = Caption
        NumEdit1.Text = Text
        NumEdit1.Min = Min
        NumEdit1.Max = Max
        NumEdit1.RangeOfValue = RangeOfValue
        ' Controls are laid out left to right with 10-pixel gaps, e.g. a label at 0 with width 80
        ' puts NumEdit1 at 90, and the panel ends 10 pixels after the cancel button.
        NumEdit1.Left = EditLabel.Left + EditLabel.Width + 10
        BtnEditOk.Left = NumEdit1.Left + NumEdit1.Width + 10
        BtnEditCancel.Left = BtnEditOk.Left + BtnEditOk.Width + 10
        PanelEdit.Width = BtnEditCancel.Left + BtnEditCancel.Width + 10
        StatusBar1.ShowPanels = False
        PanelEdit.Visible = True
        PanelEdit.Update()
        NumEdit1.Focus()
    End Sub

    Public Sub CancelEdit() Implements ViewGraphic.IViewClickEdit.CancelEdit
        EditClose(True)
    End Sub

    Public Event ValidatedEdit As ViewGraphic.IViewClickEdit.ValidatedEditEventHandler Implements ViewGraphic.IViewClickEdit.ValidatedEdit

    ''' <summary>
    ''' Does nothing when the panel is already hidden, so if several close paths fire, ValidatedEdit
    ''' is raised only once; a cancel sends an empty Value, otherwise NumEdit1.Value is sent.
    ''' </summary>
    Private Sub EditClose(ByVal Cancel As Boolean)
        If PanelEdit.Visible Then
            PanelEdit.Visible = False
            StatusBar1.ShowPanels = True
            Dim e As New ViewClickEventArgs
            e.Cancel = Cancel
            If Cancel Then
                e.Value = String.Empty
            Else
                e.Value = NumEdit1.Value
            End If
            RaiseEvent ValidatedEdit(Me, e)
            _Picture.Viewport.Enabled = True
        End If
    End Sub

    Private Sub NumEdit1_AfterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumEdit1.AfterChanged
        EditClose(False)
    End Sub

    Private Sub NumEdit1_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumEdit1.Cancel
        EditClose(True)
    End Sub

    Private Sub BtnEditOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditOk.Click
        ' OK closes only when NumEdit1 reports no error; otherwise the editor stays open.
        If NumEdit1.NotError Then
            EditClose(False)
        End If
    End Sub

    Private Sub BtnEditCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditCancel.Click
        EditClose(True)
    End Sub

End Class
