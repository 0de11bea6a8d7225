' Shows the results of a bolt calculation for the selected bolt, for both the MONTAGE and
' END_CONDITION result sets. For each set it shows status icons per load case and summary labels,
' draws a sketch on the picture box of the frmSkizze form, and renders a table of percentages into
' a bitmap. The form learns of results through the DoClear and IsCalculated events of the
' calculation passed to Display. IsCalculated fills the icons, then selects the END radio button,
' whose handler sets up the sketch and builds the table; the MON button switches both to the
' MONTAGE set. SetLanguage caches localised strings in two arrays that the icon tooltips and table
' headers read.
Imports System.Math
Imports SellaVia
Imports SellaVia.Language
Imports SellaVia.Math_Extension

Public Class frmResult

#Region "Declarations"

    Public Status_m(12, 3) As Integer
    Public Status_e(12, 3) As Integer

    ''' <summary>
    ''' Declared WithEvents so that the DoClear and IsCalculated handlers below receive this
    ''' calculation's events; Display assigns it.
    ''' </summary>
    Private WithEvents _Calculation As CalHCC

    ''' <summary>
    ''' Must be assigned before the form loads, because Load builds _Graphic on this form's
    ''' Pbox_Skizze.
    ''' </summary>
    Private _frmSkizze As frmSkizze
    Private ToolTipTextIsVisible As Boolean = False
    Private _MsgText As String = String.Empty

    Private WithEvents _Language As Language = Language.Obj
    Private _Graphic As Graphic_Geom

    ''' <summary>
    ''' SetLanguage fills indices 0 to 27. Indices 0 to 10 label the MON icons, 11 to 21 the END
    ''' icons, 22 and 23 are status prefixes, and 24 to 27 are the tooltips of the four summary
    ''' labels.
    ''' </summary>
    Private _txtStatus(28) As String
    ''' <summary>
    ''' Holds one header per table column, indices 0 to 12, for the 13 columns that NewTable
    ''' creates.
    ''' </summary>
    Private _TabStatus(13) As String

#End Region

#Region "Properties"

    Property frmSkizze() As frmSkizze
        Get
            Return _frmSkizze
        End Get
        Set(ByVal value As frmSkizze)
            _frmSkizze = value
        End Set
    End Property

#End Region

#Region "Language Event"

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        With _Language

            .Load(Name)

            Me.Text = .GetString("Caption")
            Me.RBtn_MON.Text = .GetString("btn_MON")
            Me.RBtn_END.Text = .GetString("btn_END")

            ' GetUpperBound is 28, so key txtStatus_i for i from 1 to 28 goes to index i - 1, and
            ' the last slot stays empty.
            For i = 1 To _txtStatus.GetUpperBound(0)
                _txtStatus(i - 1) = .GetString("txtStatus_" & i.ToString)
            Next
            ' In the same way, TabStatus_1 to TabStatus_13 go to indices 0 to 12.
            For i = 1 To _TabStatus.GetUpperBound(0)
                _TabStatus(i - 1) = .GetString("TabStatus_" & i.ToString)
            Next

            'Toltips Last MON
            ToolTip1.SetToolTip(Me.lbl_DefLoadCase_MON, _txtStatus(24))
            ToolTip1.SetToolTip(Me.lbl_DefLoadCase_END, _txtStatus(25))
            ToolTip1.SetToolTip(Me.lbl_Failure_MON, _txtStatus(26))
            ToolTip1.SetToolTip(Me.lbl_Failure_END, _txtStatus(27))

            ' The strings are needed only as copies, already held in the arrays and tooltips
            ' above.
            .Clear()
        End With
    End Sub

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Storing the calculation hooks up its events, so results arrive later through IsCalculated
    ''' rather than here.
    ''' </summary>
    Public Sub Display(ByVal Calculation As CalculationBasis)
        _Calculation = Calculation
        Show()
    End Sub

    Private Sub frmResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grafik initialisieren
        _Graphic = New Graphic_Geom(_frmSkizze.Pbox_Skizze)

        PictureBox1.Visible = False
        Label1.Visible = True

        ' Starts with every icon neutral and every summary label set to "-/-" until results
        ' arrive.
        Call del_stat()

        ' There is nothing to switch between until IsCalculated finds a selected bolt.
        RBtn_MON.Enabled = False
        RBtn_END.Enabled = False

    End Sub

    Private Sub SetStatusPicture(ByVal PicBox As PictureBox, ByVal StatusValue As Integer)

        Dim i As Integer
        Dim txtStatus_K As Byte

        'image of Stage
        '--------------

        Select Case StatusValue
            ' Image 2 is the neutral icon that del_stat also uses; up to 100 percent takes image
            ' 0, above takes image 1.
            Case 0
                PicBox.Image = ImageList1.Images(2)
            ' Negative values land here as well, because this case is tested before Is > 100.
            Case Is <= 100
                PicBox.Image = ImageList1.Images(0)
            Case Is > 100
                PicBox.Image = ImageList1.Images(1)
        End Select

        'ToolTip
        '-------
        i = Convert.ToInt32(PicBox.Name.Substring(PicBox.Name.Length - 2)) - 1
        ' The tooltip index is the number in the last two characters of the control name minus
        ' one, plus 11 for names containing "e_". So e_PictureBox09 gives 8 + 11 = 19, and
        ' m_PictureBox01 gives 0. A name not ending in two digits makes Convert throw.
        txtStatus_K = 0 : If PicBox.Name.IndexOf("e_") > -1 Then txtStatus_K = 11

        If StatusValue = 0 Then
            ToolTip1.SetToolTip(PicBox, _txtStatus(i + txtStatus_K) & RTFText.cCrLf & _txtStatus(22))
        Else
            ' A status of 85 gives the icon label, a line break, _txtStatus(23), then " 85 %".
            ToolTip1.SetToolTip(PicBox, _txtStatus(i + txtStatus_K) & RTFText.cCrLf & _txtStatus(23) & StatusValue.ToString(" 0") & " %")
        End If

    End Sub

    ''' <summary>
    ''' Load creates _Graphic, so the check skips this handler if a clear arrives before the form
    ''' has loaded; Invalidate forces the sketch to repaint empty.
    ''' </summary>
    Private Sub _Calculation_DoClear(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        'neu einrichten der Grafik
        If _Graphic IsNot Nothing Then
            _Graphic.Clear()
            _Graphic.SetCoverFree()
            _frmSkizze.PBox_Skizze.Invalidate()
        End If
    End Sub


    ''' <summary>
    ''' Does nothing when there is no selected bolt; the table and radio buttons stay as they were.
    ''' </summary>
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        Try
            With _Calculation
                If .SelectedBolt IsNot Nothing Then
                    Label1.Visible = False
                    PictureBox1.Visible = True

                    _Graphic.SetCover(frmSkizze.PBox_Skizze)
                    With .SelectedBolt.MONTAGE
                        ' Status Can
                        SetStatusPicture(m_PictureBox01, .Status_LoadCase(0))
                        SetStatusPicture(m_PictureBox02, .Status_LoadCase(1))
                        SetStatusPicture(m_PictureBox03, .Status_LoadCase(2))
                        SetStatusPicture(m_PictureBox04, .Status_LoadCase(3))
                        SetStatusPicture(m_PictureBox05, .Status_LoadCase(4))
                        SetStatusPicture(m_PictureBox06, .Status_LoadCase(5))
                        SetStatusPicture(m_PictureBox07, .Status_LoadCase(6))
                        SetStatusPicture(m_PictureBox08, .Status_LoadCase(7))
                        ' Load case index 8 is skipped here, in the END block and in NewTable, so
                        ' the eleven icons map to cases 0 to 7 and 9 to 11.
                        SetStatusPicture(m_PictureBox09, .Status_LoadCase(9))
                        SetStatusPicture(m_PictureBox10, .Status_LoadCase(10))
                        SetStatusPicture(m_PictureBox11, .Status_LoadCase(11))

                        ' The failure mode and load case are zero-based in the results and shown
                        ' one-based.
                        lbl_Failure_MON.Text = (.Definitive_FailureMode + 1).ToString
                        lbl_DefLoadCase_MON.Text = (.Definitive_LoadCase + 1).ToString
                    End With

                    With .SelectedBolt.END_CONDITION
                        ' Status Can
                        SetStatusPicture(e_PictureBox01, .Status_LoadCase(0))
                        SetStatusPicture(e_PictureBox02, .Status_LoadCase(1))
                        SetStatusPicture(e_PictureBox03, .Status_LoadCase(2))
                        SetStatusPicture(e_PictureBox04, .Status_LoadCase(3))
                        SetStatusPicture(e_PictureBox05, .Status_LoadCase(4))
                        SetStatusPicture(e_PictureBox06, .Status_LoadCase(5))
                        SetStatusPicture(e_PictureBox07, .Status_LoadCase(6))
                        SetStatusPicture(e_PictureBox08, .Status_LoadCase(7))
                        SetStatusPicture(e_PictureBox09, .Status_LoadCase(9))
                        SetStatusPicture(e_PictureBox10, .Status_LoadCase(10))
                        SetStatusPicture(e_PictureBox11, .Status_LoadCase(11))

                        lbl_Failure_END.Text = (.Definitive_FailureMode + 1).ToString
                        lbl_DefLoadCase_END.Text = (.Definitive_LoadCase + 1).ToString
                    End With

                    RBtn_MON.Enabled = True
                    RBtn_END.Enabled = True

                    ' Setting Checked to a value it already holds raises no CheckedChanged, so a
                    ' repeat calculation with END selected calls the handler directly to rebuild
                    ' the sketch and table.
                    If RBtn_END.Checked Then
                        RBtn_END_CheckedChanged(Me, EventArgs.Empty)
                    Else
                        RBtn_END.Checked = True
                    End If

                End If
            End With

        Catch ex As Exception
            ' Any failure while filling the display is shown with the form caption instead of
            ' escaping the event.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' löschen der Status Icons. beim Start
    Sub del_stat()
        Dim ct As Control

        ' Only picture boxes directly inside Panel1 are reset; this is how the status icons are
        ' reached.
        For Each ct In Me.Panel1.Controls
            If TypeOf ct Is PictureBox Then
                DirectCast(ct, PictureBox).Image = Me.ImageList1.Images(2)
                Me.ToolTip1.SetToolTip(ct, "")
            End If
        Next

        lbl_DefLoadCase_MON.Text = "-/-"
        lbl_DefLoadCase_END.Text = "-/-"
        lbl_Failure_MON.Text = "-/-"
        lbl_Failure_END.Text = "-/-"

    End Sub

    ''' <summary>
    ''' Draws a table with 13 columns and one header row plus one row per result. It draws into a
    ''' new bitmap that replaces the image of PictureBox1.
    ''' </summary>
    Private Sub NewTable(ByVal SelectedBoltResults As Selected_Bolt_Results)

        Dim Tab As New SellaVia.Table
        Dim b As Bitmap
        Dim gr As Graphics

        Tab.Font = TabPanel.Font

        'Kopfdaten
        With Tab
            ' Each row is 35 pixels high and the width is fixed at 507; the header row is enlarged
            ' below to 130 pixels to make room for vertical text.
            .Init(0, 0, 507, (SelectedBoltResults.Result.Count + 1) * 35, 13, SelectedBoltResults.Result.Count + 1)
            .FixedCols = 0
            .RowHeight(0) = 130
            .ColorFixed = Color.FromArgb(192, 192, 255)

            ' The bitmap is 10 pixels larger than the table in each direction, so the outer grid
            ' lines are not clipped.
            b = New Bitmap(CInt(.Width + 10), CInt(.Height + 10))
            gr = Graphics.FromImage(b)
            gr.Clear(Color.White)

            .Draw(gr)

            .AlignText = Table.eAlignText.BottomToTop
            .StrFormat.Alignment = Drawing.StringAlignment.Near

            For i As Integer = 0 To .Cols - 1
                .TextMatrix(gr, 0, i, Me._TabStatus(i))
            Next

            ' Vertikalen Text Mittig einrichten
            .AlignText = Table.eAlignText.LeftToRight
            .StrFormat.Alignment = Drawing.StringAlignment.Center

            ' Beschreibung Zeilenachse
            For i As Integer = 1 To .Rows - 1

                .TextMatrix(gr, i, 0, i.ToString())

                'wird Selektierter Schrauben Berechneter Lastfall
                If (i - 1) = SelectedBoltResults.Definitive_LoadCase Then .SelectRow(gr, i)

                ' Compares references: the MONTAGE set has no exploitation value, so column 1
                ' shows "-" for it.
                If SelectedBoltResults Is _Calculation.SelectedBolt.MONTAGE Then
                    .TextMatrix(gr, i, 1, "-")
                Else
                    .TextMatrix(gr, i, 1, SelectedBoltResults.Result(i - 1).Reinforcement.Exploitation.ToString("0") & " %")
                End If

                'Status
                For k As Integer = 1 To 8
                    .TextMatrix(gr, i, k + 1, SelectedBoltResults.Status(i - 1)(k - 1).ToString("0") & " %")
                Next k
                ' Columns 10 to 12 take status indices 9 to 11, skipping index 8 as the icons do.
                ' For example, row 3, column 10 shows Status(2)(9).
                For k As Integer = 9 To .Cols - 2
                    .TextMatrix(gr, i, k + 1, SelectedBoltResults.Status(i - 1)(k).ToString("0") & " %")
                Next k

            Next

        End With

        ' The previous bitmap is disposed only after the picture box has its new image, so the box
        ' never holds a disposed image.
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = b
        If oldImage IsNot Nothing Then oldImage.Dispose()
        gr.Dispose()

        'Anpassung an Bitmap
        PictureBox1.Height = b.Height
        PictureBox1.Width = b.Width

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is unchecked, so work is done only for the button
    ''' that became checked.
    ''' </summary>
    Private Sub RBtn_MON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn_MON.CheckedChanged
        If RBtn_MON.Checked Then

            If _Graphic IsNot Nothing Then _Graphic.Clear()

            _Graphic.Init(_Calculation.SelectedBolt.Caption, _Calculation.SelectedBolt.MONTAGE.Geometry_LoadCase, False)

            Call NewTable(_Calculation.SelectedBolt.MONTAGE)

        End If
    End Sub

    Private Sub RBtn_END_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn_END.CheckedChanged
        If RBtn_END.Checked Then

            If _Graphic IsNot Nothing Then _Graphic.Clear()

            ' Reloads the sketch and table from the END_CONDITION set of the currently selected
            ' bolt.
            _Graphic.Init(_Calculation.SelectedBolt.Caption, _Calculation.SelectedBolt.END_CONDITION.Geometry_LoadCase, False)

            Call NewTable(_Calculation.SelectedBolt.END_CONDITION)

        End If
    End Sub

#End Region

End Class
