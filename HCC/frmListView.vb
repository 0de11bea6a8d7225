' Shows the calculation's work files from the startup folder as a tree, with the selected file's
' text beside it. Each child node's text is also the file name, so RefreshTreeView, RefreshImage,
' RefreshText and FileDelete all depend on one shared list of names. A CalHCC assigned through
' Calculation drives updates: IsCalculated re-marks which files exist, and DoClear empties the
' viewer and deletes the files. Closing only hides the form until DoClose is True. Window bounds
' are kept through Setting under the form's name.
Imports System.IO
Imports SellaVia
Imports SellaVia.CalculationBasis

Public Class frmListView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Assigning the Calculation property attaches the IsCalculated and DoClear handlers below;
    ''' while it is Nothing, neither handler runs.
    ''' </summary>
    Private WithEvents _Calculation As CalHCC

    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj

    ''' <summary>
    ''' While False, closing the form hides it instead, so the owner sets DoClose to True before a
    ''' real close.
    ''' </summary>
    Private _DoClose As Boolean = False


#Region "Property"

    Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal Value As Boolean)
            _DoClose = Value
        End Set
    End Property

    Property Calculation() As CalHCC
        Get

            Return _Calculation
        End Get
        Set(ByVal Value As CalHCC)
            _Calculation = Value
        End Set
    End Property

#End Region

#Region "Event Handler"
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        RefreshImage()

    End Sub

    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles _Calculation.DoClear
        Clear()
    End Sub

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()

    End Sub

