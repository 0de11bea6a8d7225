''' <summary>
''' Dialog that fills its check boxes and radio buttons from a PrintOption object and copies the
''' user's choices back into it, with captions taken from the shared language resources. Display
''' fills the controls and shows the form modally. If a print document is given, OK renders it in
''' the embedded preview control, and the form closes with OK only when that document's EndPrint
''' event fires. Without a document, OK closes the form at once.
''' </summary>
Public Class frmPrintOptions

    ''' <summary>
    ''' WithEvents, so assigning this field hooks the Changed handler and setting it to Nothing
    ''' unhooks it.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    Private _PrintOptions As PrintOption
    Private WithEvents _PrintDocument As System.Drawing.Printing.PrintDocument
    Private _ShowPreView As Boolean = False

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively so that controls inside containers are reached. Only
    ''' check boxes and radio buttons get text, looked up by the control's own name.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)
        For Each ChildCon As Control In MainCon.Controls
            If TypeOf (ChildCon) Is CheckBox Then
                DirectCast(ChildCon, CheckBox).Text = _Language.GetString(ChildCon.Name)
            ElseIf TypeOf (ChildCon) Is RadioButton Then
                DirectCast(ChildCon, RadioButton).Text = _Language.GetString(ChildCon.Name)
            End If
            SetLanguageControls(ChildCon)
        Next ChildCon
    End Sub

    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)

            If _ShowPreView Then
                Me.Text = .GetString("Caption2")
            Else
                Me.Text = .GetString("Caption")
            End If

            SetLanguageControls(Me)
            ' The form's section is cleared before "General" is loaded, so the button captions
            ' come from that section.
            .Clear()

            .Load("General")
            OkBtn.Text = .GetString("OK")
            CancelBtn.Text = .GetString("Cancel")
            .Clear()
        End With
    End Sub

    Public Function Display(ByVal PrintOptions As PrintOption, ByVal PrintDoc As Drawing.Printing.PrintDocument) As DialogResult
        ' A missing document sets the flag, which selects the "Caption2" title.
        _ShowPreView = (PrintDoc Is Nothing)
        _PrintOptions = PrintOptions
        PrintPreviewControl1.Document = PrintDoc
        _PrintDocument = PrintDoc

        With _PrintOptions
            CBInput.Checked = .Input
            CBStatics.Checked = .Statics
            RBDeterminantLoadCase.Checked = .DeterminantLoadCase
            RBAllLoadCases.Checked = .AllLoadCases
            ' Set here because CheckedChanged does not fire when Checked keeps its current value.
            RBDeterminantLoadCase.Enabled = CBStatics.Checked
            RBAllLoadCases.Enabled = CBStatics.Checked
            CBGraphic.Checked = .Graphic
            CBRegularDrawing.Checked = .RegularDrawing
            cbOptimizedForFax.Checked = .OptimizedForFax
            cbColorBlackWhite.Checked = .ColorBlackWhite
        End With
        ' Reassigning re-hooks the Changed handler, because the previous call set the field to
        ' Nothing.
        _Language = SellaVia.Language.Obj
        Dim Result As DialogResult = Me.ShowDialog()
        ' Clearing these fields unhooks EndPrint and Changed once the dialog has closed.
        _PrintDocument = Nothing
        _Language = Nothing
        Return Result
    End Function
    '    '_____________________________________________________________________________________________________________________

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        With _PrintOptions
            .Input = CBInput.Checked
            .Statics = CBStatics.Checked
            .DeterminantLoadCase = RBDeterminantLoadCase.Checked
            .AllLoadCases = RBAllLoadCases.Checked
            .Graphic = CBGraphic.Checked
            .RegularDrawing = CBRegularDrawing.Checked
            .OptimizedForFax = cbOptimizedForFax.Checked
            .ColorBlackWhite = cbColorBlackWhite.Checked
        End With

        ' Rendering the preview prints the document, which raises EndPrint, and that handler
        ' closes the form.
        If Not (PrintPreviewControl1.Document Is Nothing) Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            PrintPreviewControl1.Visible = True
            PrintPreviewControl1.InvalidatePreview()
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub CBStatics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBStatics.CheckedChanged
        ' The load-case choice is enabled only while statics output is selected.
        RBDeterminantLoadCase.Enabled = CBStatics.Checked
        RBAllLoadCases.Enabled = CBStatics.Checked
    End Sub

    Private Sub _PrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PrintDocument.EndPrint
        Windows.Forms.Cursor.Current = Cursors.Default
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmPrintOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
    End Sub

End Class
