''' <summary>
''' The form edits project header text held in a SolutionData's Project: three project lines, two
''' designer lines and a project number. It also lets the user pick a design standard. Display must
''' be called before any method that reads _Data, since _Data is Nothing until then. Restore_Values
''' copies the text into the form and Save_Values copies it back, and the selected-element interface
''' calls these around a selection change. Each text box also writes its own field back when it
''' loses focus. Captions come from the shared language object, while the Norm property and the
''' combo selection are kept in step and NormChanged is raised.
''' </summary>
Public Class frmProject
    Implements SellaVia.Data.IDataSelectedElementHandling

#Region "fields"
    Private WithEvents _Data As SolutionData
    Private _Norm As Data_Element.eNorm
    ''' <summary>
    ''' WithEvents on the shared instance lets SetLanguage rerun whenever it raises Changed.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj

#End Region
#Region "Init"
    Public Sub New()
        'This call is required by the Windows Form Designer.

        InitializeComponent()
        SetLanguage()
        'Add any initialization after the InitializeComponent() call.
    End Sub

#End Region
#Region "Language"

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Loads the strings keyed by the form's name, then sets the caption and each label's text
    ''' using the control's name as the key. Me.Controls holds only direct children, so labels
    ''' inside containers are not visited.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)
            Me.Text = .GetString("Caption")

            Dim ctlX As Control
            For Each ctlX In Me.Controls
                If TypeOf ctlX Is Label Then
                    CType(ctlX, Label).Text = .GetString(ctlX.Name)
                End If
            Next ctlX
            .Clear()
        End With
    End Sub
#End Region
#Region "frm operations"
    ''' <summary>
    ''' Only the reference is kept, so edits go straight into the caller's SolutionData rather than
    ''' into a copy.
    ''' </summary>
    Public Sub Display(ByRef Data As SolutionData)
        _Data = Data
        Me.Show()
    End Sub
    Public Sub Restore_Values()
        ' BP holds project lines at indices 0 to 2 and Adr holds designer lines at 0 to 1.
        ' Save_Values and Text_LostFocus use the same mapping, so all three must change together.
        With _Data.Project
            Me.Project_1.Text = .BP(0)
            Me.Project_2.Text = .BP(1)
            Me.Project_3.Text = .BP(2)
            Me.Designer_1.Text = .Adr(0)
            Me.Designer_2.Text = .Adr(1)
            Me.Project_Num.Text = .PrNr
        End With
    End Sub
    Public Sub Save_Values()
        With _Data.Project
            .BP(0) = Me.Project_1.Text
            .BP(1) = Me.Project_2.Text
            .BP(2) = Me.Project_3.Text
            .Adr(0) = Me.Designer_1.Text
            .Adr(1) = Me.Designer_2.Text
            .PrNr = Me.Project_Num.Text
        End With
    End Sub
#End Region
#Region "control events"
    Private Sub frmProject_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, 1130.ToString())
            Case Keys.Enter
                ' Enter moves focus to the next control, as Tab does.
                SendKeys.Send("{TAB}")
        End Select

    End Sub
    Private Sub frmProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctlX As Control
        ' Only direct child text boxes get the handler, and any new box also needs its own case in
        ' Text_LostFocus.
        For Each ctlX In Controls
            If TypeOf ctlX Is TextBox Then
                AddHandler CType(ctlX, TextBox).LostFocus, AddressOf Text_LostFocus
            End If
        Next ctlX

        ' Item order must match the index mapping in the SelectedIndexChanged handler and the Norm
        ' setter: 0 is DIN, 1 is EC2_GER, 2 is EC2_ITA.
        Norm_ImageCombo.Items.Add(New System.Windows.Forms.ImageComboItem("DIN 1045-1", 0))
        Norm_ImageCombo.Items.Add(New System.Windows.Forms.ImageComboItem("EC2 - D", 0))
        Norm_ImageCombo.Items.Add(New System.Windows.Forms.ImageComboItem("EC2 - ITA", 1))
    End Sub

    Public Event NormChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub Norm_ImageCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Norm_ImageCombo.SelectedIndexChanged

        With Norm_ImageCombo
            ' With no selection (index -1), _Norm keeps its old value, but NormChanged is still
            ' raised below.
            Select Case .SelectedIndex
                Case 0 : _Norm = Data_Element.eNorm.DIN
                Case 1 : _Norm = Data_Element.eNorm.EC2_GER
                Case 2 : _Norm = Data_Element.eNorm.EC2_ITA
                Case Else : Exit Select
            End Select
        End With
        RaiseEvent NormChanged(Me, EventArgs.Empty)
    End Sub

    Public Property Norm() As Data_Element.eNorm
        Get
            Return _Norm
        End Get
        Set(ByVal Value As Data_Element.eNorm)
            ' When the index actually changes, setting SelectedIndex fires SelectedIndexChanged,
            ' which assigns the same value to _Norm and raises NormChanged. A value outside the
            ' three cases leaves the combo unchanged.
            _Norm = Value
            Select Case _Norm
                Case Data_Element.eNorm.DIN
                    Me.Norm_ImageCombo.SelectedIndex = 0
                Case Data_Element.eNorm.EC2_GER
                    Me.Norm_ImageCombo.SelectedIndex = 1
                Case Data_Element.eNorm.EC2_ITA
                    Me.Norm_ImageCombo.SelectedIndex = 2
            End Select
        End Set
    End Property


    Private Sub Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Dispatch is by control name, so renaming a text box stops its write-back without any
        ' error.
        Select Case DirectCast(sender, TextBox).Name
            Case "Project_1" : _Data.Project.BP(0) = Me.Project_1.Text
            Case "Project_2" : _Data.Project.BP(1) = Me.Project_2.Text
            Case "Project_3" : _Data.Project.BP(2) = Me.Project_3.Text
            Case "Designer_1" : _Data.Project.Adr(0) = Me.Designer_1.Text
            Case "Designer_2" : _Data.Project.Adr(1) = Me.Designer_2.Text
            Case "Project_Num" : _Data.Project.PrNr = Me.Project_Num.Text
        End Select
    End Sub
    Public Event ChangedVisible(ByVal sender As Object, ByVal Visible As Boolean)
    Private Sub frmProject_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        RaiseEvent ChangedVisible(Me, True)
    End Sub
#End Region

    Public Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements SellaVia.Data.IDataSelectedElementHandling.DataSelectedElementChanged
        Restore_Values()
    End Sub


    Public Sub DataSelectedElementChanging(ByVal sender As Object, ByVal e As System.EventArgs) Implements SellaVia.Data.IDataSelectedElementHandling.DataSelectedElementChanging
        ' Runs before the selection changes, so the current text is stored in _Data.Project before
        ' DataSelectedElementChanged reloads the fields through Restore_Values.
        Save_Values()
    End Sub
End Class
