' Shows the results of a CalHCC calculation in a window with two tabs, each holding a tree of
' result groups and load cases, next to a rich text report. When the calculation raises
' IsCalculated, both trees are rebuilt from OutResult_MON and OutResult_END, and when it raises
' DoClear the trees and report are emptied. Selecting a node tagged "LoadCase", or switching tabs,
' looks up that load case's result by tree position and writes a formatted report through the
' shared RTFText writer. Labels come from the Language object into string arrays whenever its
' Changed event fires. Closing normally only hides the form, and window bounds are saved to
' Setting only when DoClose is set.
Imports System.ComponentModel
Imports SellaVia


Public Class frmResultView
    ' ########################################################
    ' private structures/classes
    ' ########################################################
    Const _Space As Byte = 20

    ' ########################################################
    ' private variables
    ' ########################################################
    Private WithEvents _Calculation As CalHCC
    ''' <summary>
    ''' While False, every close request is cancelled and the form is only hidden, so the instance
    ''' and its trees survive; set True before a real shutdown so bounds are saved and the close
    ''' goes through.
    ''' </summary>
    Private _DoClose As Boolean = False
    ''' <summary>
    ''' Single writer for the report box; it is bound to RichTextBox1 in Load, and each report
    ''' starts with its Clear so output never piles up across selections.
    ''' </summary>
    Private _RTF As New RTFText
    ''' <summary>
    ''' Bound to the shared language object, so a language switch anywhere raises Changed here and
    ''' reloads every label and text array of this form.
    ''' </summary>
    Private WithEvents _Language As Language = Language.Obj
    ''' <summary>
    ''' Slot 0 labels the tree root and slot 1 prefixes each load case node number; both are filled
    ''' by SetLanguage before trees are built.
    ''' </summary>
    Private _spv(2) As String

    ''' <summary>
    ''' Each array is filled from key index 1 up to its upper bound into slot index minus one, so
    ''' the last slot is never filled; for _txtMainSec(7) keys txtMainSec_1 to txtMainSec_7 land in
    ''' slots 0 to 6, which are the slots RefreshView reads.
    ''' </summary>
    Private _txtMainSec(7) As String
    Private _txtSec(13) As String
    Private _txt(19) As String
    Private _txtStatus(2) As String

    ' ########################################################
    ' public properties
    ' ########################################################
    ''' <summary>
    ''' Verhindert das Close Ereigniss.
    ''' </summary>
    Public Property DoClose() As Boolean
        Get
            Return (_DoClose)
        End Get
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set : Holds the instance of the Calculation class
    ''' </summary>
    ''' <value>Instance of a Calculation class</value>
    Public Property Calculation() As CalHCC
        Get
            Return (_Calculation)
        End Get
        Set(ByVal Value As CalHCC)
            ' Because the field is WithEvents, assigning a new calculation moves the DoClear and
            ' IsCalculated handlers to it; it must be set before those events or any tree
            ' selection, as every handler dereferences it.
            _Calculation = Value
        End Set
    End Property

#Region "Language changing / Loading"

    ''' <summary>
    ''' Re-reads all captions and report texts; trees and a report already shown keep their old text
    ''' until rebuilt or reselected.
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        Call SetLanguage()
    End Sub

    ''' <summary>
    ''' Reads this form's string table from the language object into the caption, tab pages and text
    ''' arrays that the tree builder and report use later.
    ''' </summary>
    Private Sub SetLanguage()

        _spv(0) = "Lastfall"

        With _Language
            ' The table is keyed by the form name, so strings must be read between this Load and
            ' the Clear at the end of the block.
            .Load(Me.Name)
            Me.Text = .GetString("Caption")

            Me.TabPage_END.Text = .GetString("TabPage_END")
            Me.TabPage_MON.Text = .GetString("TabPage_MON")

            _spv(0) = .GetString("TVNode_Geo")
            _spv(1) = .GetString("TVNode_LoadCase")

            ' Key numbering starts at 1 while slots start at 0, so key txtSec_1 goes to
            ' _txtSec(0).
            For ii As Integer = 1 To _txtMainSec.GetUpperBound(0)
                _txtMainSec(ii - 1) = .GetString("txtMainSec_" & ii.ToString)
            Next
            For ii As Integer = 1 To _txtSec.GetUpperBound(0)
                _txtSec(ii - 1) = .GetString("txtSec_" & ii.ToString)
            Next

            For ii As Integer = 1 To _txt.GetUpperBound(0)
                _txt(ii - 1) = .GetString("txt_" & ii.ToString)
            Next

            For ii As Integer = 1 To _txtStatus.GetUpperBound(0)
                _txtStatus(ii - 1) = .GetString("txtStatus_" & ii.ToString)
            Next


            ' Releases the loaded table once every string has been read into the form's own
            ' fields.
            Call .Clear()
        End With

    End Sub

