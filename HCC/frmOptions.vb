' Options dialog for editing the two designer lines, the partial safety factor, the cracked or
' uncracked concrete choice (shown only when HCC+ is active) and the interface language. Display
' stores the calculation and data objects before ShowDialog, because Load and SetLanguage read
' them. Load fills the controls from stored settings and the calculation, and OK writes them back
' to the calculation, the project data and the settings. A change of language raises Changed,
' which relabels the open form.
Imports SellaVia

Public Class frmOptions

    ''' <summary>
    ''' Setting this WithEvents field to Nothing on close detaches the Changed handler, so the
    ''' shared language object no longer calls into the closed form.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj
    Private _Calculation As CalHCC
    Private _Data As SolutionData

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub _Language_Changed(ByVal Sender As Object, _
                                ByVal e As System.EventArgs) _
                            Handles _Language.Changed

        SetLanguage()

    End Sub

    Private Sub frmOptions_FormClosed(ByVal sender As Object, _
                                      ByVal e As FormClosedEventArgs) _
                                  Handles Me.FormClosed

        _Language = Nothing

    End Sub

    ''' <summary>
    ''' Recursion reaches controls nested in tab pages and containers. Only check boxes, labels and
    ''' radio buttons get text here, keyed by the control's own name. Other controls are set in
    ''' SetLanguage.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)
        'Ersetzen aller Komponentenbeschriftungen durch übersetzte Texte
        For Each Con As Control In MainCon.Controls
            If TypeOf Con Is CheckBox Then
                DirectCast(Con, CheckBox).Text = _Language.GetString(Con.Name)
            ElseIf TypeOf Con Is Label Then
                DirectCast(Con, Label).Text = _Language.GetString(Con.Name)
            ElseIf TypeOf Con Is RadioButton Then
                DirectCast(Con, RadioButton).Text = _Language.GetString(Con.Name)
            End If

            SetLanguageControls(Con)

        Next Con
    End Sub

    Private Sub SetLanguage()
        'Ersetzen aller variablen Texte durch übersetzte Texte 
        With _Language

            ' Form-specific strings must be read before the Clear below, which switches to the
            ' shared "General" section for the OK and Cancel texts.
            .Load(Me.Name)

            Me.Text = .GetString("Caption")

            SetLanguageControls(Me)

            cmdLine1.Text = .GetString("cmdLine1")
            cmdLine2.Text = .GetString("cmdLine2")

            Dim iTab As Integer
            ' Captions are keyed by 1-based position, so tab index 0 reads "Tab_1".
            For iTab = 0 To TP_Options.TabCount - 1
                TP_Options.TabPages(iTab).Text = _
                        .GetString("Tab_" & (iTab + 1).ToString)
            Next iTab

            ' The selection is saved because clearing the items resets it to -1. On the first call
            ' it is already -1, so the calculation decides instead: index 1 means uncracked and
            ' index 0 means cracked.
            Dim Index As Integer = CB_crackedConcrete.SelectedIndex
            CB_crackedConcrete.Items.Clear()
            CB_crackedConcrete.Items.Add(.GetString("CB_crackedConcrete_1"))
            CB_crackedConcrete.Items.Add(.GetString("CB_crackedConcrete_2"))

            If Index < 0 Then
                If _Calculation.UnCrackedConcrete = False Then
                    CB_crackedConcrete.SelectedIndex = 0
                Else
                    CB_crackedConcrete.SelectedIndex = 1
                End If
            Else
                CB_crackedConcrete.SelectedIndex = Index
            End If

            .Clear()
            .Load("General")

            Btn_OK.Text = .GetString("OK")
            Btn_Cancel.Text = .GetString("Cancel")

            .Clear()

        End With

    End Sub

    ''' <summary>
    ''' Aufruf des Dialoges
    ''' </summary>
    ''' <param name="Calculation">Berechnungsdaten</param>
    ''' <param name="Data">Grunddaten</param>
    ''' <returns>DialogResult</returns>
    ''' <remarks></remarks>
    Public Overloads Function Display(ByVal Calculation As CalHCC, _
                                      ByVal Data As SolutionData) _
                                                        As DialogResult

        ' These must be set before ShowDialog, since the Load handler dereferences them.
        _Calculation = Calculation
        _Data = Data
        _Language = Language.Obj

        Me.ShowDialog()

        'Rückgabe der Auswahl
        Return Me.DialogResult

    End Function

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' The project and the stored settings are written only when either line differs, and Load
        ' prefills both boxes from these settings next time.
        If Designer_1.Text <> _Data.Project.Adr(0) Or _
                        Designer_2.Text <> _Data.Project.Adr(1) Then

            _Data.Project.Adr(0) = Designer_1.Text
            _Data.Project.Adr(1) = Designer_2.Text

            Setting.SetValue("Options", "User_1", Designer_1.Text)
            Setting.SetValue("Options", "User_2", Designer_2.Text)

        End If

        'Teilsicherheitsbeiwert
        _Calculation.CharacteristicFactor = Convert.ToDouble(TSF_NumEdit.Value)

        'Frage nach gerissener Beton für HCC+
        _Calculation.UnCrackedConcrete = (CB_crackedConcrete.SelectedIndex = 1)


        ' Display returns this result after ShowDialog ends.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' Setting DialogResult on a modal form closes it, so no Close call is needed.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        SetLanguage()

        'Sprachenliste
        Dim Max As Integer = [Enum].GetNames(GetType(Language.eLanguage)).GetUpperBound(0)

        ' Max is the enum's upper bound, so with four names the loop checks i = 0 to 2. The
        ' current language is matched against i + 1, so i = 0 pairs with enum value 1.
        For i As Integer = 0 To Max - 1
            If Language.Obj.IsAvailabl(i) Then
                With ImageComboLanguage
                    .Items.Add( _
                         New ImageComboItem( _
                                Language.Obj.GetLanguageName(i), i, i + 1))
                    ' Setting SelectedIndex raises SelectedIndexChanged, which passes the item's
                    ' tag to SetLanguage.
                    If CInt(Language.Obj.NationalLanguage) = i + 1 Then
                        ImageComboLanguage.SelectedIndex = .Items.Count - 1
                    End If
                End With
            End If
        Next i

        Designer_1.Text = CStr(Setting.GetValue("Options", "User_1", ""))
        Designer_2.Text = CStr(Setting.GetValue("Options", "User_2", ""))

        TP_Options.SelectedTab = TP_General

        'Berechnung
        TSF_NumEdit.Value = _Calculation.CharacteristicFactor.ToString("N2")

        'Fall HCC+
        If HCCPlus.Obj.Active Then
            lblFun_crackedConcrete.Visible = True
            CB_crackedConcrete.Visible = True

            If _Calculation.UnCrackedConcrete = False Then
                ' SetLanguage has already run in Load, so both translated items exist when they
                ' are indexed here.
                CB_crackedConcrete.Text = CB_crackedConcrete.Items.Item(0).ToString
            Else
                CB_crackedConcrete.Text = CB_crackedConcrete.Items.Item(1).ToString
            End If

        Else
            lblFun_crackedConcrete.Visible = False
            CB_crackedConcrete.Visible = False
            CB_crackedConcrete.Text = CB_crackedConcrete.Items.Item(0).ToString
        End If

    End Sub

    Private Sub ImageComboLanguage_SelectedIndexChanged(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles ImageComboLanguage.SelectedIndexChanged

        ' The selected item's Tag is converted to the language enum before it is applied.
        Language.Obj.SetLanguage(CType( _
                        DirectCast(ImageComboLanguage.SelectedItem, _
                        ImageComboItem).Tag, Language.eLanguage), True)
    End Sub

End Class
