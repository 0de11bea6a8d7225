' Shows the data of the bolt selected in a calculation as a text listing read from the fixed-width
' file dalnono.bib, and keeps a background bitmap that fills the picture box. Display stores the
' calculation. When it raises IsCalculated with a selected bolt, zeig_Bolzen finds that bolt's
' first record and rebuilds ListBox1; DoClear hides and empties the list. Localized headings come
' from the shared language object on load and on every language change. F1 opens a fixed help
' topic.
Option Explicit On

Imports System.Windows.Forms

Public Class frmSkizze

    ''' <summary>
    ''' Declared WithEvents, so assigning it in Display connects the IsCalculated and DoClear
    ''' handlers below to that calculation.
    ''' </summary>
    Private WithEvents _Calculation As CalHCC
    Private _bkBitmap AS Bitmap
    Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
    ''' <summary>
    ''' Seven localized texts (indices 0 to 6): 0 to 5 are section headings and 6 is the unit word
    ''' appended to the bolt count.
    ''' </summary>
    Private _txtData(6) As String

    Public ReadOnly Property bkBitmap As Bitmap
        Get
            Return _bkBitmap
        End Get
    End Property

    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Loads the string set stored under the form's name, reads the caption and keys txtData_1 to
    ''' txtData_7 into indices 0 to 6, then clears the loaded set.
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Me.Name)

            Me.Text = .GetString("Caption")

            For i As Integer = 0 To _txtData.GetUpperBound(0)
                _txtData(i) = .GetString("txtData_" & (i + 1).ToString)
            Next

            .Clear()
        End With
    End Sub

    Public Sub Display(ByVal Calculation As SellaVia.CalculationBasis)

        ' Replacing the calculation moves the event handlers to the new object, so only its events
        ' update the list.
        _Calculation = Calculation

        Me.Show()

    End Sub

#Region " Bolzen zeichen "
    '###########################################################################################################
    '
    ' Bolzen zeichen
    '###########################################################################################################

    Public Sub zeig_Bolzen(ByVal BName As String)

        ' Records in dalnono.bib are fixed-width: the name fills columns 0-24 and each following
        ' value has its own column range.
        Dim OneLine As String = Nothing
        Dim ObName As String

        ' Becomes 1 at the first record whose name matches, so only that first match is shown.
        Dim akttyp As Integer = 0
        ' A value of 2 adds the lines for h ef, k, d2, s min, c min, N Rk,p and gamma ms,hN; any
        ' other value shows only the common lines.
        Dim G1Iso As Integer = 0
        Dim Ro As Integer = 0
        Dim Hef As Single

        Try
            DalnonoBIB.Obj.Load(BName)

            ' File number 1 is closed in Finally on every path. Every field read assumes the
            ' record is at least 249 characters long (last field at columns 240 to 248).
            FileOpen(1, StartupPath & "dalnono.bib", OpenMode.Input)

            While EOF(1) = False
                Input(1, OneLine)
                ObName = OneLine.Substring(0, 25).Trim
                If (ObName = BName And akttyp = 0) Then
                    akttyp = 1
                    G1Iso = Val(OneLine.Substring(25, 10).Trim)
                    Ro = Val(OneLine.Substring(235, 5).Trim)

                    With Me.ListBox1.Items
                        .Clear()
                        .Add(_txtData(0))
                        .Add(" " & OneLine.Substring(0, 25).Trim)
                        .Add(" ")
                        .Add(_txtData(1))
                        .Add(" hn = " & OneLine.Substring(35, 10).Trim & " mm")
                        If (G1Iso = 2) Then
                            ' Effective depth is hn minus k, e.g. hn 100 and k 20 give h ef = 80.
                            ' Val returns 0 for text that does not start with a number.
                            Hef = Val(OneLine.Substring(35, 10).Trim) - Val(OneLine.Substring(45, 10).Trim)
                        End If
                        If (G1Iso = 2) Then .Add(" h ef = " & Str(Hef) & " mm")
                        If (G1Iso = 2) Then .Add(" k = " & OneLine.Substring(45, 10).Trim & " mm")
                        .Add(" d1 = " & OneLine.Substring(55, 10).Trim & " mm")
                        If (G1Iso = 2) Then .Add(" d2 = " & OneLine.Substring(65, 10).Trim & " mm")
                        .Add(" d3 = " & OneLine.Substring(185, 10).Trim & " mm")
                        .Add(" ")
                        .Add(_txtData(2))
                        .Add(" a = " & OneLine.Substring(205, 10).Trim & " mm")
                        If (G1Iso = 2) Then .Add(" s min = " & OneLine.Substring(75, 10).Trim & " mm")
                        If (G1Iso = 2) Then .Add(" c min = " & OneLine.Substring(85, 10).Trim & " mm")
                        .Add(" ")
                        .Add(_txtData(3))
                        .Add(" N Rk,s = " & OneLine.Substring(95, 10).Trim & " kN")
                        If (G1Iso = 2) Then .Add(" N Rk,p = " & OneLine.Substring(105, 10).Trim & " kN")
                        .Add(" V Rk,s = " & OneLine.Substring(115, 10).Trim & " kN")
                        .Add(" M Rk,s = " & OneLine.Substring(215, 10).Trim & " Nm")
                        .Add(" ")
                        .Add(_txtData(4))
                        .Add(" gamma mc,N = " & OneLine.Substring(125, 10).Trim)
                        .Add(" gamma mc,V = " & OneLine.Substring(135, 10).Trim)
                        .Add(" gamma ms,N = " & OneLine.Substring(145, 10).Trim)
                        .Add(" gamma ms,V = " & OneLine.Substring(155, 10).Trim)
                        If (G1Iso = 2) Then .Add(" gamma ms,hN = " & OneLine.Substring(165, 10).Trim)
                        .Add(" gamma s,hV = " & OneLine.Substring(175, 10).Trim)
                        .Add(" ")
                        .Add(_txtData(5) & " " & OneLine.Substring(240, 9).Trim & " mm")
                        ' The count is taken from columns 235 to 239 and followed by the seventh
                        ' localized text.
                        .Add(" n = " & OneLine.Substring(235, 5).Trim & " " & _txtData(6))
                    End With

                    Exit While

                End If

            End While

        Catch ex As Exception
            ' Any exception, such as a missing file or a short record, ends the search without a
            ' message, so the list can stay partly filled.
            OneLine = "Fehler"
        Finally
            FileClose(1)
        End Try

    End Sub
#End Region

    '###########################################################################################################
    '
    ' Fenster in der Mitte teilen
    '###########################################################################################################


    Private Sub frmSkizze_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Panel_Text.Width = 150
        SetLanguage()
    End Sub

    Private Sub frmSkizze_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' Setting the WithEvents field to Nothing detaches the Changed handler, so the shared
        ' language object no longer calls into the disposed form.
        _Language = Nothing
    End Sub

    Private Sub PBox_Skizze_Paint(sender As Object, e As PaintEventArgs) Handles PBox_Skizze.Paint
        ' The bitmap is stretched to the picture box's current size.
        e.Graphics.DrawImage(_bkBitmap, 0, 0, PBox_Skizze.Width, PBox_Skizze.Height)
    End Sub

    Private Sub PBox_Skizze_Resize(sender As Object, e As EventArgs) Handles PBox_Skizze.Resize
        ' The old bitmap is disposed before it is replaced, so each resize releases the previous
        ' one.
        If _bkBitmap IsNot Nothing Then _bkBitmap.Dispose()
        _bkBitmap = New Bitmap(PBox_Skizze.Width, PBox_Skizze.Height)
    End Sub

    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        ' Without a selected bolt the list keeps its current contents and visibility.
        If (_Calculation.SelectedBolt IsNot Nothing) Then
            ListBox1.Visible = True
            zeig_Bolzen(_Calculation.SelectedBolt.Caption)
        End If
    End Sub

    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Calculation.DoClear
        ListBox1.Visible = False
        ListBox1.Items.Clear()
    End Sub


    Private Sub frmSkizze_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                Help.ShowHelp(Me, _Language.HelpFile, HelpNavigator.TopicId, 1400.ToString())

        End Select
    End Sub

End Class