#End Region

#Region "Form"

    ''' <summary>
    ''' Restores the last saved bounds, using the designer values as defaults when no setting exists
    ''' yet.
    ''' </summary>
    Private Sub frmResultView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = CInt(Setting.GetValue(Me.Name, "Left", Me.Left))
        Me.Top = CInt(Setting.GetValue(Me.Name, "Top", Me.Top))
        Me.Height = CInt(Setting.GetValue(Me.Name, "Height", Me.Size.Height))
        Me.Width = CInt(Setting.GetValue(Me.Name, "Width", Me.Size.Width))

        ' The saved width of the tab control acts as the splitter position between trees and
        ' report.
        Me.TabControl1.Width = CInt(Setting.GetValue(Me.Name, "Splitter_V", Me.TabControl1.Width))

        ' Binds the writer to the report box; any report written before Load has run would have no
        ' target.
        _RTF.RTFBox = RichTextBox1

    End Sub

    ''' <summary>
    ''' Turns a user close into a hide unless DoClose is set, and on a real close stores bounds for
    ''' the next Load.
    ''' </summary>
    Private Sub frmResultView_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Cancelling keeps the form object alive, so its trees and the handlers on the calculation
        ' stay in place while hidden.
        If _DoClose = False Then
            e.Cancel = True
            Me.Hide()
        Else
            ' Bounds are stored only in the normal state, so a minimized or maximized window never
            ' overwrites the saved restore size and position.
            If Me.WindowState = FormWindowState.Normal Then
                Call Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
                Call Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
                Call Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                Call Setting.SetValue(Me.Name, "Width", Me.Width.ToString)

                Call Setting.SetValue(Me.Name, "Splitter_V", Me.TabControl1.Size.Width.ToString)
            End If
        End If
    End Sub

#End Region

#Region "public Sub's"

    ''' <summary>
    ''' The calculation asks for a reset, so both trees and the report are emptied before new
    ''' results arrive.
    ''' </summary>
    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        Call Clear()
    End Sub

    ''' <summary>
    ''' New results are ready; both trees are rebuilt, which also drops any selection and leaves the
    ''' report as it was.
    ''' </summary>
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        Call RefreshALLTreeView()
    End Sub

#End Region

