''' <summary>
''' Collects two sets of section forces (G and Q) and a list of factor pairs, then turns each pair
''' into a load case. Display binds the form to the wizard object stored on the data element,
''' creating one with three default pairs when none of the right type exists, and then shows the
''' form modally. The Load handler copies the wizard's values into the controls, and the list
''' buttons change only the list box. OK writes everything back into that same wizard object and
''' fills Loads, which the caller reads after an OK result.
''' </summary>
Public Class frmLoadCaseWizard_1
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    Private _Calculation As CalHCC
    Private _Wizard As LoadCombi_Wizard_1
    ''' <summary>
    ''' Holds the load cases built by OK. Display clears it, so each showing starts empty.
    ''' </summary>
    Private _Loads As New DataLoadTable

    Private _msgtxt(2) As String

    ''' <summary>
    ''' Only filled when the dialog ended with OK; otherwise it stays empty after Display.
    ''' </summary>
    Public ReadOnly Property Loads() As DataLoadTable
        Get
            Return _Loads
        End Get
    End Property

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively, so group boxes and radio buttons nested at any depth get
    ''' their text. Each control's Name is used as the lookup key.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)
        For Each Con As Control In MainCon.Controls
            If TypeOf (Con) Is GroupBox Then
                DirectCast(Con, GroupBox).Text = _Language.GetString(Con.Name)
            ElseIf TypeOf Con Is RadioButton Then
                DirectCast(Con, RadioButton).Text = _Language.GetString(Con.Name)
            End If
            SetLanguageControls(Con)
        Next
    End Sub
    Private Sub SetLanguage()

        With _Language
            ' Form-specific texts come from a table keyed by the form name. Shared button captions
            ' are loaded afterwards from the "General" table, after a Clear.
            .Load(Me.Name)

            Me.Text = .GetString("Caption")
            SetLanguageControls(Me)

            ' The loop stops one below the upper bound, so only _msgtxt(0) and _msgtxt(1) are
            ' filled. Those are the two entries the handlers below use.
            For i As Integer = 0 To _msgtxt.GetUpperBound(0) - 1
                _msgtxt(i) = .GetString("msgText_" & (i + 1).ToString)
            Next
            ' Only the word prefix is translated; the force symbol is fixed text. For example, the
            ' "lblN" text plus " N G,k =".
            lblNg.Text = .GetString("lblN") & " N G,k ="
            lblNq.Text = .GetString("lblN") & " N Q,k ="
            lblVxg.Text = .GetString("lblV") & " Vx G,k ="
            lblVxq.Text = .GetString("lblV") & " Vx Q,k ="
            lblVyg.Text = .GetString("lblV") & " Vy G,k ="
            lblVyq.Text = .GetString("lblV") & " Vy Q,k ="
            lblMxg.Text = .GetString("lblM") & " Mx G,k ="
            lblMxq.Text = .GetString("lblM") & " Mx Q,k ="
            lblMyg.Text = .GetString("lblM") & " My G,k ="
            lblMyq.Text = .GetString("lblM") & " My Q,k ="

            .Clear()
            .Load("General")
            Btn_OK.Text = .GetString("OK")
            Btn_Cancel.Text = .GetString("Cancel")
            Btn_Help.Text = .GetString("Help")


            .Clear()
        End With
    End Sub
    Public Function Display(ByVal Calculation As CalHCC, ByRef DataElement As Data_Element) As DialogResult


        _Calculation = Calculation
        _Loads.Clear()
        ' A wizard object of another type is discarded, so the code below only ever works with a
        ' LoadCombi_Wizard_1.
        If Not DataElement.Loads.LoadCombiWizard Is Nothing Then
            If TypeOf (DataElement.Loads.LoadCombiWizard) Is LoadCombi_Wizard_1 Then
            Else
                DataElement.Loads.LoadCombiWizard = Nothing
            End If
        End If
        If DataElement.Loads.LoadCombiWizard Is Nothing Then

            'Neue Wizard Definition
            DataElement.Loads.LoadCombiWizard = New LoadCombi_Wizard_1
            ' _Wizard is the same object the data element holds, so OK's changes persist there.
            ' This new wizard stays attached even if the user cancels.
            _Wizard = DataElement.Loads.LoadCombiWizard

            Dim TSF As New TSF_GQ
            Select Case DataElement.Norm
                Case Data_Element.eNorm.EC2_ITA
                    TSF.TSF_G = 1.4
                Case Else
                    TSF.TSF_G = 1.35
            End Select
            TSF.TSF_Q = 1.5
            _Wizard.TSF.Add(TSF)

            TSF = New TSF_GQ
            TSF.TSF_G = 1.0
            TSF.TSF_Q = 1.5
            _Wizard.TSF.Add(TSF)

            TSF = New TSF_GQ
            Select Case DataElement.Norm
                Case Data_Element.eNorm.EC2_ITA
                    TSF.TSF_G = 1.4
                Case Else
                    TSF.TSF_G = 1.35
            End Select
            TSF.TSF_Q = 0.0
            _Wizard.TSF.Add(TSF)
        Else
            ' Reuses the stored wizard, so the forces and pairs entered last time reappear.
            _Wizard = DataElement.Loads.LoadCombiWizard
        End If
        Return Me.ShowDialog
    End Function

    Private Sub frmLoadCaseWizard_1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()

        ' NumEdit values are set from strings, and OK reads them back with CDbl.
        EndNg_NumEdit.Value = _Wizard.Load_G.N.ToString
        EndNq_NumEdit.Value = _Wizard.Load_Q.N.ToString
        EndVxg_NumEdit.Value = _Wizard.Load_G.Vx.ToString
        EndVxq_NumEdit.Value = _Wizard.Load_Q.Vx.ToString
        EndVyg_NumEdit.Value = _Wizard.Load_G.Vy.ToString
        EndVyq_NumEdit.Value = _Wizard.Load_Q.Vy.ToString
        EndMxg_NumEdit.Value = _Wizard.Load_G.Mx.ToString
        EndMxq_NumEdit.Value = _Wizard.Load_Q.Mx.ToString
        EndMyg_NumEdit.Value = _Wizard.Load_G.My.ToString
        EndMyq_NumEdit.Value = _Wizard.Load_Q.My.ToString

        For i As Integer = 0 To _Wizard.TSF.Count - 1
            ' The list box holds the TSF_GQ objects themselves, not copies of their text. OK reads
            ' them back by casting.
            ListBox_Combi.Items.Add(_Wizard.TSF(i))
        Next

    End Sub

    Private Sub Btn_AddCombi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddCombi.Click
        Dim TSF As New TSF_GQ
        TSF.TSF_G = CDbl(NumEdit_G.Value)
        TSF.TSF_Q = CDbl(NumEdit_Q.Value)
        ' A pair whose text is empty is ignored without a message.
        If TSF.ToString.Length = 0 Then
            Exit Sub

        End If
        'Prüfen ob schon vorhanden
        For i As Integer = 0 To ListBox_Combi.Items.Count - 1
            ' Duplicates are detected by comparing display text, not the numeric values.
            If CType(ListBox_Combi.Items(i), TSF_GQ).ToString = TSF.ToString Then
                MessageBox.Show(_msgtxt(0), _Language.ErrorStr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next
        ListBox_Combi.Items.Add(TSF)

    End Sub

    Private Sub Btn_Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Del.Click
        If Not ListBox_Combi.SelectedItem Is Nothing Then
            If MessageBox.Show(_msgtxt(1), _Language.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ListBox_Combi.Items.Remove(ListBox_Combi.SelectedItem)
            End If
        End If
    End Sub
    'Verschieben in der Liste
    Private Sub Btn_MoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MoveUp.Click
        If Not ListBox_Combi.SelectedItem Is Nothing Then
            If ListBox_Combi.SelectedIndex > 0 Then
                Dim i As Integer = ListBox_Combi.SelectedIndex
                ' Moves the item by inserting the same object at the new position and then
                ' removing the old entry. The saved index i is used to reselect it one place
                ' higher.
                ListBox_Combi.Items.Insert(ListBox_Combi.SelectedIndex - 1, ListBox_Combi.SelectedItem)
                ListBox_Combi.Items.RemoveAt(ListBox_Combi.SelectedIndex)
                ListBox_Combi.SelectedIndex = i - 1
            End If
        End If

    End Sub

    Private Sub Btn_MoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MoveDown.Click
        If Not ListBox_Combi.SelectedItem Is Nothing Then
            If ListBox_Combi.SelectedIndex < ListBox_Combi.Items.Count - 1 Then
                Dim i As Integer = ListBox_Combi.SelectedIndex
                ' Inserting at index + 2 places the item after its lower neighbour. The original
                ' entry keeps its index, so RemoveAt can take it out before the selection moves
                ' down one.
                ListBox_Combi.Items.Insert(ListBox_Combi.SelectedIndex + 2, ListBox_Combi.SelectedItem)
                ListBox_Combi.Items.RemoveAt(ListBox_Combi.SelectedIndex)
                ListBox_Combi.SelectedIndex = i + 1
            End If
        End If

    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' The wizard's pair list is replaced by the list box order, so the load cases come out in
        ' the order shown.
        _Wizard.TSF.Clear()
        For i As Integer = 0 To ListBox_Combi.Items.Count - 1
            _Wizard.TSF.Add(ListBox_Combi.Items(i))
        Next

        _Wizard.Load_G.N = CDbl(EndNg_NumEdit.Value)
        _Wizard.Load_Q.N = CDbl(EndNq_NumEdit.Value)
        _Wizard.Load_G.Vx = CDbl(EndVxg_NumEdit.Value)
        _Wizard.Load_Q.Vx = CDbl(EndVxq_NumEdit.Value)
        _Wizard.Load_G.Vy = CDbl(EndVyg_NumEdit.Value)
        _Wizard.Load_Q.Vy = CDbl(EndVyq_NumEdit.Value)
        _Wizard.Load_G.Mx = CDbl(EndMxg_NumEdit.Value)
        _Wizard.Load_Q.Mx = CDbl(EndMxq_NumEdit.Value)
        _Wizard.Load_G.My = CDbl(EndMyg_NumEdit.Value)
        _Wizard.Load_Q.My = CDbl(EndMyq_NumEdit.Value)


        Dim NewLoadCase As LoadCase
        For i As Integer = 0 To _Wizard.TSF.Count - 1
            ' Each load case is the pair's G factor times the G force plus its Q factor times the
            ' Q force, for every force component. For example, G 1.35 and Q 1.5 with N G=100 and N
            ' Q=40 give N = 135 + 60 = 195.
            NewLoadCase = New LoadCase
            _Loads.Add(NewLoadCase)
            ' The pair's display text becomes the case comment.
            NewLoadCase.Commend = _Wizard.TSF(i).ToString
            NewLoadCase.N = _Wizard.TSF(i).TSF_G * _Wizard.Load_G.N + _Wizard.TSF(i).TSF_Q * _Wizard.Load_Q.N
            NewLoadCase.Vx = _Wizard.TSF(i).TSF_G * _Wizard.Load_G.Vx + _Wizard.TSF(i).TSF_Q * _Wizard.Load_Q.Vx
            NewLoadCase.Vy = _Wizard.TSF(i).TSF_G * _Wizard.Load_G.Vy + _Wizard.TSF(i).TSF_Q * _Wizard.Load_Q.Vy
            NewLoadCase.Mx = _Wizard.TSF(i).TSF_G * _Wizard.Load_G.Mx + _Wizard.TSF(i).TSF_Q * _Wizard.Load_Q.Mx
            NewLoadCase.My = _Wizard.TSF(i).TSF_G * _Wizard.Load_G.My + _Wizard.TSF(i).TSF_Q * _Wizard.Load_Q.My
        Next


        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ListBox_Combi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox_Combi.DoubleClick
        If Not ListBox_Combi.SelectedItem Is Nothing Then
            Dim LC As TSF_GQ = ListBox_Combi.SelectedItem
            ' Copies the pair into the input fields for editing or re-adding. The format gives at
            ' least one decimal, so 1 shows as "1.0" and 1.35 as "1.35".
            NumEdit_G.Value = LC.TSF_G.ToString("0.0###")
            NumEdit_Q.Value = LC.TSF_Q.ToString("0.0###")
        End If
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, 1333.ToString())
    End Sub

    Private Sub frmLoadCaseWizard_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 triggers the same handler as the Help button.
        If e.KeyCode = Keys.F1 Then
            Btn_Help.PerformClick()
        End If
    End Sub

End Class
