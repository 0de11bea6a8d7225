' Lays out and draws the printed result report for an anchor calculation in millimetre units on a
' shared PageFrame, which tracks the current row, page and position. Init must supply the printer
' and the PageFrame before Draw runs or the language changes. Calculation and PartsList supply the
' data, PrintOptions selects the sections, and PageType chooses what is drawn. A Result page shows
' input values, then static results with per-load-case details and zero-line plans, then overview
' graphics; a PartsList page shows only the parts list. Most blocks drawn here are painted only
' when the current row falls on the frame's page, while their row advances still happen, so
' pagination has to come out the same on every pass. Texts are loaded into string arrays by
' SetLanguage when the shared language object raises Changed, and Count reports the page of the
' last row after a pass.
Option Explicit On 

Imports System.ComponentModel
Imports System.Drawing.Rectangle
Imports ViewGraphic
Imports SellaVia
Imports SellaVia.Language
Imports System
Imports System.Reflection.Assembly
Imports System.Drawing.Imaging
Imports SellaVia.DEV
Imports System.Windows.Forms.Application
Imports System.Convert

Public Class PageResult

  ''' <summary>
  ''' Signature of the heading writer that OutResult calls before each load case. Draw_Statics
  ''' points it at the assembly (M) or end-condition (E) variant, so one OutResult body serves both
  ''' result sets.
  ''' </summary>
  Private Delegate Sub HeadingDetailResultsHandler(ByVal g As Graphics, ByVal Text As String)

  ''' <summary>
  ''' Selects what Draw lays out. Result draws the input values, the statics and the graphics, in
  ''' that order, each continuing at the row where the previous one stopped. PartsList draws only
  ''' the parts list tables.
  ''' </summary>
  Enum ePageTape
    Result
    PartsList
  End Enum

  Private _ClientBounds As RectangleF = New RectangleF

  Private Const _Space As Integer = 70
  ''' <summary>
  ''' Printer whose MarginBounds decide in Draw whether the landscape handling is applied; it is set
  ''' only through Init.
  ''' </summary>
  Private _Printer As Print_PHYSICAL
  ''' <summary>
  ''' Page on which the last laid-out row fell after the latest Draw. It starts at 1, so Count reads
  ''' 1 before any pass has run.
  ''' </summary>
  Private _Count As Integer = 1
  Private _Calculation As CalHCC
  Private _PartsList As PartsList
  Private _PrintOptions As PrintOption = New PrintOption
  Private _PageFrame As PageFrame
  ''' <summary>
  ''' Height in millimetres of one table row. The table methods divide the free space below the
  ''' current Y by it to find how many rows fit, and multiply by it to size each table chunk.
  ''' </summary>
  Private Const _h_Row As Single = 6
  Private _PageType As ePageTape = ePageTape.Result
  ''' <summary>
  ''' Shared between the two pictures in Draw_Input: it is set when the system overview picture is
  ''' painted and reused for the coordinate-system picture. It starts as the identity matrix and
  ''' keeps its last value on passes where the overview is not painted.
  ''' </summary>
  Private _ColorMatrix As ColorMatrix = New ColorMatrix
  ''' <summary>
  ''' Shared language object; its Changed event triggers SetLanguage, which refills every text array
  ''' below.
  ''' </summary>
  Dim WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj
  ''' <summary>
  ''' Assigned by Draw_Statics immediately before each OutResult call; OutResult invokes it without
  ''' checking for Nothing.
  ''' </summary>
  Private HeadingDetailResults As HeadingDetailResultsHandler

#Region "Language"

  ''' <summary>
  ''' Filled by SetLanguage from numbered resource keys. Most loops run from 1 to the upper bound
  ''' and store key n in slot n - 1, so _Caption(2) receives Caption_1 and Caption_2 in slots 0 and
  ''' 1.
  ''' </summary>
  Private _Caption(2) As String
  Private _txt(60) As String
  Private _TabStatus(13) As String

  Private _txtMainSec(7) As String
  Private _txtSec(13) As String
  Private _txtRes(19) As String
  Private _txtStatus(2) As String

  Private _txtGraphic(4) As String
  Private _txtTopic(3) As String

  Private _txtPartsList(1) As String
  Private _txtPartsList_Pos_Caption As String
  Private _txtPartsList_Pos_Col(6) As String

  Private _txtPartsList_SumHAB_Caption As String
  Private _txtPartsList_SumHAB_Col(2) As String

  Private _txtPartsList_SumHCC_Caption As String
  Private _txtPartsList_SumHCC_Col(2) As String

  Private Sub _Language_Changed(Sender As Object, e As EventArgs) Handles _Language.Changed
    SetLanguage()
  End Sub

  ''' <summary>
  ''' Loads four resource sections in turn: Result, frmResult, frmResultView and PageFrame. It
  ''' clears the language object between them, so each GetString reads from the section just loaded.
  ''' It also writes the PageFrame heading texts, so Init must have set _PageFrame before Changed
  ''' fires; otherwise those assignments fail on Nothing.
  ''' </summary>
  Private Sub SetLanguage()
    Dim Lang = _Language
    Dim i As Integer

    Lang.Load("Result")

    For i = 1 To _Caption.GetUpperBound(0)
      _Caption(i - 1) = Lang.GetString("Caption_" & i.ToString)
    Next

    ' _txt receives txt_1 to txt_60 in slots 0 to 59, so code that prints _txt(52) shows the text
    ' of key txt_53.
    For i = 1 To _txt.GetUpperBound(0)
      _txt(i - 1) = Lang.GetString("txt_" & i.ToString)
    Next

    For i = 1 To _txtGraphic.GetUpperBound(0)
      _txtGraphic(i - 1) = Lang.GetString("txtGraphic_" & i.ToString)
    Next

    ' Unlike its neighbours, this loop runs from 0 and fills every slot: txtTopic_1 to txtTopic_4
    ' land in slots 0 to 3. That makes _txtTopic(3), used for the last heading in Draw_Input,
    ' available.
    For i = 0 To _txtTopic.GetUpperBound(0)
      _txtTopic(i) = Lang.GetString("txtTopic_" & (i + 1).ToString)
    Next

    For i = 1 To _txtPartsList.GetUpperBound(0)
      _txtPartsList(i - 1) = Lang.GetString("txtPartsList_" & i.ToString)
    Next
    ' The column keys of this group have no underscore before the number (txtPartsList_Pos_Col1
    ' and so on), unlike the array keys above.
    _txtPartsList_Pos_Caption = Lang.GetString("txtPartsList_Pos_Caption")
    For i = 1 To _txtPartsList_Pos_Col.GetUpperBound(0)
      _txtPartsList_Pos_Col(i - 1) = Lang.GetString("txtPartsList_Pos_Col" & i.ToString)
    Next

    _txtPartsList_SumHAB_Caption = Lang.GetString("txtPartsList_SumHAB_Caption")
    For i = 1 To _txtPartsList_SumHAB_Col.GetUpperBound(0)
      _txtPartsList_SumHAB_Col(i - 1) = Lang.GetString("txtPartsList_SumHAB_Col" & i.ToString)
    Next

    _txtPartsList_SumHCC_Caption = Lang.GetString("txtPartsList_SumHCC_Caption")
    For i = 1 To _txtPartsList_SumHCC_Col.GetUpperBound(0)
      _txtPartsList_SumHCC_Col(i - 1) = Lang.GetString("txtPartsList_SumHCC_Col" & i.ToString)
    Next

#Region "frmResult (tmr)"

    ' Clearing before each Load keeps keys of the Result section from being looked up in place of
    ' frmResult keys.
    Lang.Clear()
    Lang.Load("frmResult")

    ' TabStatus_1 to TabStatus_13 fill slots 0 to 12, one header for each of the 13 columns of the
    ' table drawn in NewTable. OutResult also uses slot 0 as the prefix of each load-case heading.
    For i = 1 To _TabStatus.GetUpperBound(0)
      _TabStatus(i - 1) = Lang.GetString("TabStatus_" & i.ToString)
    Next

#End Region

#Region "frmResultView (tmr)"

    Lang.Clear()
    Lang.Load("frmResultView")

    For i = 1 To _txtMainSec.GetUpperBound(0)
      _txtMainSec(i - 1) = Lang.GetString("txtMainSec_" & i.ToString)
    Next

    For i = 1 To _txtSec.GetUpperBound(0)
      _txtSec(i - 1) = Lang.GetString("txtSec_" & i.ToString)
    Next

    ' Uses the same txt_n keys as _txt, but from the frmResultView section, so _txtRes(0) and
    ' _txt(0) hold different texts.
    For i = 1 To _txtRes.GetUpperBound(0)
      _txtRes(i - 1) = Lang.GetString("txt_" & i.ToString)
    Next

    For i = 1 To _txtStatus.GetUpperBound(0)
      _txtStatus(i - 1) = Lang.GetString("txtStatus_" & i.ToString)
    Next

#End Region
    ' The PageFrame section provides the page header captions for project, project number, page,
    ' position and date.
    Lang.Clear()
    Lang.Load("PageFrame")
    _PageFrame.Project_Heading = Lang.GetString("Project")
    _PageFrame.ProNr_Heading = Lang.GetString("ProNr")
    _PageFrame.Side_Heading = Lang.GetString("Side")
    _PageFrame.Pos_Heading = Lang.GetString("Pos")
    _PageFrame.Date_Heading = Lang.GetString("Date")
    Lang.Clear()
    ' Only the local reference is cleared; the _Language field and its event subscription stay in
    ' place.
    Lang = Nothing
  End Sub