#Region "Private Sub's"


    ''' <summary>
    ''' Re-renders the report for whatever node is selected in the tree of the newly shown tab, so
    ''' the text always matches the visible tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim iGeo As Integer
        Dim iLF As Integer

        Dim TVTemp As TreeView

        ' Tab index 0 holds the MON tree and any other index the END tree; reordering the tab
        ' pages would swap the lookup.
        If TabControl1.SelectedIndex = 0 Then
            TVTemp = TreeView_MON
        Else
            TVTemp = TreeView_END
        End If
        If TVTemp.SelectedNode Is Nothing Then
            _RTF.Clear()
        Else
            ' Only load case nodes carry this tag; the root and group nodes fall through to
            ' clearing the report.
            If Convert.ToString(TVTemp.SelectedNode.Tag) = "LoadCase" Then
                ' The parent is the group node, whose index under the root matches the outer index
                ' of the result collection, and the node's own index matches the load case index,
                ' as laid out by RefreshTreeView.
                iGeo = TVTemp.SelectedNode.Parent.Index
                iLF = TVTemp.SelectedNode.Index
                If TVTemp Is TreeView_MON Then
                    Call RefreshView(_Calculation.Geometry_MON(iGeo).Caption, _Calculation.OutResult_MON(iGeo)(iLF))
                Else
                    Call RefreshView(_Calculation.Geometry_END(iGeo).Caption, _Calculation.OutResult_END(iGeo)(iLF))
                End If
            Else
                _RTF.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the report and both trees; also empties the tree selections, so the selection
    ''' handlers have nothing to index into.
    ''' </summary>
    Private Sub Clear()
        RichTextBox1.Clear()
        TreeView_MON.Nodes.Clear()
        TreeView_END.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds both trees from the current calculation, the MON tree from OutResult_MON and the
    ''' END tree from OutResult_END.
    ''' </summary>
    Private Sub RefreshALLTreeView()
        RefreshTreeView(TreeView_MON, _Calculation.OutResult_MON)
        RefreshTreeView(TreeView_END, _Calculation.OutResult_END)
    End Sub


    ''' <summary>
    ''' Builds a three-level tree: one root, one child per entry of St using its Caption, and under
    ''' each child one node per load case; for an St with two entries where the first holds 3 load
    ''' cases, the first child gets nodes numbered 1, 2 and 3.
    ''' </summary>
    Private Sub RefreshTreeView(ByVal TrV As TreeView, ByVal St As OutResult)
        Dim TvNodeGeo As TreeNode
        Dim TvNodeLF As TreeNode
        Dim TvNodeLC As TreeNode


        With TrV
            ' Suppresses repainting while the nodes are replaced; EndUpdate at the end repaints
            ' once.
            .BeginUpdate()
            .Nodes.Clear()

            ' A single root node is made per rebuild, so every group node has the same parent and
            ' its Index is the outer result index.
            TvNodeGeo = .Nodes.Add(_spv(0))

            TvNodeGeo.ImageIndex = 0

            TvNodeGeo.SelectedImageIndex = 0

            ' The image index per level (0 root, 1 group, 2 load case) picks the icon from the
            ' tree's image list.
            For ii As Integer = 0 To St.Count - 1
                TvNodeLF = TvNodeGeo.Nodes.Add(St(ii).Caption) 'LF

                TvNodeLF.ImageIndex = 1
                TvNodeLF.SelectedImageIndex = 1

                ' Belastungen Einlesen
                For iLC As Integer = 0 To St(ii).Count - 1
                    ' The label is the localized prefix plus a 1-based number, while the node
                    ' Index used for lookup stays 0-based.
                    TvNodeLC = TvNodeLF.Nodes.Add(_spv(1) & " " & (iLC + 1).ToString)

                    ' This tag is the only marker the selection handlers check before indexing
                    ' into the results.
                    TvNodeLC.Tag = "LoadCase"
                    TvNodeLC.ImageIndex = 2
                    TvNodeLC.SelectedImageIndex = 2
                Next
            Next
            ' Expands every level so all load cases are visible without clicking, then scrolls the
            ' root into view.
            .ExpandAll()
            TvNodeGeo.EnsureVisible()
            .EndUpdate()

        End With
    End Sub

    ''' <summary>
    ''' Writes the standard four-line block of one partial check: action and capacity in kN with two
    ''' decimals, exploitation rounded to a whole number, and the status text; labels are padded to
    ''' 20 characters so the colons line up.
    ''' </summary>
    Private Sub OutText_PartResults(ByVal PartResult As PartResults_OutResult, Optional ByVal CrLf As Boolean = True)


        With PartResult
            ' The label is padded to 20 characters; a translated label longer than that pushes its
            ' colon out of line.
            _RTF.OutText("     " & _txt(0).PadRight(20) & " : " & .Action.ToString("0.00") & " kN", True)
            _RTF.OutText("     " & _txt(1).PadRight(20) & " : " & .Capacity.ToString("0.00") & " kN", True)
            ' The "0" format rounds to an integer, so 87.6 prints as 88.
            _RTF.OutText("     " & _txt(2).PadRight(20) & " : " & .Exploitation.ToString("0"), True)

            ' True selects _txtStatus(0) and False selects _txtStatus(1).
            If .Status Then
                _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(0), True)
            Else
                _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(1), True)
            End If
        End With

        ' Passing False lets the caller append more lines to the same block before writing the
        ' blank separator line itself.
        If CrLf Then _RTF.OutText("", True)


    End Sub

    ''' <summary>
    ''' Writes the full report of one load case: fixed main headings for reinforcement, pull, shear
    ''' and total, and below them only the checks whose Exists flag is set, each as a standard block
    ''' or a parameter table.
    ''' </summary>
    Private Sub RefreshView(ByVal Caption As String, ByVal LC As LoadCase_OutResult)
        Dim G As Char

        ' Any exception inside stops output with no message, leaving the report with whatever
        ' lines were already written.
        Try
            _RTF.Clear()

            With LC
                ' Stahlbruch bei Zug und max. Querkraft
                If .Reinforcement.Exists Then
                    _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(0)), True)
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(0)), True)
                    OutText_PartResults(.Reinforcement)
                End If

                ' This pull heading, the shear heading and the total heading are written even when
                ' no check below them exists.
                _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(1)), True)


                ' ZUG
                If .PULL_SteelBreakdown.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(1)), True)
                    OutText_PartResults(.PULL_SteelBreakdown)
                End If

                If .PULL_PullOut.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(2)), True)
                    OutText_PartResults(.PULL_PullOut)
                End If

                ' The orientation text is written on its own line before the standard block.
                If .PULL_localConcreteFail_edgenear_anchorage.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(6)), True)
                    _RTF.OutText(String.Format("{0} {1}", _txt(11), .PULL_localConcreteFail_edgenear_anchorage.Orientation), True)


                    OutText_PartResults(.PULL_localConcreteFail_edgenear_anchorage)
                End If

                ' Prints required anchorage lengths against the existing length, with pairs of
                ' good and bad conditions padded to 11 characters with one decimal.
                If .PULL_AnchorageLength.Exists Then

                    With .PULL_AnchorageLength
                        _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(5)), True)


                        _RTF.OutText(_txt(4), True)
                        _RTF.OutText(String.Format("      {0}{1}", _txt(5), .ExistingLength.ToString("0.0").PadLeft(11)), True)
                        ' A hook shows only the hook length pair; otherwise the end anchorage and
                        ' lapped bar pairs are shown instead.
                        If .IsHook = False Then
                            _RTF.OutText(_txt(6), True)
                            _RTF.OutText(String.Format("      {0}{1} /{2}", _txt(7), .EndAnchorage_Good.ToString("0.0").PadLeft(11), .EndAnchorage_Bad.ToString("0.0").PadLeft(11)), True)

                            _RTF.OutText(_txt(8), True)
                            _RTF.OutText(String.Format("      {0}{1} /{2}", _txt(9), .LappedReinforcementBars_Good.ToString("0.0").PadLeft(11), .LappedReinforcementBars_Bad.ToString("0.0").PadLeft(11)), True)
                        Else
                            _RTF.OutText(_txt(17), True)
                            _RTF.OutText(String.Format("      {0}{1} /{2}", _txt(18), .HookReinforcementBars_Good.ToString("0.0").PadLeft(11), .HookReinforcementBars_Bad.ToString("0.0").PadLeft(11)), True)
                        End If
                        ' Exploitation is printed with one decimal here, unlike the rounded
                        ' integer in the standard block.
                        _RTF.OutText(String.Format("      {0}{1}", _txt(10), .Exploitation.ToString("0.0").PadLeft(11)), True)
                        ' The status line here has no indent or label padding, unlike the standard
                        ' block.
                        If .Status Then
                            _RTF.OutText(_txt(3) & " : " & _txtStatus(0), True)
                        Else
                            _RTF.OutText(_txt(3) & " : " & _txtStatus(1), True)
                        End If

                        _RTF.OutText("", True)
                    End With
                End If

                If .PULL_ConcreteFail_WITHOUT_Reinforcement.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(9)), True)
                    OutText_PartResults(.PULL_ConcreteFail_WITHOUT_Reinforcement)
                End If

                ' Shows the standard block without its blank line, then the count, diameter and
                ' length of the bars, then the separator.
                If .PULL_ConcreteFail_WITH_Reinforcement.Exists Then
                    With .PULL_ConcreteFail_WITH_Reinforcement
                        _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(10)), True)
                        ' Inside this With a leading dot refers to the inner object, so the
                        ' argument is written as the full path from LC.
                        OutText_PartResults(LC.PULL_ConcreteFail_WITH_Reinforcement, False)
                        ' Count, Diameter and Length are formatted with their default ToString, so
                        ' no fixed decimals apply.
                        _RTF.OutText(String.Format("     {0} : {1}", _txt(12), .Count), True)
                        _RTF.OutText(String.Format("     {0} : Ø{1} mm", _txt(13), .Diameter), True)
                        _RTF.OutText(String.Format("     {0} : {1} mm", _txt(14), .Length), True)
                        _RTF.OutText("", True)
                    End With
                End If

                If .PULL_Concrete.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(11)), True)
                    OutText_PartResults(.PULL_Concrete)
                End If

                ' Writes a parameter table of two columns per line, each value with two decimals
                ' padded to 16 characters so the equals signs and values line up.
                If .PULL_CC_ConcreteFail_PULL.Exists Then
                    With .PULL_CC_ConcreteFail_PULL
                        _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(2)), True)
                        _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(3)), True)

                        ' The symbol and unit labels are fixed text and are not taken from the
                        ' language table.
                        _RTF.OutText(String.Format("     h_ef       [mm] ={0}    f_cc     [N/mm²] ={1}", .h_ef.ToString("0.00").PadLeft(16), .f_cc.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     N_Rk,c^0   [kN] ={0}    A_c,N      [mm²] ={1}", .N_Rk_c0.ToString("0.00").PadLeft(16), .A_c_N.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     A_c,N^0   [mm²] ={0}    c           [mm] ={1}", .A_c_N0.ToString("0.00").PadLeft(16), .c.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     c_cr,N     [mm] ={0}    S_cr,N      [mm] ={1}", .c_cr_N.ToString("0.00").PadLeft(16), .S_cr_N.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_s,N         ={0}    psi_ec1,N        ={1}", .psi_s_N.ToString("0.00").PadLeft(16), .psi_ec1_N.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_ec2,N       ={0}    psi_re,N         ={1}", .psi_ec2_N.ToString("0.00").PadLeft(16), .psi_re_N.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_ucr,N       ={0}    gamma_M,c        ={1}", .psi_ucr_N.ToString("0.00").PadLeft(16), .gamma_M_c.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     N_R,c^g    [kN] ={0}    N_S,d^g     [kN] ={1}", .N_R_cg.ToString("0.00").PadLeft(16), .N_S_dg.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText("", True)

                    End With
                End If 'ConcreteFailure_PULL

                ' The heading carries the orientation text after the section title inside the
                ' italic markup.
                If .PULL_CC_localConcreteFail_edgenear_anchorage.Exists Then
                    With .PULL_CC_localConcreteFail_edgenear_anchorage

                        _RTF.fOutText(String.Format("</ita/{0} {1}/>", _txtSec(8), .Orientation), True)

                        _RTF.OutText(String.Format("     h_ef       [mm] ={0}    f_cc     [N/mm²] ={1}", .h_ef.ToString("0.00").PadLeft(16), .f_cc.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     A_c,Nb    [mm²] ={0}    A_c,Nb^0   [mm²] ={1}", .A_c_Nb.ToString("0.00").PadLeft(16), .A_c_Nb0.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     c_1        [mm] ={0}    d_1         [mm] ={1}", .c_1.ToString("0.00").PadLeft(16), .d_1.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_s,Nb        ={0}    psi_ec1,N        ={1}", .psi_s_Nb.ToString("0.00").PadLeft(16), .psi_ec1_Nb.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_ec2,Nb      ={0}    gamma_M,c        ={1}", .psi_ec2_Nb.ToString("0.00").PadLeft(16), .gamma_M_c.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     N_R,cb     [kN] ={0}    N_S,d^g     [kN] ={1}", .N_R_cb.ToString("0.00").PadLeft(16), .N_S_dg.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText("", True)
                    End With
                End If

                ' Querkraft
                _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(3)), True)

                ' SHEAR_SteelBreakdown
                If .SHEAR_SteelBreakdown.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(1)), True)
                    OutText_PartResults(.SHEAR_SteelBreakdown)
                End If


                If .SHEAR_ConcreteFail_TurnedAwaySide.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(4)), True)
                    OutText_PartResults(.SHEAR_ConcreteFail_TurnedAwaySide)
                End If

                ' Writes orientation, a steel block without blank line, diameter, length, and then
                ' a line with the sign of the orientation flipped.
                If .SHEAR_BackingReinforcement.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(12)), True)

                    _RTF.OutText(String.Format("{0} {1}", _txt(15), .SHEAR_BackingReinforcement.Orientation), True)
                    _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(1)), True)
                    OutText_PartResults(.SHEAR_BackingReinforcement, False)
                    _RTF.OutText(String.Format("     {0} : Ø{1} mm", _txt(13), .SHEAR_BackingReinforcement.Diameter), True)
                    _RTF.OutText(String.Format("     {0} : {1} mm", _txt(14), .SHEAR_BackingReinforcement.Length), True)

                    ' If the orientation contains a minus, every minus becomes a plus, else every
                    ' plus becomes a minus; "-x" becomes "+x" and "+y" becomes "-y", while a text
                    ' with neither sign stays unchanged.
                    If .SHEAR_BackingReinforcement.Orientation.IndexOf("-"c) >= 0 Then
                        _RTF.OutText(String.Format(_txt(16), .SHEAR_BackingReinforcement.Orientation.Replace("-"c, "+"c)), True)
                    Else
                        _RTF.OutText(String.Format(_txt(16), .SHEAR_BackingReinforcement.Orientation.Replace("+"c, "-"c)), True)
                    End If
                    _RTF.OutText("", True)
                End If

                If .SHEAR_ConcreteBorderFail.Exists Then
                    _RTF.fOutText(String.Format("</ita/{0} {1}/>", _txtSec(7), .SHEAR_ConcreteBorderFail.Orientation), True)
                    OutText_PartResults(.SHEAR_ConcreteBorderFail)
                End If

                ' Reuses the same main heading as the pull concrete table, followed by its own
                ' section title.
                If .SHEAR_CC_ConcreteFail.Exists Then
                    With .SHEAR_CC_ConcreteFail
                        _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(2)), True)
                        _RTF.fOutText(String.Format("</ita/{0}/>", _txtSec(4)), True)

                        _RTF.OutText(String.Format("     h_ef       [mm] ={0}    f_cc     [N/mm²] ={1}", .h_ef.ToString("0.00").PadLeft(16), .f_cc.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     A_c,N     [mm²] ={0}    A_c,N^0    [mm²] ={1}", .A_c_N.ToString("0.00").PadLeft(16), .A_c_N0.ToString("0.00").PadLeft(16)), True)

                        ' A negative c switches to the layout that leaves out the c line; with c =
                        ' -1 the table starts at c_cr,N, with c = 0 or more it starts with c.
                        If .c < 0 Then
                            _RTF.OutText(String.Format("     c_cr,N     [mm] ={0}    S_cr,N      [mm] ={1}", .c_cr_N.ToString("0.00").PadLeft(16), .S_cr_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     psi_s,N         ={0}    psi_ec1,N        ={1}", .psi_s_N.ToString("0.00").PadLeft(16), .psi_ec1_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     psi_ec2,N       ={0}    psi_re,N         ={1}", .psi_ec2_N.ToString("0.00").PadLeft(16), .psi_re_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     psi_ucr,N       ={0}    gamma_M,c        ={1}", .psi_ucr_N.ToString("0.00").PadLeft(16), .gamma_M_c.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     V_R,c1^h   [kN] ={0}    V_S,d^h     [kN] ={1}", .V_R_c1h.ToString("0.00").PadLeft(16), .V_S_dh.ToString("0.00").PadLeft(16)), True)
                        Else
                            _RTF.OutText(String.Format("     c          [mm] ={0}    c_cr,N      [mm] ={1}", .c.ToString("0.00").PadLeft(16), .c_cr_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     S_cr,N     [mm] ={0}    psi_s,N          ={1}", .S_cr_N.ToString("0.00").PadLeft(16), .psi_s_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     psi_ec1,N       ={0}    psi_ec2,N        ={1}", .psi_ec1_N.ToString("0.00").PadLeft(16), .psi_ec2_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     psi_re,N        ={0}    psi_ucr,N        ={1}", .psi_re_N.ToString("0.00").PadLeft(16), .psi_ucr_N.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     gamma_M,c       ={0}    V_R,c1^h    [kN] ={1}", .gamma_M_c.ToString("0.00").PadLeft(16), .V_R_c1h.ToString("0.00").PadLeft(16)), True)
                            _RTF.OutText(String.Format("     V_S,d^h    [kN] ={0}", .V_S_dh.ToString("0.00").PadLeft(16)), True)
                        End If

                        _RTF.OutText("", True)
                    End With
                End If


                ' Parameter table for concrete edge failure under shear, titled with the
                ' orientation text.
                If .SHEAR_CC_ConcreteBorderFail.Exists Then

                    With .SHEAR_CC_ConcreteBorderFail
                        _RTF.fOutText(String.Format("</ita/{0} {1}/>", _txtSec(7), .Orientation), True)

                        _RTF.OutText(String.Format("     l_f        [mm] ={0}    d_nom       [mm] ={1}", .l_f.ToString("0.00").PadLeft(16), .d_nom.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     c_1        [mm] ={0}    f_cc     [N/mm²] ={1}", .c_1.ToString("0.00").PadLeft(16), .f_cc.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     V_Rk,c^0   [kN] ={0}    A_c,V      [mm²] ={1}", .V_Rk_c0.ToString("0.00").PadLeft(16), .A_c_V.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     A_c,V^0   [mm²] ={0}    psi_s,V          ={1}", .A_c_V0.ToString("0.00").PadLeft(16), .psi_s_V.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_h,V         ={0}    psi_a,V          ={1}", .psi_h_V.ToString("0.00").PadLeft(16), .psi_a_V.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     psi_ec,V        ={0}    psi_ucr,V        ={1}", .psi_ec_V.ToString("0.00").PadLeft(16), .psi_ucr_V.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     gamma_M,c       ={0}    V_R,c^h          ={1}", .gamma_M_c.ToString("0.00").PadLeft(16), .V_R_ch.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     V_S,d^h    [kN] ={0}", .V_S_dh.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText("", True)
                    End With

                End If

                ' Block of the combined axial and bending ratio with its comparison against 1,
                ' then exploitation and status.
                If .Bending.Exists Then
                    With .Bending
                        _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(4)), True)

                        _RTF.OutText(String.Format("     N_Sd/N_Rd,S                 = {0}", .N_Sd__N_Rd_S.ToString("0.00")), True)
                        _RTF.OutText(String.Format("     M_Sd/M_Rd,S                 = {0}", .M_Sd__M_Rd_S.ToString("0.00")), True)
                        ' The sign is chosen from the unrounded value, so 0.999 prints as "1.00 <
                        ' 1.00" and exactly 1 gives "=".
                        Select Case .N_M_S_D
                            Case Is < 1 : G = "<"c
                            Case Is > 1 : G = ">"c
                            Case Else : G = "="c
                        End Select

                        ' Format(1, "0.00") writes the limit as "1.00".
                        _RTF.OutText(String.Format("     (N_Sd/N_Rd,S)+(M_Sd/M_Rd,S) = {0} {1} {2}", .N_M_S_D.ToString("0.00"), G, Format(1, "0.00")), True)

                        _RTF.OutText("     " & _txt(2).PadRight(20) & " : " & .Exploitation.ToString("0"), True)

                        If .Status Then
                            _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(0), True)
                        Else
                            _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(1), True)
                        End If

                        _RTF.OutText("", True)

                    End With
                End If

                If .Pull_ShearPull_Interaction.Exists Then
                    With .Pull_ShearPull_Interaction
                        _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(5)), True)

                        _RTF.OutText(String.Format("     N_Sd^h/N_Rd^h= {0} / {1} ={2}", .N_Sdh.ToString("0.00").PadLeft(16), .N_Rdh.ToString("0.00").PadLeft(16), .N_S_D.ToString("0.00").PadLeft(16)), True)
                        _RTF.OutText(String.Format("     V_Sd^h/V_Rd^h= {0} / {1} ={2}", .V_Sdh.ToString("0.00").PadLeft(16), .V_Rdh.ToString("0.00").PadLeft(16), .V_S_D.ToString("0.00").PadLeft(16)), True)

                        ' Same comparison rule as for bending: 0.85 gives "<", 1.2 gives ">".
                        Select Case .N_V_S_D
                            Case Is < 1 : G = "<"c
                            Case Is > 1 : G = ">"c
                            Case Else : G = "="c
                        End Select
                        ' The printed formula text is fixed; the value shown is the interaction
                        ' sum taken from the result.
                        _RTF.OutText(String.Format("     (N_Sd^h/N_Rd^h)^1.5+(V_Sd^h/V_Rd^h)^1.5 =           {0} {1} {2}", .N_V_S_D.ToString("0.00"), G, Format(1, "0.00")), True)

                        _RTF.OutText("     " & _txt(2).PadRight(20) & " : " & .Exploitation.ToString("0"), True)

                        If .Status Then
                            _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(0), True)
                        Else
                            _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(1), True)
                        End If

                        _RTF.OutText("", True)

                    End With
                End If

                ' The total heading and the overall load case status are always written last.
                _RTF.fOutText(String.Format("</bold/{0}/>", _txtMainSec(6)), True)

                If .Status Then
                    _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(0), True)
                Else
                    _RTF.OutText("     " & _txt(3).PadRight(20) & " : " & _txtStatus(1), True)
                End If


            End With

        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Handles both trees; sender tells which result collection to read, and a node without the
    ''' load case tag clears the report.
    ''' </summary>
    Private Sub TreeView_MON_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_MON.AfterSelect, TreeView_END.AfterSelect
        Dim iGeo As Integer
        Dim iLF As Integer

        If Convert.ToString(e.Node.Tag) = "LoadCase" Then
            ' The parent is the group node, whose Index is the outer index into OutResult_MON or
            ' OutResult_END.
            iGeo = e.Node.Parent.Index
            iLF = e.Node.Index
            ' Comparing by reference to the tree control decides between MON and END results; any
            ' other sender falls to END.
            If sender Is TreeView_MON Then
                Call RefreshView(_Calculation.Geometry_MON(iGeo).Caption, _Calculation.OutResult_MON(iGeo)(iLF))
            Else
                Call RefreshView(_Calculation.Geometry_END(iGeo).Caption, _Calculation.OutResult_END(iGeo)(iLF))
            End If
        Else
            _RTF.Clear()
        End If
    End Sub

#End Region

End Class