#End Region

    ''' <summary>
    ''' Loads the strings stored under this form's name, takes the caption, then clears the loaded
    ''' set from the shared language object.
    ''' </summary>
    Private Sub SetLanguage()
        Dim l As SellaVia.Language = _Language

        l.Load(Me.Name)

        Me.Text = l.GetString("Caption")

        l.Clear()
        l = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the same twenty files that RefreshTreeView lists; File.Delete does nothing when a
    ''' file is already absent, so a partly filled folder is cleared without error.
    ''' </summary>
    Sub FileDelete()
        File.Delete([Global].StartupPath & "control-mon.jgb")
        File.Delete([Global].StartupPath & "control-end.jgb")
        File.Delete([Global].StartupPath & "control-bp.jgb")
        File.Delete([Global].StartupPath & "Geom_mon")
        File.Delete([Global].StartupPath & "Geom_end")
        File.Delete([Global].StartupPath & "input")
        File.Delete([Global].StartupPath & "message-mon")
        File.Delete([Global].StartupPath & "message-end")
        File.Delete([Global].StartupPath & "Out_mon")
        File.Delete([Global].StartupPath & "Out_end")
        File.Delete([Global].StartupPath & "Print-mon")
        File.Delete([Global].StartupPath & "Print-end")
        File.Delete([Global].StartupPath & "section-bp")
        File.Delete([Global].StartupPath & "status-bp")
        File.Delete([Global].StartupPath & "status-mon")
        File.Delete([Global].StartupPath & "status-end")
        File.Delete([Global].StartupPath & "sucess-mon")
        File.Delete([Global].StartupPath & "sucess-end")
        File.Delete([Global].StartupPath & "VT-mon")
        File.Delete([Global].StartupPath & "VT-end")

    End Sub

    ''' <summary>
    ''' The files go first so that RefreshImage then marks every node as missing.
    ''' </summary>
    Private Sub Clear()
        RichTextBox1.Clear()
        FileDelete()
        RefreshImage()
    End Sub

    ''' <summary>
    ''' Marks each child of the root with image 1 when its file exists under the startup path and
    ''' image 2 when it does not; the tree is built on first use.
    ''' </summary>
    Private Sub RefreshImage()

        Dim c, i As Integer

        If TreeView1.Nodes.Count = 0 Then RefreshTreeView()

        ' Relies on the root being node 0 and holding all file nodes, as RefreshTreeView builds
        ' it; with only Out_mon present, for example, that node gets image 1 and the other
        ' nineteen get image 2.
        With (TreeView1.Nodes(0))
            c = .Nodes.Count - 1

            For i = 0 To c
                If File.Exists([Global].StartupPath & .Nodes(i).Text) = True Then
                    .Nodes(i).ImageIndex = 1
                    .Nodes(i).SelectedImageIndex = 1
                Else
                    .Nodes(i).ImageIndex = 2
                    .Nodes(i).SelectedImageIndex = 2
                End If
            Next

            ' Returning the selection to the root means that, when the selection changes,
            ' AfterSelect clears the text box instead of showing a file that may be gone.
            TreeView1.SelectedNode = TreeView1.Nodes(0)

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the fixed tree: one root with image 0 and one child per file name, in the same
    ''' order as FileDelete, so a name added here must also be added there to be cleared.
    ''' </summary>
    Private Sub RefreshTreeView()

        With (TreeView1)
            .Nodes.Clear()

            With .Nodes.Add("HCC")
                .ImageIndex = 0
                .SelectedImageIndex = 0

                With (.Nodes.Add("control-mon.jgb"))

                End With

                With (.Nodes.Add("control-end.jgb"))

                End With

                With (.Nodes.Add("control-bp.jgb"))

                End With

                With (.Nodes.Add("Geom_mon"))

                End With

                With (.Nodes.Add("Geom_end"))

                End With

                With (.Nodes.Add("input"))

                End With

                With (.Nodes.Add("message-mon"))

                End With

                With (.Nodes.Add("message-end"))

                End With

                With (.Nodes.Add("Out_mon"))

                End With

                With (.Nodes.Add("Out_end"))

                End With

                With (.Nodes.Add("Print-mon"))

                End With

                With (.Nodes.Add("Print-end"))

                End With

                With (.Nodes.Add("section-bp"))

                End With

                With (.Nodes.Add("status-bp"))

                End With

                With (.Nodes.Add("status-mon"))

                End With

                With (.Nodes.Add("status-end"))

                End With

                With (.Nodes.Add("sucess-mon"))

                End With

                With (.Nodes.Add("sucess-end"))

                End With

                With (.Nodes.Add("VT-mon"))

                End With

                With (.Nodes.Add("VT-end"))

                End With
            End With
            .ExpandAll()

        End With


    End Sub

    ''' <summary>
    ''' Each stored bound falls back to the current designer value when no setting exists yet.
    ''' </summary>
    Private Sub frmListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = Setting.GetValue(Me.Name, "Left", Me.Left)
        Me.Top = Setting.GetValue(Me.Name, "Top", Me.Top)
        Me.Height = Setting.GetValue(Me.Name, "Height", Me.Size.Height)
        Me.Width = Setting.GetValue(Me.Name, "Width", Me.Size.Width)

        ' set image in treeview
        RefreshImage()

        SetLanguage()
    End Sub


    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        ' The root stands for no file, so selecting it shows an empty box and the plain caption.
        If Not (TreeView1.Nodes(0) Is e.Node) Then
            RefreshText()
        Else
            RichTextBox1.Clear()
            Me.Text = "ListView"
        End If


    End Sub

    Private Sub RefreshText()
        RichTextBox1.Clear()

        With TreeView1


            ' If the file has gone since the icons were set, only the caption is reset and the box
            ' stays empty.
            If File.Exists([Global].StartupPath & .SelectedNode.Text) = True Then
                RichTextBox1.LoadFile(([Global].StartupPath & .SelectedNode.Text), RichTextBoxStreamType.PlainText)

                Me.Text = "ListView" & " - " & .SelectedNode.Text
            Else
                Me.Text = "ListView"
            End If


        End With
    End Sub

    Private Sub frmListView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If _DoClose = False Then
            e.Cancel = True
            Me.Hide()
        Else
            ' Bounds are saved only in the normal state, so a minimized or maximized size never
            ' replaces the last normal position.
            If WindowState = FormWindowState.Normal Then
                Setting.SetValue(Me.Name, "Left", Me.Left.ToString)
                Setting.SetValue(Me.Name, "Top", Me.Top.ToString)
                Setting.SetValue(Me.Name, "Height", Me.Height.ToString)
                Setting.SetValue(Me.Name, "Width", Me.Width.ToString)
            End If
        End If
    End Sub

    Private Sub RichTextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        ' Alt+E opens the selected node's file in Notepad when the file exists; the Using block
        ' releases only the Process object, not the running editor.
        If e.Alt And e.KeyCode = Keys.E Then
            If System.IO.File.Exists([Global].StartupPath & TreeView1.SelectedNode.Text) = True Then
                Using iProcess As New Process
                ' Quoted, so a space or (under Mono) a backslash in the path reaches the editor unchanged.
                iProcess.StartInfo.Arguments = """" & [Global].StartupPath & TreeView1.SelectedNode.Text & """"
                iProcess.StartInfo.FileName = "notepad.exe"
                iProcess.Start()
                End Using
            End If

        End If

    End Sub
End Class
