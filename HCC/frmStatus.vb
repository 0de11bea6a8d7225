' Shows the results of a CalHCC calculation in two tree views, one for each Status object the
' calculation exposes, and rebuilds a tree whenever its Status raises Change. Assigning
' Calculation rebinds both Status fields, so their Change handlers follow the new objects, and the
' calculation's DoClear event empties both trees. Label texts come from the shared Language object
' and are reloaded on its Changed event. Closing only hides the form unless DoClose is set; a real
' close saves the window bounds to Setting, and Load reads them back.
Imports SellaVia
Public Class frmStatus
    Private WithEvents _Status_MON As Status
    Private WithEvents _Status_END As Status

    Private WithEvents _Calculation As CalHCC
    ''' <summary>
    ''' Holds the percent labels at indices 0 to 11, matching the k loop in RefreshTreeView;
    ''' SetLanguage fills them from the keys StrStatus_1 to StrStatus_12.
    ''' </summary>
    Private _StrStatus(12) As String
    ''' <summary>
    ''' _spv(0) is the prefix for load case nodes and _spv(1) the text of the concrete section node.
    ''' </summary>
    Private _spv(2) As String
    Private _NodeExpandLevel As Integer
    ''' <summary>
    ''' Starts False, so a user close only hides the form until the owner sets DoClose.
    ''' </summary>
    Private _DoClose As Boolean = False
    Private WithEvents _Language As Language = Language.Obj
    Public Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal value As Boolean)
            _DoClose = value
        End Set
    End Property
    Public Property Calculation() As CalHCC
        Get
            Return _Calculation
        End Get
        Set(ByVal value As CalHCC)
            ' The value must not be Nothing, because its Status_MON is read at once. Since the
            ' fields are WithEvents, this assignment detaches the handlers from the previous
            ' Status objects and attaches them to the new ones.
            _Calculation = value
            _Status_MON = _Calculation.Status_MON
            _Status_END = _Calculation.Status_END
        End Set
    End Property

    Private Sub _Status_END_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Status_END.Change
        RefreshTreeView(TreeView_END, _Status_END)
    End Sub

    Private Sub _Status_MON_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Status_MON.Change
        RefreshTreeView(TreeView_MON, _Status_MON)
    End Sub

    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        Clear()
    End Sub

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        _spv(0) = "Lastfall"
        With _Language
            ' Strings are only read between Load and Clear, so every GetString call must stay
            ' inside this pair.
            .Load(Me.Name)
            Me.Text = .GetString("Caption")
            TabPage_END.Text = .GetString("TabPage_END")
            TabPage_MON.Text = .GetString("TabPage_MON")

            _spv(0) = .GetString("TVNode_LoadCase")
            _spv(1) = .GetString("StrStatus_C")

            For I As Integer = 1 To _StrStatus.GetUpperBound(0)
                _StrStatus(I - 1) = .GetString("StrStatus_" & I.ToString)
            Next
            .Clear()
        End With
    End Sub
    Private Sub Clear()
        TreeView_MON.Nodes.Clear()
        TreeView_END.Nodes.Clear()
    End Sub
    Private Sub RefreshTreeView(ByVal TrV As TreeView, ByVal St As Status)
        Dim N1, N2, N3, N4 As TreeNode
        With TrV
            ' The tree is rebuilt from scratch on every change, and BeginUpdate with EndUpdate
            ' stops it repainting for each added node.
            .BeginUpdate()
            .Nodes.Clear()
            ' The tree has four levels: this root, one node for each entry of St, one node for
            ' each load case numbered from 1, and then a concrete section node followed by the
            ' percent nodes. Image 1 marks a True status and image 2 a False one.
            N1 = .Nodes.Add("Status (" & St.SelectBolt & ")")
            If St.SumStatus Then
                N1.ImageIndex = 1
                N1.SelectedImageIndex = 1
            Else
                N1.ImageIndex = 2
                N1.SelectedImageIndex = 2
            End If
            For i As Integer = 0 To St.Count - 1
                N2 = N1.Nodes.Add(St(i).Caption)
                If St(i).SumStatus Then
                    N2.ImageIndex = 1
                    N2.SelectedImageIndex = 1
                Else
                    N2.ImageIndex = 2
                    N2.SelectedImageIndex = 2
                End If
                For j As Integer = 0 To St(i).Count - 1
                    N3 = N2.Nodes.Add(_spv(0) & " " & (j + 1).ToString)
                    If St(i)(j).SumStatus Then
                        N3.ImageIndex = 1
                        N3.SelectedImageIndex = 1
                    Else
                        N3.ImageIndex = 2
                        N3.SelectedImageIndex = 2
                    End If

                    N4 = N3.Nodes.Add(_spv(1))
                    ' A False concrete section uses image 3 rather than 2.
                    If St(i)(j).ConcreteSection Then
                        N4.ImageIndex = 1
                        N4.SelectedImageIndex = 1
                    Else
                        N4.ImageIndex = 3
                        N4.SelectedImageIndex = 3
                    End If

                    ' Each of the 12 values is a percentage, and zero or below adds no node. A
                    ' value of 87 gives "  87% " plus label k with image 1, while 112 gets image 2
                    ' because it exceeds 100.
                    For k As Integer = 0 To 11
                        If St(i)(j)(k) > 0 Then
                            N4 = N3.Nodes.Add((St(i)(j)(k)).ToString.PadLeft(4, " "c) & "% " & _StrStatus(k))
                            If St(i)(j)(k) <= 100 Then
                                N4.ImageIndex = 1
                                N4.SelectedImageIndex = 1
                            Else
                                N4.ImageIndex = 2
                                N4.SelectedImageIndex = 2
                            End If
                        End If
                    Next
                Next
            Next
            .ExpandAll()
            _NodeExpandLevel = 3
            ' After ExpandAll, this scrolls back so the root node is in view.
            N1.EnsureVisible()

            .EndUpdate()
        End With
    End Sub

    Private Sub frmStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each stored value defaults to the current bound, so the first run keeps the designer
        ' layout.
        Me.Left = CInt(Setting.GetValue(Me.Name, "Left", Me.Left))
        Me.Top = CInt(Setting.GetValue(Me.Name, "Top", Me.Top))
        Me.Height = CInt(Setting.GetValue(Me.Name, "Height", Me.Size.Height))
        Me.Width = CInt(Setting.GetValue(Me.Name, "Width", Me.Size.Width))
    End Sub

    Private Sub frmStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The numpad plus and minus keys. KeyPreview lets the form see them before
        ' the tree view does, and the level stays within 0 to 3.
        Select Case e.KeyValue
            Case Keys.Add
                If _NodeExpandLevel < 3 Then _NodeExpandLevel += 1
            Case Keys.Subtract
                If _NodeExpandLevel > 0 Then _NodeExpandLevel -= 1
        End Select
    End Sub

    Private Sub frmStatus_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling and hiding keeps the instance and its event bindings alive for reuse. The
        ' close only goes ahead when DoClose is True.
        If _DoClose = False Then
            e.Cancel = True
            Me.Hide()
        Else
            ' Bounds are saved only in the Normal state, because minimized or maximized bounds are
            ' not the size to restore.
            If Me.WindowState = FormWindowState.Normal Then
                Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
                Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
                Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
            End If
        End If
    End Sub
End Class
