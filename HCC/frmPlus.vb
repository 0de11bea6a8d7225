''' <summary>
''' Lets the user edit the options of a CalHCC calculation in a modal dialog. Display stores the
''' object and shows the form, Load copies its values and the shared print setting into the
''' controls, and OK writes them back. Cancel closes without writing, so the object stays unchanged.
''' </summary>
Public Class frmPlus
    Private _Calculation As CalHCC
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    ''' <summary>
    ''' Call this rather than ShowDialog, because Load reads _Calculation. It returns OK only after
    ''' Btn_OK; otherwise it returns Cancel.
    ''' </summary>
    Public Function Display(ByVal Calculation As CalHCC) As System.Windows.Forms.DialogResult
        _Calculation = Calculation
        Me.ShowDialog()
        Return DialogResult
    End Function
    Private Sub frmPlus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If _Calculation.CalWithDesignValues Then
            CB_CalWithDesignValues.Text = CB_CalWithDesignValues.Items(0).ToString
        Else
            CB_CalWithDesignValues.Text = CB_CalWithDesignValues.Items(1).ToString
        End If

        ' Only 0 selects RBtn_HCC, and any other value shows PEIKKO, which OK then saves back as
        ' 1.
        If _Calculation.HCC_TELRARIA = 0 Then RBtn_HCC.Checked = True Else RBtn_PEIKKO.Checked = True



        ' Only 1 counts as linear; OK saves 0 for anything else.
        If _Calculation.CalLinear = 1 Then RBtn_linear.Checked = True Else RBtn_NotLinear.Checked = True

        CBoxPrintAlwaysAllowed.Checked = HCCPlus.Obj.PrintAlwaysAllowed
    End Sub
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Index 0 means True, matching how Load maps item 0. With no selection, the index is -1,
        ' so False is saved.
        _Calculation.CalWithDesignValues = CB_CalWithDesignValues.SelectedIndex = 0
        If RBtn_PEIKKO.Checked Then _Calculation.HCC_TELRARIA = 1 Else _Calculation.HCC_TELRARIA = 0


        If RBtn_linear.Checked Then _Calculation.CalLinear = 1 Else _Calculation.CalLinear = 0

        HCCPlus.Obj.PrintAlwaysAllowed = CBoxPrintAlwaysAllowed.Checked

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