#End Region

  ''' <summary>
  ''' Page of the last row laid out by the most recent Draw; callers can read it after a pass to
  ''' learn how many pages the report needs.
  ''' </summary>
  ReadOnly Property Count As Integer
    Get
      Return _Count
    End Get
  End Property

  Property Calculation As CalHCC
    Get
      Return _Calculation
    End Get
    Set(value As CalHCC)
      _Calculation = value
    End Set
  End Property

  Property PartsList As PartsList
    Get
      Return _PartsList
    End Get
    Set(value As PartsList)
      _PartsList = value
    End Set
  End Property

  ''' <summary>
  ''' The options instance is created with this object and not replaced here; Draw reads its flags
  ''' on every pass.
  ''' </summary>
  ReadOnly Property PrintOptions As PrintOption
    Get
      Return _PrintOptions
    End Get
  End Property

  Property PageType As ePageTape
    Get
      Return _PageType
    End Get
    Set(value As ePageTape)
      _PageType = value
    End Set
  End Property

  ''' <summary>
  ''' Must run before Draw and before the language changes. It stores the printer and the shared
  ''' page frame whose row, page and position every drawing method below reads and advances.
  ''' </summary>
  Sub Init(ByRef Printer As Print_PHYSICAL, PFrame As PageFrame)
    _Printer = Printer
    _PageFrame = PFrame
  End Sub

  ''' <summary>
  ''' Sets millimetre units at scale 1, applies the printer's landscape handling, and clips to the
  ''' frame's client area. It then lays out the sections chosen by PageType and finally records in
  ''' _Count the page on which the layout ended.
  ''' </summary>
  Sub Draw(g As Graphics, Page As Integer)

    g.PageUnit = GraphicsUnit.Millimeter
    g.PageScale = 1
    ' A landscape frame is wider than high; unlike PageSettings.Landscape this needs no printer.
    If _Printer.MarginBounds.Width > _Printer.MarginBounds.Height Then
      _Printer.Drive270(g)
    End If

    ' Everything painted after this point is cut to the frame's client area.
    g.SetClip(_PageFrame.ClientBound)

    Try
      ' Order matters for Result: statics and graphics start at the row where the previous section
      ' left the frame.
      Select Case _PageType
        Case ePageTape.Result
          Draw_Input(g, Page)
          Draw_Statics(g, Page)
          Draw_Graphics(g, Page)
        Case ePageTape.PartsList
          Draw_PartsList(g, Page)
      End Select
    Catch ex As Exception
      Throw
    End Try

    ' Row is now the last row used. If that row lands on page 3, for example, Count becomes 3.
    _Count = _PageFrame.PageOfRow(_PageFrame.Row)

  End Sub

  ''' <summary>
  ''' Draws the summary table of one bolt result with one row per load case, split over pages. Each
  ''' chunk repeats the header row and holds as many cases as fit. Column 0 shows MorE plus the
  ''' 1-based case number, column 1 the reinforcement exploitation (a dash for the MONTAGE result),
  ''' and the remaining columns the status percentages.
  ''' </summary>
  Private Sub NewTable(g As Graphics, SelectedBoltResults As Selected_Bolt_Results, MorE As String)
    ' The local copy of the field lets the rest of the method read the frame without Me.
    Dim _PageFrame As PageFrame = Me._PageFrame
    Dim Table As Table = New Table

    Table.Font = _PageFrame.Font
    Table.LineWidth = 0.25
    Table.FixedCols = 0
    Table.ColorFixed = Color.FromArgb(192, 192, 255)
    Table.OptimizedForFax = _PrintOptions.OptimizedForFax
    Table.ColorBlackWhite = _PrintOptions.ColorBlackWhite

    Dim CountOutResults As Integer
    Dim I1 As Integer = 0
    Dim I2 As Integer = SelectedBoltResults.Result.Count - 1
    ' Rows that fit = floor((bottom of client area - current Y - combined header height) / 6 mm) -
    ' 5. Example: top 20, height 250, Y 100 and header 6 give floor(164 / 6) = 27, minus 5 = 22
    ' rows.
    Dim TempMaxLineInX As Integer = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y - Table.HeadColCombineHeight) / _h_Row)) - 5

    ' If not even one row fits, the table starts on a new page and the capacity is recomputed from
    ' the new current Y.
    If TempMaxLineInX < 1 Then
      _PageFrame.NewPage()
      TempMaxLineInX = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y - Table.HeadColCombineHeight) / _h_Row)) - 5
    End If
    Dim LineInX As Integer

    Do Until I1 > I2

      LineInX = Math.Min(TempMaxLineInX, I2 - I1)
      ' When the remaining cases I1 to I2 do not all fit, the chunk ends TempMaxLineInX rows after
      ' I1; otherwise it ends at I2. Example: 31 cases (I2 = 30) with 22 rows free give cases 0 to
      ' 21 first, then 22 to 30 on the next page.
      If TempMaxLineInX <= I2 - I1 Then
        LineInX = TempMaxLineInX + I1 - 1
      Else
        LineInX = I2
      End If

      ' The row count is the chunk length plus one header row; cases 0 to 21 give 23 rows of 6 mm
      ' each. The 13 columns match the 13 filled _TabStatus headers.
      Table.Init(_PageFrame.ClientBound.Left + 1, _PageFrame.Current.Y, _PageFrame.ClientBound.Width - 2, _h_Row * (LineInX + 2 - I1), 13, LineInX + 2 - I1)
      ' The header row is 30 mm plus the combined-header strip, leaving room for the vertical
      ' column titles.
      Table.RowHeight(0) = 30 + Table.HeadColCombineHeight

      ' Group header A sits over column 1 only, and B spans columns 2 to 12.
      Table.AddHeadColCombine(1, 1, "A")
      Table.AddHeadColCombine(2, 12, "B")

      ' The table is painted only when the current row is on the page being rendered. Its Top and
      ' Height are still set by Init, so the row update after the loop is the same on every pass.
      If _PageFrame.Page = _PageFrame.PageOfRow(_PageFrame.Row) Then

        Table.Draw(g)

        ' Column titles are written bottom to top, and each value row below is then written left
        ' to right and centred.
        Table.AlignText = Table.eAlignText.BottomToTop
        Table.StrFormat.Alignment = StringAlignment.Near
        For K1 As Integer = 0 To Table.Cols - 1
          Table.TextMatrix(g, 0, K1, _TabStatus(K1))
        Next

        Table.AlignText = Table.eAlignText.LeftToRight
        Table.StrFormat.Alignment = StringAlignment.Center
        For K As Integer = I1 To LineInX
          ' Case K maps to table row K + 1 - I1, so the first case of every chunk sits directly
          ' under the header.
          CountOutResults = K + 1 - I1
          Table.TextMatrix(g, CountOutResults, 0, MorE & Convert.ToString(K + 1))

          ' Definitive_LoadCase is a 0-based case index; its row is highlighted with SelectRow.
          If K = SelectedBoltResults.Definitive_LoadCase Then
            Table.SelectRow(g, CountOutResults)
          End If

          ' This is a reference comparison: only the MONTAGE result object gets the dash in column
          ' 1.
          If SelectedBoltResults Is _Calculation.SelectedBolt.MONTAGE Then
            Table.TextMatrix(g, CountOutResults, 1, "-")
          Else
            Table.TextMatrix(g, CountOutResults, 1, SelectedBoltResults.Result(K).Reinforcement.Exploitation.ToString("0") & " %")
          End If

          ' Columns 2 to 9 take Status entries 0 to 7. The next loop puts entries 9 to 11 into
          ' columns 10 to 12, so entry 8 is not shown in this table.
          For K1 As Integer = 1 To 8
            Table.TextMatrix(g, CountOutResults, K1 + 1, SelectedBoltResults.Status(K)(K1 - 1).ToString("0") & " %")
          Next
          For K1 As Integer = 9 To Table.Cols - 2
            Table.TextMatrix(g, CountOutResults, K1 + 1, SelectedBoltResults.Status(K)(K1).ToString("0") & " %")
          Next
        Next K

      End If

      ' More cases remain: start a new page and continue with the case after the last one printed.
      ' The capacity is recomputed here without subtracting the header strip height.
      If LineInX < I2 Then
        _PageFrame.NewPage()
        TempMaxLineInX = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 5
        I1 = LineInX + 1
      Else
        I1 = _Calculation.DataLoadTable.Count + 1
        Exit Do
      End If
    Loop

    ' Moves the row cursor to just below the last chunk, so the following text starts under the
    ' table.
    _PageFrame.SetRowAtCurrentY(Table.Top + Table.Height)

  End Sub

  ''' <summary>
  ''' Draw Result Values
  ''' </summary>
  Private Sub OutText_PartResults(g As Graphics, PartResult As PartResults_OutResult, Optional CrLf As Boolean = True)
    ' Each label is written with False, and its value is then written at x = 70 on the same
    ' _PageFrame.Row, so label and value share one line. Four such lines show action and capacity
    ' in kN with two decimals, exploitation in whole percent, and the status.
    With PartResult
      _PageFrame.OutTextRow(g, "     " & _txtRes(0), False)
      _PageFrame.OutTextRow(g, 70, _PageFrame.Row, " : " & .Action.ToString("0.00") & " kN")
      _PageFrame.OutTextRow(g, "     " & _txtRes(1), False)
      _PageFrame.OutTextRow(g, 70, _PageFrame.Row, " : " & .Capacity.ToString("0.00") & " kN")
      _PageFrame.OutTextRow(g, "     " & _txtRes(2), False)
      _PageFrame.OutTextRow(g, 70, _PageFrame.Row, " : " & .Exploitation.ToString("0") & " %")
      _PageFrame.OutTextRow(g, "     " & _txtRes(3), False)
      ' A True status prints _txtStatus(0) and a False status prints _txtStatus(1); OutResult uses
      ' the same pair for every pass/fail line it writes.
      If .Status = True Then
        _PageFrame.OutTextRow(g, 70, _PageFrame.Row, " : " & _txtStatus(0))
      Else
        _PageFrame.OutTextRow(g, 70, _PageFrame.Row, " : " & _txtStatus(1))
      End If
    End With
    ' Callers pass False when they add further lines to the block before the blank separator row.
    If CrLf Then
      _PageFrame.OutTextRow()
    End If
  End Sub

  ''' <summary>
  ''' Maps the calculation's norm to its printed name. Any other norm value returns Nothing, which
  ''' string concatenation and String.Format print as empty text.
  ''' </summary>
  Private Function GetNormText() As String
    Select Case _Calculation.Norm
      Case Data_Element.eNorm.DIN
        Return "DIN 1045-1"
      Case Data_Element.eNorm.EC2_GER
        Return "EC2-D"
      Case Data_Element.eNorm.EC2_ITA
        Return "EC2-ITA"
    End Select
    Return Nothing
  End Function

  Private Sub OutResult(g As Graphics, Page As Integer, SelectedBoltResults As Selected_Bolt_Results, MorE As String)
    ' ----------------------------------------------------------------
    ' Beschreibung : Ausgabe der ErgebnisWerte
    ' Parameter    : Graphics, Bolt-Definition, E or M 
    ' ----------------------------------------------------------------
    Dim TabStart As Integer
    Dim TabMax As Integer
    ' With DeterminantLoadCase only the decisive case is printed. Otherwise every case from 0 to
    ' Result.Count - 1 is printed, in order.
    If _PrintOptions.DeterminantLoadCase Then
      TabStart = SelectedBoltResults.Definitive_LoadCase
      TabMax = SelectedBoltResults.Definitive_LoadCase
    Else
      TabStart = 0
      TabMax = SelectedBoltResults.Result.Count - 1
    End If

    Dim LCResult As LoadCase_OutResult
    With _PageFrame
      For K As Integer = TabStart To TabMax

        ' An exception anywhere in one case is caught by the empty Catch at the end of the loop
        ' body. It ends that case's output, and the loop moves on to the next K.
        Try

        ' The heading writer chosen by Draw_Statics prints the case number 1-based; for example K
        ' = 0 of the MONTAGE result appears as "M1".
        HeadingDetailResults.Invoke(g, " - " & _TabStatus(0) & " " & MorE & Convert.ToString(K + 1))

        LCResult = SelectedBoltResults.Result(K)

          If LCResult.Reinforcement.Exists = True Then
            .OutTextRowf(g, "</bold/" & _txtMainSec(0) & "/>")
            .OutTextRowf(g, "</ita/" & _txtSec(0) & "/>")
            Dim tmpNorm As String = GetNormText()
            Dim STemp As String
            If LCResult.Reinforcement.Status Then
              STemp = ": " & _txtRes(3) & " " & _txtStatus(0)
            Else
              STemp = ": " & _txtRes(3) & " " & _txtStatus(1)
            End If
            ' _txt(52) holds the text of key txt_53; the line joins it with the norm name and the
            ' reinforcement status.
            .OutTextRowf(g, _txt(52) & " " & tmpNorm & " " & STemp)
            .OutTextRow()
          End If

          .OutTextRowf(g, "</bold/" & _txtMainSec(1) & "/>")
          ' Every check block below follows the same rule: it is printed only when its Exists flag
          ' is True. A section heading such as this one is printed even if none of its checks
          ' exist.
          If LCResult.PULL_SteelBreakdown.Exists = True Then
            .OutTextRowf(g, "</ita/" & _txtSec(1) & "/>")
            OutText_PartResults(g, LCResult.PULL_SteelBreakdown)
          End If
          If LCResult.PULL_PullOut.Exists = True Then
            .OutTextRowf(g, "</ita/" & _txtSec(2) & "/>")
            OutText_PartResults(g, LCResult.PULL_PullOut)
          End If


          If LCResult.PULL_localConcreteFail_edgenear_anchorage.Exists = True Then
            .OutTextRowf(g, "</ita/" & _txtSec(6) & "/>")
            ' The edge-near check adds its Orientation text after _txt(11) before the usual four
            ' result lines.
            .OutTextRow(g, _txt(11) & " " & LCResult.PULL_localConcreteFail_edgenear_anchorage.Orientation)
            OutText_PartResults(g, LCResult.PULL_localConcreteFail_edgenear_anchorage)
          End If

          If LCResult.PULL_AnchorageLength.Exists = True Then

            With LCResult.PULL_AnchorageLength
              _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(5) & "/>")
              _PageFrame.OutTextRow(g, _txtRes(4))
              ' Lengths use one decimal and are padded to 11 characters, so the good and bad
              ' values of the following lines line up in columns.
              _PageFrame.OutTextRow(g, "      " & _txtRes(5) & .ExistingLength.ToString("0.0").PadLeft(11))
              ' When IsHook is False, the end anchorage values (good / bad) are printed, plus the
              ' lap values if present; otherwise the hook values labelled _txtRes(17) and
              ' _txtRes(18) are printed instead.
              If .IsHook = False Then
                _PageFrame.OutTextRow(g, _txtRes(6))
                _PageFrame.OutTextRow(g, "      " & _txtRes(7) & .EndAnchorage_Good.ToString("0.0").PadLeft(11) & " /" & .EndAnchorage_Bad.ToString("0.0").PadLeft(11))
                ' The lap line is printed only when both the good and the bad lap values are zero
                ' or greater.
                If .LappedReinforcementBars_Good >= 0 And .LappedReinforcementBars_Bad >= 0 Then
                  _PageFrame.OutTextRow(g, _txtRes(8))
                  _PageFrame.OutTextRow(g, "      " & _txtRes(9) & .LappedReinforcementBars_Good.ToString("0.0").PadLeft(11) & " /" & .LappedReinforcementBars_Bad.ToString("0.0").PadLeft(11))
                End If

              Else
                _PageFrame.OutTextRow(g, _txtRes(17))
                _PageFrame.OutTextRow(g, "      " & _txtRes(18) & .HookReinforcementBars_Good.ToString("0.0").PadLeft(11) & " /" & .HookReinforcementBars_Bad.ToString("0.0").PadLeft(11))
              End If
              _PageFrame.OutTextRow(g, "      " & _txtRes(10) & .Exploitation.ToString("0.0").PadLeft(11) & " %")
              If .Status = True Then
                _PageFrame.OutTextRow(g, _txtRes(3) & " : " & _txtStatus(0))
              Else
                _PageFrame.OutTextRow(g, _txtRes(3) & " : " & _txtStatus(1))
              End If

              ' Both tests compare against possibleBondLength. End anchorage over the limit prints
              ' note _txt(26); otherwise, existing length over the limit prints _txt(27). Both
              ' follow with _txt(37) and _txt(38). When both exceed, the first test wins.
              If .EndAnchorage_Good > _Calculation.possibleBondLength Then
                _PageFrame.OutTextRowf(g, "</ita/" & _txt(26) & "/>")
                _PageFrame.OutTextRowf(g, "</ita/" & _txt(37) & "/>")
                _PageFrame.OutTextRowf(g, "</ita/" & _txt(38) & "/>")
              ElseIf .ExistingLength > _Calculation.possibleBondLength Then
                _PageFrame.OutTextRowf(g, "</ita/" & _txt(27) & "/>")
                _PageFrame.OutTextRowf(g, "</ita/" & _txt(37) & "/>")
                _PageFrame.OutTextRowf(g, "</ita/" & _txt(38) & "/>")
              End If
            End With

            _PageFrame.OutTextRow()
          End If

          If LCResult.PULL_ConcreteFail_WITHOUT_Reinforcement.Exists = True Then
            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(9) & "/>")
            OutText_PartResults(g, LCResult.PULL_ConcreteFail_WITHOUT_Reinforcement)
          End If

          If LCResult.PULL_ConcreteFail_WITH_Reinforcement.Exists = True Then
            With LCResult.PULL_ConcreteFail_WITH_Reinforcement
              _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(10) & "/>")
              ' False suppresses the blank row, so the count, diameter and length lines join the
              ' block before one shared blank row.
              OutText_PartResults(g, LCResult.PULL_ConcreteFail_WITH_Reinforcement, False)
              _PageFrame.OutTextRow(g, "     " & _txtRes(12) & " : " & .Count)
              _PageFrame.OutTextRow(g, "     " & _txtRes(13) & " : " & "Ø" & .Diameter & " mm")
              _PageFrame.OutTextRow(g, "     " & _txtRes(14) & " : " & .Length & " mm")
              _PageFrame.OutTextRow()
            End With
          End If

          If LCResult.PULL_Concrete.Exists = True Then
            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(11) & "/>")
            OutText_PartResults(g, LCResult.PULL_Concrete)
          End If

          ' The inline tab tags at 30, 60 and 85 put two name = value pairs on each line, all with
          ' two decimals. The bold heading _txtMainSec(2) is printed only when this block exists.
          If LCResult.PULL_CC_ConcreteFail_PULL.Exists = True Then
            With LCResult.PULL_CC_ConcreteFail_PULL
              _PageFrame.OutTextRowf(g, "</bold/" & _txtMainSec(2) & "/>")
              _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(3) & "/>")
              _PageFrame.OutTextRowf(g, "     h_ef [mm] </tab[30]/>= " & .h_ef.ToString("0.00") & " </tab[60]/>f_cc [N/mm²] </tab[85]/>= " & .f_cc.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     N_Rk,c^0 [kN] </tab[30]/>= " & .N_Rk_c0.ToString("0.00") & " </tab[60]/>A_c,N [mm²] </tab[85]/>= " & .A_c_N.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     A_c,N^0 [mm²] </tab[30]/>= " & .A_c_N0.ToString("0.00") & " </tab[60]/>c [mm] </tab[85]/>= " & .c.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     c_cr,N [mm] </tab[30]/>= " & .c_cr_N.ToString("0.00") & " </tab[60]/>S_cr,N [mm] </tab[85]/>= " & .S_cr_N.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_s,N </tab[30]/>= " & .psi_s_N.ToString("0.00") & " </tab[60]/>psi_ec1,N </tab[85]/>= " & .psi_ec1_N.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_ec2,N </tab[30]/>= " & .psi_ec2_N.ToString("0.00") & " </tab[60]/>psi_re,N </tab[85]/>= " & .psi_re_N.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_ucr,N </tab[30]/>= " & .psi_ucr_N.ToString("0.00") & " </tab[60]/>gamma_M,c </tab[85]/>= " & .gamma_M_c.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     N_R,c^g [kN] </tab[30]/>= " & .N_R_cg.ToString("0.00") & " </tab[60]/>N_S,d^g [kN] </tab[85]/>= " & .N_S_dg.ToString("0.00"))
            End With
            _PageFrame.OutTextRow()
          End If

          If LCResult.PULL_CC_localConcreteFail_edgenear_anchorage.Exists = True Then
            With LCResult.PULL_CC_localConcreteFail_edgenear_anchorage
              ' The orientation is appended to the italic subheading of the edge-near check.
              _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(8) & " " & .Orientation & "/>")
              _PageFrame.OutTextRowf(g, "     h_ef [mm] </tab[30]/>= " & .h_ef.ToString("0.00") & " </tab[60]/>f_cc [N/mm²] </tab[85]/>= " & .f_cc.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     A_c,Nb [mm²] </tab[30]/>= " & .A_c_Nb.ToString("0.00") & " </tab[60]/>A_c,Nb^0   [mm²] </tab[85]/>= " & .A_c_Nb0.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     c_1 [mm] </tab[30]/>= " & .c_1.ToString("0.00") & " </tab[60]/>d_1 [mm] </tab[85]/>= " & .d_1.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_s,Nb </tab[30]/>= " & .psi_s_Nb.ToString("0.00") & " </tab[60]/>psi_ec1,N </tab[85]/>= " & .psi_ec1_Nb.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_ec2,Nb </tab[30]/>= " & .psi_ec2_Nb.ToString("0.00") & " </tab[60]/>gamma_M,c </tab[85]/>= " & .gamma_M_c.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     N_R,cb [kN] </tab[30]/>= " & .N_R_cb.ToString("0.00") & " </tab[60]/>N_S,d^g [kN] </tab[85]/>= " & .N_S_dg.ToString("0.00"))
            End With
            _PageFrame.OutTextRow()
          End If

          _PageFrame.OutTextRowf(g, "</bold/" & _txtMainSec(3) & "/>")
          If LCResult.SHEAR_SteelBreakdown.Exists = True Then
            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(1) & "/>")
            OutText_PartResults(g, LCResult.SHEAR_SteelBreakdown)
          End If

          If LCResult.SHEAR_ConcreteFail_TurnedAwaySide.Exists = True Then
            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(4) & "/>")
            OutText_PartResults(g, LCResult.SHEAR_ConcreteFail_TurnedAwaySide)
          End If

          If LCResult.SHEAR_BackingReinforcement.Exists = True Then
            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(12) & "/>")
            ' The orientation of the backing reinforcement is printed after _txtRes(15), before
            ' its steel check and its diameter and length.
            _PageFrame.OutTextRow(g, _txtRes(15) & " " & LCResult.SHEAR_BackingReinforcement.Orientation)

            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(1) & "/>")
            OutText_PartResults(g, LCResult.SHEAR_BackingReinforcement, False)
            _PageFrame.OutTextRow(g, "     " & _txtRes(13) & " : " & "Ø" & LCResult.SHEAR_BackingReinforcement.Diameter & " mm")
            _PageFrame.OutTextRow(g, "     " & _txtRes(14) & " : " & LCResult.SHEAR_BackingReinforcement.Length & " mm")
            ' The _txtRes(16) line shows the orientation with its sign flipped. If the text
            ' contains "-", every "-" becomes "+"; otherwise every "+" becomes "-". For example,
            ' "A-" prints as "A+" and "A+" as "A-".
            If LCResult.SHEAR_BackingReinforcement.Orientation.IndexOf("-"c) >= 0 Then
              _PageFrame.OutTextRow(g, String.Format(_txtRes(16), LCResult.SHEAR_BackingReinforcement.Orientation.Replace("-"c, "+"c)))
            Else
              _PageFrame.OutTextRow(g, String.Format(_txtRes(16), LCResult.SHEAR_BackingReinforcement.Orientation.Replace("+"c, "-"c)))
            End If
            _PageFrame.OutTextRow()
          End If

          If LCResult.SHEAR_ConcreteBorderFail.Exists = True Then
            _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(7) & " " & LCResult.SHEAR_ConcreteBorderFail.Orientation & "/>")
            OutText_PartResults(g, LCResult.SHEAR_ConcreteBorderFail)
          End If

          ' The layout depends on the edge distance c. A negative c leaves the c row out and pairs
          ' the remaining values from c_cr,N onward. Otherwise c leads the list, shifting each
          ' value one slot, so V_S,d^h ends alone on the last line.
          If LCResult.SHEAR_CC_ConcreteFail.Exists = True Then
            With LCResult.SHEAR_CC_ConcreteFail
              _PageFrame.OutTextRowf(g, "</bold/" & _txtMainSec(2) & "/>")
              _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(4) & "/>")
              _PageFrame.OutTextRowf(g, "     h_ef [mm] </tab[30]/>= " & .h_ef.ToString("0.00") & " </tab[60]/>f_cc [N/mm²] </tab[85]/>= " & .f_cc.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     A_c,N [mm²] </tab[30]/>= " & .A_c_N.ToString("0.00") & " </tab[60]/>A_c,N^0 [mm²] </tab[85]/>= " & .A_c_N0.ToString("0.00"))
              If .c < 0 Then
                _PageFrame.OutTextRowf(g, "     c_cr,N [mm] </tab[30]/>= " & .c_cr_N.ToString("0.00") & " </tab[60]/>S_cr,N [mm] </tab[85]/>= " & .S_cr_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     psi_s,N </tab[30]/>= " & .psi_s_N.ToString("0.00") & " </tab[60]/>psi_ec1,N  </tab[85]/>= " & .psi_ec1_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     psi_ec2,N </tab[30]/>= " & .psi_ec2_N.ToString("0.00") & " </tab[60]/>psi_re,N </tab[85]/>= " & .psi_re_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     psi_ucr,N </tab[30]/>= " & .psi_ucr_N.ToString("0.00") & " </tab[60]/>gamma_M,c </tab[85]/>= " & .gamma_M_c.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     V_R,c1^h [kN] </tab[30]/>= " & .V_R_c1h.ToString("0.00") & " </tab[60]/>V_S,d^h [kN] </tab[85]/>= " & .V_S_dh.ToString("0.00"))
              Else
                _PageFrame.OutTextRowf(g, "     c [mm] </tab[30]/>= " & .c.ToString("0.00") & " </tab[60]/>c_cr,N [mm] </tab[85]/>= " & .c_cr_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     S_cr,N [mm] </tab[30]/>= " & .S_cr_N.ToString("0.00") & " </tab[60]/>psi_s,N </tab[85]/>= " & .psi_s_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     psi_ec1,N </tab[30]/>= " & .psi_ec1_N.ToString("0.00") & " </tab[60]/>psi_ec2,N </tab[85]/>= " & .psi_ec2_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     psi_re,N </tab[30]/>= " & .psi_re_N.ToString("0.00") & " </tab[60]/>psi_ucr,N </tab[85]/>= " & .psi_ucr_N.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     gamma_M,c </tab[30]/>= " & .gamma_M_c.ToString("0.00") & " </tab[60]/>V_R,c1^h [kN] </tab[85]/>= " & .V_R_c1h.ToString("0.00"))
                _PageFrame.OutTextRowf(g, "     V_S,d^h [kN] </tab[30]/>= " & .V_S_dh.ToString("0.00"))
              End If
            End With
            _PageFrame.OutTextRow()
          End If

          ' The edge failure block under the shear conditions prints the orientation in its
          ' heading and the two-column parameter list.
          If LCResult.SHEAR_CC_ConcreteBorderFail.Exists = True Then
            With LCResult.SHEAR_CC_ConcreteBorderFail
              _PageFrame.OutTextRowf(g, "</ita/" & _txtSec(7) & " " & .Orientation & "/>")
              _PageFrame.OutTextRowf(g, "     l_f [mm] </tab[30]/>= " & .l_f.ToString("0.00") & " </tab[60]/>d_nom [mm] </tab[85]/>= " & .d_nom.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     c_1 [mm] </tab[30]/>= " & .c_1.ToString("0.00") & " </tab[60]/>f_cc [N/mm²] </tab[85]/>= " & .f_cc.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     V_Rk,c^0 [kN] </tab[30]/>= " & .V_Rk_c0.ToString("0.00") & " </tab[60]/>A_c,V [mm²] </tab[85]/>= " & .A_c_V.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     A_c,V^0 [mm²] </tab[30]/>= " & .A_c_V0.ToString("0.00") & " </tab[60]/>psi_s,V </tab[85]/>= " & .psi_s_V.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_h,V </tab[30]/>= " & .psi_h_V.ToString("0.00") & " </tab[60]/>psi_a,V </tab[85]/>= " & .psi_a_V.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     psi_ec,V </tab[30]/>= " & .psi_ec_V.ToString("0.00") & " </tab[60]/>psi_ucr,V </tab[85]/>= " & .psi_ucr_V.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     gamma_M,c </tab[30]/>= " & .gamma_M_c.ToString("0.00") & " </tab[60]/> V_R,c^h </tab[85]/>= " & .V_R_ch.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     V_S,d^h [kN] </tab[30]/>= " & .V_S_dh.ToString("0.00"))
            End With
            _PageFrame.OutTextRow()
          End If

          If LCResult.Bending.Exists = True Then
            With LCResult.Bending
              _PageFrame.OutTextRowf(g, "</bold/" & _txtMainSec(4) & "/>")
              _PageFrame.OutTextRowf(g, "     N_Sd/N_Rd,S </tab[30]/>= " & .N_Sd__N_Rd_S.ToString("0.00"))
              _PageFrame.OutTextRowf(g, "     M_Sd/M_Rd,S </tab[30]/>= " & .M_Sd__M_Rd_S.ToString("0.00"))
              Dim v As Char
              ' The unrounded sum is compared with 1: 0.85 gives "<", 1.2 gives ">", and exactly 1
              ' gives "=". Because the sum is printed rounded to two decimals, 0.999 appears as
              ' "1.00 < 1.00".
              Select Case .N_M_S_D
                Case Is < 1
                  v = "<"c
                Case Is > 1
                  v = ">"c
                Case Else
                  v = "="c
              End Select
              ' Format(1, "0.00") prints the limit 1.00 with the current culture's decimal
              ' separator, matching the value before it.
              _PageFrame.OutTextRow(g, "     (N_Sd/N_Rd,S)+(M_Sd/M_Rd,S) = " & .N_M_S_D.ToString("0.00") & " " & v & " " & Format(1, "0.00"))

              _PageFrame.OutTextRowf(g, "     " & _txtRes(2) & "</tab[40]/> : " & .Exploitation.ToString("0") & " %")
              If .Status = True Then
                _PageFrame.OutTextRowf(g, "     " & _txtRes(3) & "</tab[40]/> : " & _txtStatus(0))
              Else
                _PageFrame.OutTextRowf(g, "     " & _txtRes(3) & "</tab[40]/> : " & _txtStatus(1))
              End If

            End With
            _PageFrame.OutTextRow()

          End If

          If LCResult.Pull_ShearPull_Interaction.Exists = True Then
            With LCResult.Pull_ShearPull_Interaction
              _PageFrame.OutTextRowf(g, "</bold/" & _txtMainSec(5) & "/>")
              _PageFrame.OutTextRow(g, "     N_Sd^h/N_Rd^h= " & .N_Sdh.ToString("0.00") & " / " & .N_Rdh.ToString("0.00") & " =" & .N_S_D.ToString("0.00"))
              _PageFrame.OutTextRow(g, "     V_Sd^h/V_Rd^h= " & .V_Sdh.ToString("0.00") & " / " & .V_Rdh.ToString("0.00") & " =" & .V_S_D.ToString("0.00"))
              Dim v As Char
              ' Same relation rule as the bending check, applied to the interaction sum with
              ' exponent 1.5.
              Select Case .N_V_S_D
                Case Is < 1
                  v = "<"c
                Case Is > 1
                  v = ">"c
                Case Else
                  v = "="c
              End Select
              _PageFrame.OutTextRow(g, "     (N_Sd^h/N_Rd^h)^1.5+(V_Sd^h/V_Rd^h)^1.5 = " & .N_V_S_D.ToString("0.00") & " " & v & " " & Format(1, "0.00"))
              _PageFrame.OutTextRowf(g, "     " & _txtRes(2) & "</tab[40]/> : " & .Exploitation.ToString("0") & " %")
              If .Status = True Then
                _PageFrame.OutTextRowf(g, "     " & _txtRes(3) & "</tab[40]/> : " & _txtStatus(0))
              Else
                _PageFrame.OutTextRowf(g, "     " & _txtRes(3) & "</tab[40]/> : " & _txtStatus(1))
              End If
            End With
            _PageFrame.OutTextRow()
          End If

          ' The overall result of the load case is always printed, using the same label and value
          ' layout as OutText_PartResults.
          .OutTextRowf(g, "</bold/" & _txtMainSec(6) & "/>")
          .OutTextRow(g, "     " & _txtRes(3), False)
          If LCResult.Status = True Then
            .OutTextRow(g, 70, .Row, " : " & _txtStatus(0))
          Else
            .OutTextRow(g, 70, .Row, " : " & _txtStatus(1))
          End If
          .OutTextRow()

          ' The zero-line plan uses the geometry of the same case K and closes the case's output
          ' block.
          Draw_Zeroline(g, Page, SelectedBoltResults.Geometry(K))
      Catch

      End Try
        Next K

    End With

  End Sub

  ''' <summary>
  ''' Paints a light box one row high across the client width, inset 0.2 mm on each side and ending
  ''' at Current.Y. It then writes the text in bold, followed by a blank row. The box is painted
  ''' only on the page being rendered, while the text calls run on every pass, so rows advance the
  ''' same way either way.
  ''' </summary>
  Private Sub Draw_HeadingFrame(g As Graphics, text As String)

    With _PageFrame
      Dim X1 As Single = .ClientBound.X
      Dim Y1 As Single = .Current.Y - .HeightRow

      If .Page = .PageOfRow(.Row) Then
        g.FillRectangle(New System.Drawing.SolidBrush(Color.WhiteSmoke), X1 + 0.2F, Y1, .ClientBound.Width - 0.4F, .HeightRow)
        g.DrawRectangle(New System.Drawing.Pen(Color.Black, 0.2F), X1 + 0.2F, Y1, .ClientBound.Width - 0.4F, .HeightRow)
      End If

      .OutTextRowf(g, " </BOLD/" & text & "/>  ")
      .OutTextRow()
    End With
  End Sub

  ''' <summary>
  ''' Heading for assembly load cases: _txtTopic(2), the assembly label _txt(12) and the case text
  ''' passed by OutResult. Its signature matches the delegate type.
  ''' </summary>
  Private Sub Draw_HeadingDetailResults_M(g As Graphics, ByVal Text As String)
    With _PageFrame
      Draw_HeadingFrame(g, " " & _txtTopic(2) & " : " & _txt(12) & " " & Text & "  ")
    End With
  End Sub

  ''' <summary>
  ''' Heading for end-condition load cases: like the assembly variant, but with the end-condition
  ''' label _txt(13).
  ''' </summary>
  Private Sub Draw_HeadingDetailResults_E(g As Graphics, ByVal Text As String)
    With _PageFrame
      Draw_HeadingFrame(g, " " & _txtTopic(2) & " : " & _txt(13) & " " & Text & "  ")
    End With
  End Sub

  ''' <summary>
  ''' Runs only when the Statics option is set. It prints the heading, the selected bolt and the
  ''' summary tables for MONTAGE (M) and END_CONDITION (E), then the norm notes. Next come the
  ''' detailed results for M and for E, with the heading delegate switched before each, and finally
  ''' the minimum and maximum anchor forces.
  ''' </summary>
  Private Sub Draw_Statics(g As Graphics, Page As Integer)

    If _PrintOptions.Statics Then
      With _PageFrame
        ' Leaves four empty rows between the input section and this heading.
        .Row += 4

        Draw_HeadingFrame(g, " " & _txtTopic(1) & "  ")

        .OutTextRowf(g, "</UNL/" & _txt(24) & "/> " & ":" & "     " & _Calculation.SelectedBolt.Caption)

        .OutTextRow()

        .OutTextRow(g, _txt(12))
        ' MONTAGE results are labelled "M" and END_CONDITION results "E" in both the summary
        ' tables and the detailed results.
        NewTable(g, _Calculation.SelectedBolt.MONTAGE, "M")

        .OutTextRow()

        .OutTextRow()
        .OutTextRow(g, _txt(13))

        NewTable(g, _Calculation.SelectedBolt.END_CONDITION, "E")
        .OutTextRow()

        .OutTextRow(g, String.Format(_txt(53), GetNormText()))

        .OutTextRow(g, _txt(54))
        .OutTextRow(4)

        ' The delegate must be set before OutResult runs, because OutResult invokes it for every
        ' case it prints.
        HeadingDetailResults = New HeadingDetailResultsHandler(AddressOf Draw_HeadingDetailResults_M)
        OutResult(g, Page, _Calculation.SelectedBolt.MONTAGE, "M")

        HeadingDetailResults = New HeadingDetailResultsHandler(AddressOf Draw_HeadingDetailResults_E)
        OutResult(g, Page, _Calculation.SelectedBolt.END_CONDITION, "E")

        ' With fewer than 6 rows left, the anchor-force block starts on a new page, keeping its
        ' heading and lines together.
        If .RowDistanceToPageEnd < 6 Then
          .NewPage()
        End If

        Draw_HeadingFrame(g, " " & _txtTopic(2) & " : " & _txt(55))

        .OutTextRow(g, _txt(56))
        .OutTextRow()
        ' The tab tag at 50 aligns the min and max values; "N1" prints one decimal with group
        ' separators.
        .OutTextRowf(g, _txt(57) & " " & _Calculation.MinAnchorFores.Caption & ": </TAB[" & 50 & "]/>min N</BOT/d/> = " & _Calculation.MinAnchorFores.Value.ToString("N1") & " kN")
        .OutTextRowf(g, _txt(57) & " " & _Calculation.MaxAnchorFores.Caption & ": </TAB[" & 50 & "]/>max N</BOT/d/> = " & _Calculation.MaxAnchorFores.Value.ToString("N1") & " kN")
      End With
    End If

  End Sub

  ''' <summary>
  ''' For one load case, draws the zero-line plan in the left half of the client area. To its right
  ''' it lists the tension and compression resultants with their positions and every anchor force.
  ''' It then pads the block so it uses at least 17 rows.
  ''' </summary>
  Private Sub Draw_Zeroline(g As Graphics, Page As Integer, LCGeometry As LoadCase_Geometry)

    Dim X1, Y1 As Single
    With LCGeometry
      Dim Ii As Integer
      With _PageFrame

        Try
          Dim LeftPLAN As Single = 20
          Dim HeightPALN As Single = 12 * .HeightRow
          Dim WidthPlanView As Single = .ClientBound.Width / 2
          ' Starts a new page when fewer than 14 rows remain, or fewer than 11 plus half the
          ' anchor count. CInt rounds halves to even, so 7 anchors give 14.5, which becomes 14,
          ' and 8 anchors give 15.
          If .RowDistanceToPageEnd < 14 _
            Or .RowDistanceToPageEnd < CInt(11 + (LCGeometry.AnchorForce.Count / 2)) Then
            .NewPage()
          End If

          ' Ii keeps the start row so the padding at the end can measure how many rows the block
          ' used.
          Ii = .Row

          If .Page = .PageOfRow(.Row) Then

            Dim _Viewport As New vp_Viewport
            _Viewport.OptimizedForFax = _PrintOptions.OptimizedForFax
            _Viewport.ColorBlackWhite = _PrintOptions.ColorBlackWhite
            _Viewport.SetMargin(1, 1)
            _Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
            _Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM

            'Draw Plan_NL
            WidthPlanView = .ClientBound.Width / 2 - LeftPLAN
            ' The plan starts at the left edge two rows below the current Y. It is 12 rows high
            ' and half the client width minus 20 mm wide.
            X1 = .ClientBound.Left
            Y1 = .Current.Y + 2 * .HeightRow
            Dim PLAN_NL As New RGraphicPLAN_NL
            PLAN_NL.Viewport = _Viewport
            ' All three plans in this class are prepared in the same order: SetValue,
            ' Viewport.Size, Viewport.Reset, Reset, then Print.
            PLAN_NL.SetValue(_Calculation.SelectedBolt.Caption, LCGeometry)
            PLAN_NL.Viewport.Size(X1, Y1, WidthPlanView, HeightPALN, False)
            PLAN_NL.Viewport.Reset()
            PLAN_NL.Reset()
            PLAN_NL.Print(g)
          End If

          ' The text column starts 20 mm to the right of the plan width.
          X1 = WidthPlanView + LeftPLAN
          .SetRowAtCurrentY(.Current.Y)

          ' False keeps the underlined title on the same line as the text written at X1.
          .OutTextRowf(g, "</UNL/" & _txt(33) & "/>", False)
          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/>" & _txtGraphic(3) & " :")
          ' Entry 0 of TensileCompression and TenCompPoint is printed as Z and entry 1 as D, each
          ' with its x and y position in whole millimetres.
          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/>" & _txtGraphic(0) & "</TAB[" & (X1 + 20).ToString("0") & "]/>Z = " & (LCGeometry.TensileCompression(0)).ToString("0.00") & " kN")
          .OutTextRowf(g, "</TAB[" & (X1 + 20).ToString("0") & "]/>x = " & (LCGeometry.TenCompPoint(0).X).ToString("0") & " mm")
          .OutTextRowf(g, "</TAB[" & (X1 + 20).ToString("0") & "]/>y = " & (LCGeometry.TenCompPoint(0).Y).ToString("0") & " mm")
          .OutTextRow()

          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/>" & _txtGraphic(1) & "</TAB[" & (X1 + 20).ToString("0") & "]/>D = " & (LCGeometry.TensileCompression(1)).ToString("0.00") & " kN")
          .OutTextRowf(g, "</TAB[" & (X1 + 20).ToString("0") & "]/>x = " & (LCGeometry.TenCompPoint(1).X).ToString("0") & " mm")
          .OutTextRowf(g, "</TAB[" & (X1 + 20).ToString("0") & "]/>y = " & (LCGeometry.TenCompPoint(1).Y).ToString("0") & " mm")
          .OutTextRow()
          .OutTextRow()
          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/>" & _txtGraphic(2) & " :")

          For K As Integer = 0 To LCGeometry.AnchorForce.Count - 1
            ' Even K go to column X1 and stay on the line (False); odd K go 40 mm further right
            ' and end the line. Forces therefore print two per row: with 5 anchors the rows hold 1
            ' and 2, 3 and 4, then 5.
            If Math.Abs((K / 2) - Int(K / 2)) < 0.001 Then
              .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/>" & (K + 1).ToString & ". " & LCGeometry.AnchorForce(K).ToString("N1") & " kN", False)
            Else
              .OutTextRowf(g, "</TAB[" & (X1 + 40).ToString("0") & "]/>" & (K + 1).ToString & ". " & LCGeometry.AnchorForce(K).ToString("N1") & " kN")
            End If
          Next
        Catch ex As Exception
        End Try

        ' If the block used fewer than 16 rows since Ii, the method adds 16 - used + 1 rows; for
        ' example, 12 used adds 5, for 17 in all. Otherwise it adds two rows. This also runs after
        ' an exception in the block above.
        If .Row - Ii < 16 Then
          .OutTextRow(16 - (.Row - Ii) + 1)
        Else
          .OutTextRow(2)
        End If

      End With
    End With

  End Sub

  Private Sub Draw_Input(g As Graphics, Page As Integer)
    ' ----------------------------------------------------------------
    ' Beschreibung : EingabeWerte Zeichnen
    ' ByVal        : Graphics, Page
    ' ----------------------------------------------------------------

    If _PrintOptions.Input Then

      ' FormatString prints "name = value unit"; FormatStringOhneSym is the same without a unit.
      Dim FormatString As String = "{0} = {1} {2}"
      Dim FormatStringOhneSym As String = "{0} = {1}"

      With _PageFrame
        'Title -------------------------------------------------------
        .OutTextRow(g, _Caption(0) & " - " & GetNormText)
        ' The version shown is that of the program's own assembly (the entry assembly when HCC runs).
        .OutTextRow(g, _Caption(1) & " HCC, Version " & GetExecutingAssembly.GetName.Version.ToString)
        .OutTextRow()

        ' The overview picture goes in a 60 mm square at the right edge. The blank row added
        ' inside this branch is taken back by .Row -= 1, so the branch leaves Row unchanged and
        ' pagination is the same whether or not the page is painted.
        If .Page = .PageOfRow(.Row) Then
          .OutTextRow()
          ' The manifest resource name is built from Application.ProductName, so the embedded
          ' picture must carry that prefix.
          Dim BmP As New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Systemubersicht.jpg"))
          Dim DestinationRectangle As New Rectangle(.ClientBound.Left + .ClientBound.Width - 61, .Current.Y + 1, 60, 60)
          ' Black-and-white printing uses the common luminance weights 0.3, 0.59 and 0.11 for red,
          ' green and blue in all three output channels, which gives a grey image; colour printing
          ' uses the identity matrix.
          If _PrintOptions.ColorBlackWhite Then
            _ColorMatrix = New ColorMatrix(New Single()() {
                                                     New Single() {0.3F, 0.3F, 0.3F, 0, 0},
                                                                  New Single() {0.59F, 0.59F, 0.59F, 0, 0},
                                                                  New Single() {0.11F, 0.11F, 0.11F, 0, 0},
                                                                  New Single() {0, 0, 0, 1, 0},
                                                                  New Single() {0, 0, 0, 0, 1}
                                                                   })
          Else
            _ColorMatrix = New ColorMatrix
          End If
          Dim Att As New ImageAttributes
          Att.SetColorMatrix(_ColorMatrix)
          PageGraphics.DrawImage(g, BmP, DestinationRectangle, 0, 0, BmP.Width, BmP.Height, GraphicsUnit.Pixel, Att)
          BmP.Dispose()
          .Row -= 1
        End If

        Draw_HeadingFrame(g, " " & _txtTopic(0) & "  ")

        'POS
        .OutTextRowf(g, _txt(36) & " : " & _Calculation.DataElement.PosBem & " ")
        .OutTextRow()

        'Geometry
        .OutTextRowf(g, "</UNL/" & _txt(0) & "/>")
        .OutTextRow()
        .OutTextRow(g, _txt(1))
        ' A b below 0.01 counts as absent, and only a is printed. Otherwise a, b and the _txt(5)
        ' value in mm are printed.
        If _Calculation.Stu_b < 0.01 Then
          .OutTextRow(g, String.Format(FormatString, "a", _Calculation.Stu_a.ToString("0.00"), "m"))
        Else
          .OutTextRow(g, String.Format(FormatString, "a", _Calculation.Stu_a.ToString("0.00"), "m"))
          .OutTextRow(g, String.Format(FormatString, "b", _Calculation.Stu_b.ToString("0.00"), "m"))
          .OutTextRow(g, String.Format(FormatString, _txt(5), _Calculation.Stu_k.ToString("0"), "mm"))
        End If
        .OutTextRow(g, String.Format(FormatString, "h", _Calculation.Stu_h.ToString("0.00"), "m"))
        .OutTextRow(g, String.Format(FormatStringOhneSym, _txt(7), _Calculation.Stu_Beton))
        .OutTextRow()
        .OutTextRow(g, _txt(8))
        .OutTextRow(g, String.Format(FormatString, "d", _Calculation.Fu_d.ToString("0.00"), "m"))
        .OutTextRow(g, String.Format(FormatString, _txt(9), _Calculation.Fu_c.ToString("0"), "mm"))
        ' One edge distance, a1 to a4, is printed for each of the l, r, o and u flags that equals
        ' 1.
        If _Calculation.o_ja = 1 Or _Calculation.u_ja = 1 Or _Calculation.l_ja = 1 Or _Calculation.r_ja = 1 Then
          If _Calculation.l_ja = 1 Then
            .OutTextRow(g, String.Format(FormatString, _txt(10) & " a1", _Calculation.Fu_l.ToString("0.00"), "m"))
          End If
          If _Calculation.r_ja = 1 Then
            .OutTextRow(g, String.Format(FormatString, _txt(10) & " a2", _Calculation.Fu_r.ToString("0.00"), "m"))
          End If
          If _Calculation.o_ja = 1 Then
            .OutTextRow(g, String.Format(FormatString, _txt(10) & " a3", _Calculation.Fu_o.ToString("0.00"), "m"))
          End If
          If _Calculation.u_ja = 1 Then
            .OutTextRow(g, String.Format(FormatString, _txt(10) & " a4", _Calculation.Fu_u.ToString("0.00"), "m"))
          End If
        End If

        ' The crack state of the concrete picks _txt(29) when uncracked and _txt(28) otherwise,
        ' appended in brackets.
        If _Calculation.UnCrackedConcrete Then
          .OutTextRow(g, String.Format(FormatStringOhneSym & " ({2})", _txt(7), _Calculation.Fu_Beton, _txt(29)))
        Else
          .OutTextRow(g, String.Format(FormatStringOhneSym & " ({2})", _txt(7), _Calculation.Fu_Beton, _txt(28)))
        End If
        .OutTextRow()

        'Loading
        .OutTextRowf(g, "</UNL/" & _txt(11) & "/>")
        .OutTextRow()
        .OutTextRowf(g, "</ITA/" & _txt(12) & "/>")

        If _Calculation.Wind = 1 Then
          .OutTextRow(g, String.Format(FormatString, _txt(14) & " : w", _Calculation.WindLast.ToString("0.00"), "kN/m²"))
        End If
        If _Calculation.EgGewicht = 1 Then
          ' EG is printed as EGLoad divided by Mon_Sav, with one decimal.
          .OutTextRow(g, _txt(47) & " : " & _txt(15) & " : " & "EG = " & (_Calculation.EGLoad / _Calculation.Mon_Sav).ToString("N1") & " kN")
        End If
        If _Calculation.Wind = 1 Or _Calculation.EgGewicht = 1 Then
          .OutTextRowf(g, _txt(48) & " : " & _txt(41) & " : </sym/g/></bot/F/> = " & _Calculation.Mon_Sav.ToString("N1"))
        End If

        ' The last entry of DataLoadTable is printed here as the "Z" case. Draw_EndValues stops at
        ' Count - 2, so it never appears among the E rows. Convert.ToChar(34) supplies the double
        ' quotes around Z.
        Dim LoadCase = _Calculation.DataLoadTable(_Calculation.DataLoadTable.Count - 1)
        .OutTextRowf(g, _txt(42) & " " & Convert.ToChar(34).ToString & "Z" & Convert.ToChar(34).ToString & ":")
        ' Mx is printed with its sign reversed, as in the end-value table; the other components
        ' appear as stored.
        .OutTextRowf(g, "N</BOT/d/> = " & (LoadCase.N).ToString("0.00") & " kN, " & "V</BOT/x,d/> = " & (LoadCase.Vx).ToString("0.00") & " kN, " & "V</BOT/y,d/> = " & (LoadCase.Vy).ToString("0.00") & " kN, " & "M</BOT/x,d/> = " & (-LoadCase.Mx).ToString("0.00") & " kN, " & "M</BOT/y,d/> = " & (LoadCase.My).ToString("0.00") & " kN")

        .OutTextRow()

        .OutTextRowf(g, "</ITA/" & _txt(13) & "/>")

        ' One Table object serves all load tables of this section; its Top and Height after the
        ' last Init position the row cursor.
        Dim TabEndValue As New Table
        TabEndValue.Font = .Font
        TabEndValue.LineWidth = 0.25
        TabEndValue.FixedCols = 0
        TabEndValue.ColorFixed = Color.FromArgb(192, 192, 255)
        TabEndValue.OptimizedForFax = _PrintOptions.OptimizedForFax
        TabEndValue.ColorBlackWhite = _PrintOptions.ColorBlackWhite

        Dim LoadList As LoadBasis = _Calculation.DataElement.Loads
        ' Without a wizard, design values S_d are listed by Draw_EndValues. With a wizard,
        ' characteristic values S_k are drawn by the method for its type. Any other wizard type
        ' draws no table.
        If LoadList.LoadCombiWizard Is Nothing Then
          .OutTextRowf(g, _txt(44) & " : " & _txt(45) & " S</bot/ d/>")
          Draw_EndValues(g, Page, TabEndValue)
        Else
          .OutTextRowf(g, _txt(44) & " : " & _txt(46) & " S</bot/ k/>")

          If TypeOf (LoadList.LoadCombiWizard) Is LoadCombi_Wizard_1 Then
            Draw_LoadCombiWizard_1(g, Page, TabEndValue, DirectCast(LoadList.LoadCombiWizard, LoadCombi_Wizard_1))
          ElseIf TypeOf (LoadList.LoadCombiWizard) Is LoadCombi_Wizard_2 Then
            Draw_LoadCombiWizard_2(g, Page, TabEndValue, DirectCast(LoadList.LoadCombiWizard, LoadCombi_Wizard_2))
          End If
          .OutTextRow()
        End If

        ' Moves the row cursor below whichever table was initialised last.
        .SetRowAtCurrentY(TabEndValue.Top + TabEndValue.Height)

        If .RowDistanceToPageEnd < 10 Then
          .NewPage()
        End If

        .OutTextRow()
        .OutTextRow()
        .OutTextRowf(g, "</UNL/" & _txt(17) & "/>")
        .OutTextRow()
        .OutTextRow(g, _txt(18), False)

        ' The geometry graphic, 30 by 25 mm, is drawn three rows above the current row, and Row is
        ' then restored. Row is unchanged afterwards, so pagination does not depend on whether the
        ' page is painted.
        If .Page = .PageOfRow(.Row) Then
          .Row -= 3
          Dim GrGeom As New Graphic_Geom
          GrGeom.Init(_Calculation.SelectedBolt.Caption, _Calculation.SelectedBolt.END_CONDITION.Geometry_LoadCase, True)
          GrGeom.Graphic.Size(.Current.X, .Current.Y, 30, 25, False)
          GrGeom.Graphic.Print(g)
          .Row += 3

          Dim BmP As New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".CoordSys.png"))
          Dim Att As New ImageAttributes
          Att.SetColorMatrix(_ColorMatrix)
          ' The size comes from pixels divided by resolution times 25.4 mm; for example, 300 px at
          ' 96 dpi gives about 79 mm. The picture sits 15 mm left of the current X.
          Dim DestinationRectangle As New Rectangle(.Current.X - 15, .Current.Y, BmP.Width / BmP.HorizontalResolution * 25.4, BmP.Height / BmP.VerticalResolution * 25.4)
          PageGraphics.DrawImage(g, BmP, DestinationRectangle, 0, 0, BmP.Width, BmP.Height, GraphicsUnit.Pixel, Att)
          BmP.Dispose()
        End If

        ' The label is placed at x = 102 and kept on the row with False; the bolt type follows at
        ' Current.X on the same row.
        .OutTextRow(g, 102, .Row, _txt(19), False)

        ' A primary type of "AUTO" in any letter case shows the chosen Bolzen_Typ with "(Auto)";
        ' any other text is printed as given. An AUTO value with a type not listed here prints
        ' nothing after the label.
        If _Calculation.PrimaryBoltTyp.ToUpper = "AUTO" Then
          Select Case _Calculation.Bolzen_Typ
            Case eBolzenTyp.HAB_H
              .OutTextRow(g, .Current.X, .Row, " HAB H (Auto)")
            Case eBolzenTyp.HAB_MH
              .OutTextRow(g, .Current.X, .Row, " HAB MH (Auto)")
            Case eBolzenTyp.HAB_MS
              .OutTextRow(g, .Current.X, .Row, " HAB MS (Auto)")
            Case eBolzenTyp.HAB_S
              .OutTextRow(g, .Current.X, .Row, " HAB S (Auto)")
          End Select
        Else
          .OutTextRow(g, .Current.X, .Row, " " & _Calculation.PrimaryBoltTyp)
        End If

        ' The bolt picture, 50 by 37 mm, is drawn five rows up and Row is restored. The
        ' unconditional .Row += 5 that follows reserves the same space on every pass.
        If .Page = .PageOfRow(.Row) Then
          .Row -= 5
          Select Case _Calculation.Bolzen_Typ
            Case eBolzenTyp.HAB_H
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".hab_h.jpg")), .Current.X, .Current.Y, 50, 37)
            Case eBolzenTyp.HAB_MH
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".hab_hm.jpg")), .Current.X, .Current.Y, 50, 37)
            Case eBolzenTyp.HAB_MS
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".hab_sm.jpg")), .Current.X, .Current.Y, 50, 37)
            Case eBolzenTyp.HAB_S
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".hab_s.jpg")), .Current.X, .Current.Y, 50, 37)
          End Select
          .Row += 5
        End If
        .Row += 5

        ' An Art_Bef above 4 adds the note _txt(30).
        If _Calculation.Art_Bef > 4 Then
          .OutTextRow(g, _txt(30))
          .OutTextRow()
        End If

        If .RowDistanceToPageEnd < 3 Then
          .NewPage()
        End If

        'Concrete Reinforcement
        .OutTextRowf(g, "</UNL/" & _txt(20) & "/>")
        .OutTextRow()
        ' A diameter of 0 means no reinforcement and prints _txt(23); the same rule applies to the
        ' transverse bars below.
        If _Calculation.Bew_Zug_ds = 0 Then
          .OutTextRow(g, _txt(21) & " : " & _txt(23))
        Else
          .OutTextRow(g, _txt(21) & " : " & "Ø" & " " & _Calculation.Bew_Zug_ds.ToString & " mm")
        End If
        If _Calculation.Bew_Quer_ds = 0 Then
          .OutTextRow(g, _txt(22) & " : " & _txt(23))
        Else
          ' A Bew_Typ of 1 is marked (A), and any other value (B).
          If _Calculation.Bew_Typ = 1 Then
            .OutTextRow(g, _txt(22) & " : " & "Ø" & " " & _Calculation.Bew_Quer_ds.ToString & " mm (A)")
          Else
            .OutTextRow(g, _txt(22) & " : " & "Ø" & " " & _Calculation.Bew_Quer_ds.ToString & " mm (B)")
          End If
        End If

        .OutTextRow()
        .OutTextRow()
        If .RowDistanceToPageEnd < 8 Then
          .NewPage()
        End If

        ' The closing heading is followed by the assembly table and then the end-value table. The
        ' final .Row -= 1 takes back one row after the tables.
        Draw_HeadingFrame(g, " " & _txtTopic(3) & "  ")
        Draw_MontageValues(g, Page, TabEndValue)
        .OutTextRow()
        .OutTextRowf(g, _txt(13))
        Draw_EndValues(g, Page, TabEndValue)
        .Row -= 1

      End With
    End If

  End Sub

  ''' <summary>
  ''' Lists DataLoadTable entries 0 to Count - 2 as E1, E2 and so on, with N, Vx, Vy, Mx with
  ''' reversed sign, and My. The rows are split into page chunks as in NewTable, but with a margin
  ''' of one row instead of five and no header strip.
  ''' </summary>
  Private Sub Draw_EndValues(g As Graphics, Page As Integer, Table As Table)
    Dim _PageFrame As PageFrame = Me._PageFrame

    Dim I1 As Integer = 0
    Dim TabMax As Integer = _Calculation.DataLoadTable.Count - 2

    ' Example: top 20, height 250 and Y 200 give floor(70 / 6) = 11, minus 1 = 10 rows.
    Dim TempMaxLineInX As Integer = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1

    If TempMaxLineInX < 1 Then
      _PageFrame.NewPage()
      TempMaxLineInX = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1
    End If

    Dim LineInX As Integer

    Do Until I1 > TabMax
      LineInX = Math.Min(TempMaxLineInX, TabMax - I1)
      ' Same chunk rule as NewTable: a chunk that does not reach TabMax ends TempMaxLineInX rows
      ' after I1.
      If TempMaxLineInX <= TabMax - I1 Then
        LineInX = TempMaxLineInX + I1 - 1
      Else
        LineInX = TabMax
      End If

      Table.Init(_PageFrame.ClientBound.Left + 1, _PageFrame.Current.Y, _PageFrame.ClientBound.Width - 2, _h_Row * (LineInX + 2 - I1), 6, LineInX + 2 - I1)

      If _PageFrame.Page = _PageFrame.PageOfRow(_PageFrame.Row) Then
        ' Column 0 is 45 mm and the other five share the rest; a width of 180 gives (180 - 2 - 45)
        ' / 5 = 26.6 mm each.
        Table.ColWidth(0) = 45
        Table.ColWidth(1) = (_PageFrame.ClientBound.Width - 2 - Table.ColWidth(0)) / 5
        For K1 As Byte = 2 To 5
          Table.ColWidth(K1) = Table.ColWidth(1)
        Next
        Dim CountOutResults As Integer
        Table.Draw(g)
        Table.fTextMatrix(g, 0, 1, "N</BOT/d/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 2, "V</BOT/x,d/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 3, "V</BOT/y,d/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 4, "M</BOT/x,d/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 5, "M</BOT/y,d/>", FontStyle.Regular)

        For K As Integer = I1 To LineInX
          CountOutResults = K + 1 - I1
          Table.TextMatrix(g, CountOutResults, 1, (_Calculation.DataLoadTable(K).N).ToString("0.00") & " kN")
          Table.TextMatrix(g, CountOutResults, 2, (_Calculation.DataLoadTable(K).Vx).ToString("0.00") & " kN")
          Table.TextMatrix(g, CountOutResults, 3, (_Calculation.DataLoadTable(K).Vy).ToString("0.00") & " kN")
          Table.TextMatrix(g, CountOutResults, 4, (-_Calculation.DataLoadTable(K).Mx).ToString("0.00") & " kNm")
          Table.TextMatrix(g, CountOutResults, 5, (_Calculation.DataLoadTable(K).My).ToString("0.00") & " kNm")
        Next K
        ' The label column is written after the values with Near alignment. The alignment stays
        ' Near on the shared Table for any later text.
        Table.StrFormat.Alignment = StringAlignment.Near
        Table.TextMatrix(g, 0, 0, _txt(16))
        For K As Integer = I1 To LineInX
          ' Each label is "E" plus the 1-based index and the entry's Commend text.
          Table.TextMatrix(g, K + 1 - I1, 0, "E" & (K + 1).ToString & ": " & _Calculation.DataLoadTable.Item(K).Commend)
        Next K

      End If

      ' When entries remain, a new page starts and the next chunk begins after the last printed
      ' index.
      If LineInX < TabMax Then
        _PageFrame.NewPage()
        TempMaxLineInX = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1
        I1 = LineInX + 1
      Else
        I1 = _Calculation.DataLoadTable.Count + 1
        Exit Do
      End If
    Loop
    _PageFrame.SetRowAtCurrentY(Table.Top + Table.Height)
  End Sub

  ''' <summary>
  ''' Prints a fixed two-row table of MontageLoadTable entries 0 and 1 as M1 and M2, so the table
  ''' needs at least two entries. N and Mx are printed with reversed sign. The height of 18 mm holds
  ''' the header and two rows of 6 mm.
  ''' </summary>
  Private Sub Draw_MontageValues(g As Graphics, Page As Integer, Table As Table)
    Dim _PageFrame As PageFrame = Me._PageFrame

    ' With fewer than 6 rows left, the label and its table start on a new page together.
    If _PageFrame.RowDistanceToPageEnd < 6 Then
      _PageFrame.NewPage()
    End If

    _PageFrame.OutTextRowf(g, _txt(12))

    Dim CountOutResults, I1, I2 As Integer
    I1 = 0
    I2 = 1

    Dim TempMaxLineInX As Integer = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1
    Dim LineInX As Integer = 0

    Table.Init(_PageFrame.ClientBound.Left + 1, _PageFrame.Current.Y, _PageFrame.ClientBound.Width - 2, 18, 6, 3)

    If _PageFrame.Page = _PageFrame.PageOfRow(_PageFrame.Row) Then
      Table.ColWidth(0) = 45
      Table.ColWidth(1) = (_PageFrame.ClientBound.Width - 2 - Table.ColWidth(0)) / 5
      For K As Byte = 2 To 5
        Table.ColWidth(K) = Table.ColWidth(1)
      Next

      Table.Draw(g)

      Table.fTextMatrix(g, 0, 1, "N</BOT/d/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 2, "V</BOT/x,d/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 3, "V</BOT/y,d/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 4, "M</BOT/x,d/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 5, "M</BOT/y,d/>", FontStyle.Regular)

      For K As Integer = I1 To I2
        CountOutResults = K + 1 - I1
        Table.TextMatrix(g, CountOutResults, 1, (-_Calculation.MontageLoadTable(K).N).ToString("0.00") & " kN")
        Table.TextMatrix(g, CountOutResults, 2, (_Calculation.MontageLoadTable(K).Vx).ToString("0.00") & " kN")
        Table.TextMatrix(g, CountOutResults, 3, (_Calculation.MontageLoadTable(K).Vy).ToString("0.00") & " kN")
        Table.TextMatrix(g, CountOutResults, 4, (-_Calculation.MontageLoadTable(K).Mx).ToString("0.00") & " kNm")
        Table.TextMatrix(g, CountOutResults, 5, (_Calculation.MontageLoadTable(K).My).ToString("0.00") & " kNm")
      Next K

      Table.StrFormat.Alignment = StringAlignment.Near
      Table.TextMatrix(g, 0, 0, _txt(16))
      For K As Integer = I1 To I2
        Table.TextMatrix(g, K + 1 - I1, 0, "M" & (K + 1).ToString & ": " & _Calculation.MontageLoadTable.Item(K).Commend)
      Next K
    End If

    _PageFrame.SetRowAtCurrentY(Table.Top + Table.Height)
    _PageFrame.OutTextRow()

  End Sub

  ''' <summary>
  ''' Draws a fixed table with Load_G labelled Gk and Load_Q labelled Qk. Values are printed as
  ''' stored, without sign reversal, under headers with k subscripts. The table has three rows of 6
  ''' mm, and a new page starts first when fewer than 5 rows remain.
  ''' </summary>
  Private Sub Draw_LoadCombiWizard_1(g As Graphics, Page As Integer, Table As Table, ByVal LCW1 As LoadCombi_Wizard_1)
    Dim _PageFrame As PageFrame = Me._PageFrame

    If _PageFrame.RowDistanceToPageEnd < 5 Then
      _PageFrame.NewPage()
    End If

    Table.Init(_PageFrame.ClientBound.Left + 1, _PageFrame.Current.Y, _PageFrame.ClientBound.Width - 2, 18, 6, 3)

    If _PageFrame.Page = _PageFrame.PageOfRow(_PageFrame.Row) Then
      Table.ColWidth(0) = 45
      Table.ColWidth(1) = (_PageFrame.ClientBound.Width - 2 - Table.ColWidth(0)) / 5
      Dim LC As LoadCase
      Dim LIC As Integer
      For K As Byte = 2 To 5
        Table.ColWidth(K) = Table.ColWidth(1)
      Next

      Table.Draw(g)

      Table.fTextMatrix(g, 0, 1, "N</BOT/k/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 2, "V</BOT/x,k/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 3, "V</BOT/y,k/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 4, "M</BOT/x,k/>", FontStyle.Regular)
      Table.fTextMatrix(g, 0, 5, "M</BOT/y,k/>", FontStyle.Regular)

      For K As Integer = 0 To 1
        If K = 0 Then
          LC = LCW1.Load_G
        Else
          LC = LCW1.Load_Q
        End If
        LIC = K + 1
        Table.TextMatrix(g, LIC, 1, LC.N.ToString("0.00") & " kN")
        Table.TextMatrix(g, LIC, 2, LC.Vx.ToString("0.00") & " kN")
        Table.TextMatrix(g, LIC, 3, LC.Vy.ToString("0.00") & " kN")
        Table.TextMatrix(g, LIC, 4, LC.Mx.ToString("0.00") & " kNm")
        Table.TextMatrix(g, LIC, 5, LC.My.ToString("0.00") & " kNm")
      Next K

      Table.StrFormat.Alignment = StringAlignment.Near
      Table.TextMatrix(g, 0, 0, _txt(46))
      Table.TextMatrix(g, 1, 0, _txt(50) & " " & "Gk" & " ")
      Table.TextMatrix(g, 2, 0, _txt(51) & " " & "Qk" & " ")
    End If

    _PageFrame.SetRowAtCurrentY(Table.Top + Table.Height)
    _PageFrame.OutTextRow()

  End Sub


  ''' <summary>
  ''' Lists every load of LCW2.Loads, labelled by its Commend, in page chunks with the same capacity
  ''' and chunk rules as Draw_EndValues. Values are printed as stored.
  ''' </summary>
  Private Sub Draw_LoadCombiWizard_2(g As Graphics, Page As Integer, Table As Table, LCW2 As LoadCombi_Wizard_2)
    Dim _PageFrame As PageFrame = Me._PageFrame

    Dim I1 As Integer = 0
    Dim TabMax As Integer = LCW2.Loads.Count - 1

    Dim I2 As Integer = 0

    Dim TempMaxLineInX As Integer = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1

    If TempMaxLineInX < 1 Then
      _PageFrame.NewPage()
      TempMaxLineInX = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1
    End If
    Dim CountOutResults As Integer

    Do Until I1 > TabMax
      ' I2 is the last index of the current chunk: TempMaxLineInX rows after I1 when the rest does
      ' not fit, otherwise TabMax.
      I2 = Math.Min(TempMaxLineInX, TabMax - I1)
      If TempMaxLineInX <= TabMax - I1 Then
        I2 = TempMaxLineInX + I1 - 1
      Else
        I2 = TabMax
      End If

      Table.Init(_PageFrame.ClientBound.Left + 1, _PageFrame.Current.Y, _PageFrame.ClientBound.Width - 2, _h_Row * (I2 + 2 - I1), 6, I2 + 2 - I1)
      If _PageFrame.Page = _PageFrame.PageOfRow(_PageFrame.Row) Then
        Table.ColWidth(0) = 45
        Table.ColWidth(1) = (_PageFrame.ClientBound.Width - 2 - Table.ColWidth(0)) / 5
        For K As Byte = 2 To 5
          Table.ColWidth(K) = Table.ColWidth(1)
        Next

        Table.Draw(g)
        Table.fTextMatrix(g, 0, 1, "N</BOT/k/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 2, "V</BOT/x,k/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 3, "V</BOT/y,k/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 4, "M</BOT/x,k/>", FontStyle.Regular)
        Table.fTextMatrix(g, 0, 5, "M</BOT/y,k/>", FontStyle.Regular)

        For LIx As Integer = I1 To I2
          CountOutResults = LIx + 1 - I1
          Table.TextMatrix(g, CountOutResults, 1, LCW2.Loads(LIx).N.ToString("0.00") & " kN")
          Table.TextMatrix(g, CountOutResults, 2, LCW2.Loads(LIx).Vx.ToString("0.00") & " kN")
          Table.TextMatrix(g, CountOutResults, 3, LCW2.Loads(LIx).Vy.ToString("0.00") & " kN")
          Table.TextMatrix(g, CountOutResults, 4, LCW2.Loads(LIx).Mx.ToString("0.00") & " kNm")
          Table.TextMatrix(g, CountOutResults, 5, LCW2.Loads(LIx).My.ToString("0.00") & " kNm")
        Next LIx

        Table.StrFormat.Alignment = StringAlignment.Near
        Table.TextMatrix(g, 0, 0, _txt(46))
        For LIx As Integer = I1 To I2
          Table.TextMatrix(g, LIx + 1 - I1, 0, LCW2.Loads(LIx).Commend)
        Next LIx
      End If

      If I2 < TabMax Then
        _PageFrame.NewPage()
        TempMaxLineInX = Convert.ToInt32(Int((_PageFrame.ClientBound.Top + _PageFrame.ClientBound.Height - _PageFrame.Current.Y) / _h_Row)) - 1
        I1 = I2 + 1
      Else
        I1 = _Calculation.DataLoadTable.Count + 1
        Exit Do
      End If
    Loop

    _PageFrame.SetRowAtCurrentY(Table.Top + Table.Height)
    _PageFrame.OutTextRow()

  End Sub

  ''' <summary>
  ''' Graphiken zeichnen
  ''' </summary>
  Private Sub Draw_Graphics(g As Graphics, Page As Integer)

    ' Runs only when the Graphic option is set. The upper part shows the plan from
    ' RGraphicPLAN_Shoes with its position notes; the lower part shows the RGraphicPLAN_DL plan
    ' beside a bolt picture, dimensions and reinforcement. Everything after the page test sits
    ' inside the current-page check, so on passes for other pages these rows are not advanced.
    Dim _PageFrame As PageFrame = Me._PageFrame
    If _PrintOptions.Graphic Then

      With _PageFrame

        ' The section starts on a new page unless this is page 1 and nothing has been laid out yet
        ' (Row 1).
        If Page <> 1 Or .Row <> 1 Then
          .NewPage()
        End If

        If .Page = .PageOfRow(.Row) Then

          Dim _Viewport As New vp_Viewport
          _Viewport.OptimizedForFax = _PrintOptions.OptimizedForFax
          _Viewport.ColorBlackWhite = _PrintOptions.ColorBlackWhite
          _Viewport.SetMargin(1, 1)
          _Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
          _Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
          Dim X1 As Single
          Dim Y1 As Single

          .OutTextRowf(g, "</UNL/" & _txt(31) & " BSt 500/>", False)
          X1 = .ClientBound.Width / 2 + 10
          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/></UNL/" & _txt(24) & "/> :     " & _Calculation.SelectedHCC_Caption)
          'Draw Plan_Shoes
          Dim LeftPLAN As Single = 20
          ' The first plan takes half the free space below the current Y, less 20 mm. For example,
          ' top 20, height 250 and Y 40 give (250 - 40 + 20 - 20) / 2 = 105 mm.
          Dim HeightPALN As Single = (.ClientBound.Height - .Current.Y + .ClientBound.Top - (1 * LeftPLAN)) / 2
          X1 = .ClientBound.Left
          Y1 = .Current.Y

          Dim PLAN_Shoes As New RGraphicPLAN_Shoes
          PLAN_Shoes.Viewport = _Viewport
          PLAN_Shoes.SetValue(_Calculation)
          PLAN_Shoes.Viewport.Size(X1 + 5, Y1, .ClientBound.Width - 5, HeightPALN, False)
          PLAN_Shoes.Viewport.Reset()
          PLAN_Shoes.Reset()

          PLAN_Shoes.Print(g)

          X1 = .ClientBound.Left
          .SetRowAtCurrentY(Y1 + HeightPALN)
          .OutTextRow()

          Dim Caption As String = String.Empty
          ' The note lists positions 2 to CountPos: a CountPos of 4 gives "2, 3, 4", and below 2
          ' the list is empty.
          For K As Integer = 2 To PLAN_Shoes.CountPos
            If K > 2 Then
              Caption &= ", "
            End If
            Caption &= K.ToString
          Next
          .OutTextRowf(g, String.Format(_txt(34), Caption))
          .OutTextRow(g, _txt(35))

          ' A grey 0.1 mm line across the client width separates the two plans, followed by two
          ' rows of space.
          g.DrawLine(New Pen(Color.Gray, 0.1F), X1, .Current.Y, X1 + .ClientBound.Width, .Current.Y)
          .Row += 2
          'Draw Plan_DL
          .OutTextRowf(g, "</UNL/" & _txt(32) & "/>", False)
          X1 = .ClientBound.Width / 2 + 10
          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/></UNL/" & _txt(24) & "/> :     " & _Calculation.SelectedBolt.Caption)

          X1 = .ClientBound.Left
          Y1 = .Current.Y
          ' The second plan fills the left half from the current Y down to the bottom of the
          ' client area.
          HeightPALN = .ClientBound.Top + .ClientBound.Height - Y1
          Dim PLAN_DL As New RGraphicPLAN_DL
          PLAN_DL.Viewport = _Viewport
          PLAN_DL.SetValue(_Calculation)
          PLAN_DL.Viewport.Size(X1 + 5, Y1, .ClientBound.Width / 2, HeightPALN, False)

          PLAN_DL.Viewport.Reset()

          PLAN_DL.Reset()

          PLAN_DL.Print(g)

          ' The right column starts at half the client width plus 10 mm. Its 75 by 56 mm picture
          ' is drawn at the plan's top, and Y1 += 56 places the following text just under the
          ' picture.
          X1 = .ClientBound.Width / 2 + 10

          Select Case _Calculation.Bolzen_Typ
            Case eBolzenTyp.HAB_H
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Hab_hFU.jpg")), .ClientBound.Left + X1, .Current.Y, 75, 56)
            Case eBolzenTyp.HAB_MH
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Hab_hmFU.jpg")), .ClientBound.Left + X1, .Current.Y, 75, 56)
            Case eBolzenTyp.HAB_MS
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Hab_smFU.jpg")), .ClientBound.Left + X1, .Current.Y, 75, 56)
            Case eBolzenTyp.HAB_S
              g.DrawImage(New Drawing.Bitmap(GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".Hab_sFU.jpg")), .ClientBound.Left + X1, .Current.Y, 75, 56)
          End Select
          Y1 += 56
          .SetRowAtCurrentY(Y1)
          ' The hn, a and f values of DalnonoBIB.Obj are printed in whole millimetres.
          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> hn = " & DalnonoBIB.Obj.hn.ToString("0") & " mm ; a = " & DalnonoBIB.Obj.joint.ToString("0") & " mm; f = " & DalnonoBIB.Obj.f.ToString("0") & " mm")
          .OutTextRow()

          .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(20) & " BSt 500 :")
          If _Calculation.Bew_Zug_ds = 0 Then
            .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(21) & " : " & _txt(23))
          Else
            .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(21) & " : " & "Ø" & " " & _Calculation.Bew_Zug_ds.ToString & " mm")
          End If
          If _Calculation.Bew_Quer_ds = 0 Then
            .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(22) & " : " & _txt(23))
          Else
            If _Calculation.Bew_Typ = 1 Then
              .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(22) & " : " & "Ø" & " " & _Calculation.Bew_Quer_ds.ToString & " mm (A)")
            Else
              .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(22) & " : " & "Ø" & " " & _Calculation.Bew_Quer_ds.ToString & " mm (B)")
            End If
          End If

          ' Uses the decisive load case of both MONTAGE and END_CONDITION. The notes _txt(39) and
          ' _txt(40) appear if any of the four lengths exceeds possibleBondLength, the same limit
          ' used for the per-case notes in OutResult.
          Dim CurrentLCMontage As AnchorageLength = _Calculation.SelectedBolt.MONTAGE.Result(_Calculation.SelectedBolt.MONTAGE.Definitive_LoadCase).PULL_AnchorageLength
          Dim CurrentLCEnd As AnchorageLength = _Calculation.SelectedBolt.END_CONDITION.Result(_Calculation.SelectedBolt.END_CONDITION.Definitive_LoadCase).PULL_AnchorageLength
          If CurrentLCMontage.EndAnchorage_Good > _Calculation.possibleBondLength _
          Or CurrentLCEnd.EndAnchorage_Good > _Calculation.possibleBondLength _
          Or CurrentLCMontage.ExistingLength > _Calculation.possibleBondLength _
          Or CurrentLCEnd.ExistingLength > _Calculation.possibleBondLength Then
            .OutTextRow()
            .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(39))
            .OutTextRowf(g, "</TAB[" & X1.ToString("0") & "]/> " & _txt(40))
          End If
        End If

      End With
    End If

  End Sub

  ''' <summary>
  ''' Prints the parts list without page checks. The version comes from [Global].Version, whereas
  ''' Draw_Input reads the executing assembly. The positions table comes first; SelectTyp HAB adds
  ''' the HAB sums, HCC adds the HCC sums, and HAB_HCC adds both.
  ''' </summary>
  Private Sub Draw_PartsList(g As Graphics, Page As Integer)
    Dim _PageFrame As PageFrame = Me._PageFrame

#Region "Parts_Existing_Position"

    _PageFrame.OutTextRow(g, _Caption(0))
    _PageFrame.OutTextRow(g, _Caption(1) & " HCC, Version " & [Global].Version)
    _PageFrame.OutTextRow()

    _PageFrame.OutTextRowf(g, "</UNL/" & _txtPartsList(0) & "/>")
    _PageFrame.OutTextRow()

    _PageFrame.OutTextRow(g, _txtPartsList_Pos_Caption & " :")
    ' Six column headers at tab stops spaced 20 apart, matching the stops used for each data row
    ' below.
    _PageFrame.OutTextRowf(g, _txtPartsList_Pos_Col(0) & _
                           "</TAB[" & 20.ToString & "]/>" & _txtPartsList_Pos_Col(1) & _
                           "</TAB[" & 40.ToString & "]/>" & _txtPartsList_Pos_Col(2) & _
                           "</TAB[" & 60.ToString & "]/>" & _txtPartsList_Pos_Col(3) & _
                           "</TAB[" & 80.ToString & "]/>" & _txtPartsList_Pos_Col(4) & _
                           "</TAB[" & 100.ToString & "]/>" & _txtPartsList_Pos_Col(5))

    ' Reads the "Positions" table of the parts list DataSet with columns Pos, Anz, HABTyp, HCCTyp,
    ' Count and Sum; each row is joined into one tabbed line.
    Dim tabPositions As DataTable = _PartsList.Ds.Tables("Positions")
    For K As Integer = 0 To tabPositions.Rows.Count - 1
      _PageFrame.OutTextRowf(g, _
                             tabPositions.Rows(K).Item("Pos") & _
                             "</TAB[" & 20.ToString & "]/>" & _
                             tabPositions.Rows(K).Item("Anz") & _
                             "</TAB[" & 40.ToString & "]/>" & _
                             tabPositions.Rows(K).Item("HABTyp") & _
                             "</TAB[" & 60.ToString & "]/>" & _
                             tabPositions.Rows(K).Item("HCCTyp") & _
                             "</TAB[" & 80.ToString & "]/>" & _
                             tabPositions.Rows(K).Item("Count") & _
                             "</TAB[" & 100.ToString & "]/>" & _
                             tabPositions.Rows(K).Item("Sum"))
    Next

    If _PartsList.SelectTyp = PartsList.eSelectTyp.HAB _
    Or _PartsList.SelectTyp = PartsList.eSelectTyp.HAB_HCC Then
      _PageFrame.OutTextRow()
      _PageFrame.OutTextRow(g, _txtPartsList_SumHAB_Caption & " :")
      _PageFrame.OutTextRowf(g, _txtPartsList_SumHAB_Col(0) & _
                             "</TAB[" & 20.ToString & "]/>" & _txtPartsList_SumHAB_Col(1))

      ' The HAB sums table provides Count and HABTyp per row, printed at the same 20 tab stop as
      ' its header.
      tabPositions = _PartsList.Ds.Tables("Sum_HAB")
      For K As Integer = 0 To tabPositions.Rows.Count - 1
        _PageFrame.OutTextRowf(g, _
        tabPositions.Rows(K).Item("Count") & _
                               "</TAB[" & 20.ToString & "]/>" & _
                               tabPositions.Rows(K).Item("HABTyp"))
      Next
    End If

    If _PartsList.SelectTyp = PartsList.eSelectTyp.HCC _
      Or _PartsList.SelectTyp = PartsList.eSelectTyp.HAB_HCC Then
      _PageFrame.OutTextRow()
      _PageFrame.OutTextRow(g, _txtPartsList_SumHCC_Caption & " :")
      _PageFrame.OutTextRowf(g, _txtPartsList_SumHCC_Col(0) & _
                             "</TAB[" & 20.ToString & "]/>" & _txtPartsList_SumHCC_Col(1))
      ' The HCC sums table provides Count and HCCTyp per row, laid out like the HAB sums.
      tabPositions = _PartsList.Ds.Tables("Sum_HCC")
      For K As Integer = 0 To tabPositions.Rows.Count - 1
        _PageFrame.OutTextRowf(g, _
        tabPositions.Rows(K).Item("Count") & _
                               "</TAB[" & 20.ToString & "]/>" & _
                               tabPositions.Rows(K).Item("HCCTyp"))
      Next
    End If

#End Region

  End Sub

End Class
