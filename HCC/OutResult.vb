' Reads a line-oriented text report into a list of Bolt_OutResult objects, each holding
' LoadCase_OutResult entries and their result groups. Load walks the file once and matches each
' trimmed line exactly against known headings. A match either records context (the current bolt,
' the current load case, or the last section heading in CheckString) or passes the same
' StreamReader to a Get helper. That helper consumes a fixed number of following lines and fills
' one result object, so the main loop resumes right after the block and every helper's line count
' must fit the report layout. Numbers are parsed through nfi, and GetDouble and GetBoolean read
' the last space-separated token after a separator.
Imports System.IO
''' <summary>
''' Strongly typed list over CollectionBase's inner List, whose contents Load rebuilds from a report
''' file.
''' </summary>
Public Class OutResult
    Inherits CollectionBase


    ''' <summary>
    ''' The indexer casts the stored entry back to Bolt_OutResult; an index outside 0 to Count-1
    ''' makes the inner list throw.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Bolt_OutResult
        Get
            Return DirectCast(List(index), Bolt_OutResult)
        End Get
        Set(ByVal Value As Bolt_OutResult)
            List(index) = Value
        End Set
    End Property
    Public Sub Add(ByVal objBolt_OutResult As Bolt_OutResult)
        List.Add(objBolt_OutResult)
    End Sub
    Private nfi As New System.Globalization.NumberFormatInfo

    Private Ifp As IFormatProvider = nfi




    ''' <summary>
    ''' Replaces the contents rather than appending: the collection is cleared first, so a missing
    ''' file leaves it empty instead of keeping earlier results.
    ''' </summary>
    Public Sub Load(ByVal FileName As String)
        Clear()
        If Not IO.File.Exists(FileName) Then Exit Sub

        ' The headings contain characters such as "ö" and "ü", so the file's encoding must match
        ' the system default encoding used here for the exact Case matches to succeed.
        Dim QSR As New IO.StreamReader(FileName, System.Text.Encoding.Default)
        ' The Finally closes the reader whether the loop ends at end of file, Load leaves through
        ' Exit Sub, or a parse exception from a helper propagates out of Load.
        Try

        Dim Line_str As String

        Dim CurrentBolt_OutResult As Bolt_OutResult

        Dim CurrentLoadCase As LoadCase_OutResult

        Dim CurrentPartResults As PartResults_OutResult

        ' Holds the most recent section heading, so that subheadings appearing in more than one
        ' section can be sent to the right target.
        Dim CheckString As String

        Do

            Line_str = QSR.ReadLine

            ' ReadLine returns Nothing only at end of file; blank lines come back as empty strings
            ' and match no heading.
            If IsNothing(Line_str) Then Exit Do

            Line_str = Line_str.Trim

            ' Matching is exact on the trimmed line, including the double quotes that are part of
            ' the quoted subheadings; a heading with any extra text on its line is not recognised.
            Select Case Line_str

                Case "[Ankerbezeichnung]"

                    ' The bolt is created before it is added, and every later [Lastfall] attaches
                    ' to it until the next [Ankerbezeichnung].
                    CurrentBolt_OutResult = New Bolt_OutResult

                    Line_str = QSR.ReadLine

                    ' The caption is the first 10 characters of the line after the heading, or the
                    ' whole line when it is shorter.
                    CurrentBolt_OutResult.Caption = Line_str.Substring(0, Math.Min(10, Line_str.Length)).Trim

                    Me.Add(CurrentBolt_OutResult)

                Case "[Lastfall]"

                    ' Every following result block writes into this load case until the next
                    ' [Lastfall] replaces it.
                    CurrentLoadCase = New LoadCase_OutResult

                    CurrentBolt_OutResult.Add(CurrentLoadCase)

                    ' The line right after the load-case heading is read and discarded.
                    Line_str = QSR.ReadLine

                Case "[Stahlbetonquerschnitt (DIN 1045) - Querschnitt mit Druckzone]", _
                    "[Stahlbetonquerschnitt (nach EC2) - Querschnitt mit Druckzone]"
                    ' Overwriting CheckString with this heading clears the tension or shear
                    ' context, so a later "Stahlversagen" is ignored until [Zugbeanspruchung] or
                    ' [Querbeanspruchung] appears again.
                    CheckString = Line_str
                Case """Bewehrung"""
                    GetPartResults(QSR, CurrentLoadCase.Reinforcement)

                Case "[Zugbeanspruchung]"

                    CheckString = Line_str

                Case """Stahlversagen"""
                    ' The same subheading occurs under both tension and shear sections;
                    ' CheckString picks the result group for the next four lines, and in any other
                    ' section the block is not consumed here.
                    If CheckString = "[Zugbeanspruchung]" Then
                        GetPartResults(QSR, CurrentLoadCase.PULL_SteelBreakdown)
                    ElseIf CheckString = "[Querbeanspruchung]" Then
                        GetPartResults(QSR, CurrentLoadCase.SHEAR_SteelBreakdown)
                    End If

                Case """Herausziehen- Bolzen"""
                    GetPartResults(QSR, CurrentLoadCase.PULL_PullOut)

                Case """lokaler Betonausbruch randnahe Verankerung"""

                    ' The line after the subheading holds the direction; removing "Richtung" and
                    ' trimming turns "Richtung X+" into "X+".
                    Line_str = QSR.ReadLine.Trim

                    CurrentLoadCase.PULL_localConcreteFail_edgenear_anchorage.Orientation = Line_str.Replace("Richtung", "").Trim

                    GetPartResults(QSR, CurrentLoadCase.PULL_localConcreteFail_edgenear_anchorage)

                Case """Herausziehen - Bewehrung"""

                    GetPULL_AnchorageLength(QSR, CurrentLoadCase.PULL_AnchorageLength)

                Case """Betonversagen auf Zug - ohne Rückhängebewehrung"""
                    GetPartResults(QSR, CurrentLoadCase.PULL_ConcreteFail_WITHOUT_Reinforcement)

                Case """Betonversagen auf Zug - mit Rückhängebewehrung"""

                    ' One line between the subheading and its four result lines is skipped. After
                    ' them come three fixed lines: count (last token after ':'), diameter (after
                    ' '=') and length (after ':').
                    Line_str = QSR.ReadLine.Trim

                    GetPartResults(QSR, CurrentLoadCase.PULL_ConcreteFail_WITH_Reinforcement)

                    Line_str = QSR.ReadLine.Trim

                    ' CInt rounds to the nearest integer and sends halves to the even neighbour,
                    ' so a parsed 2.5 becomes 2.
                    CurrentLoadCase.PULL_ConcreteFail_WITH_Reinforcement.Count = CInt(GetDouble(Line_str, ":"c))

                    Line_str = QSR.ReadLine.Trim

                    CurrentLoadCase.PULL_ConcreteFail_WITH_Reinforcement.Diameter = GetDouble(Line_str, "="c)

                    Line_str = QSR.ReadLine.Trim

                    CurrentLoadCase.PULL_ConcreteFail_WITH_Reinforcement.Length = GetDouble(Line_str, ":"c)

                Case """Höchstbelasteter Schenkel bzw. Betonkantenbruch"""

                    Line_str = QSR.ReadLine.Trim

                    ' When the first line mentions "wirksam" it is passed over, and the direction
                    ' comes from the next line instead.
                    If Not Line_str.IndexOf("wirksam") < 0 Then

                        Line_str = QSR.ReadLine.Trim

                    End If

                    Line_str = Line_str.Replace(":", "").Trim

                    ' After the colons are removed, the last two characters become the
                    ' orientation, so a line ending "Y-:" yields "Y-".
                    CurrentLoadCase.SHEAR_BackingReinforcement.Orientation = Line_str.Substring(Line_str.Length - 2)

                    ' One more line is skipped before the four result lines, and diameter and
                    ' length follow, both parsed after '='.
                    Line_str = QSR.ReadLine.Trim

                    GetPartResults(QSR, CurrentLoadCase.SHEAR_BackingReinforcement)

                    Line_str = QSR.ReadLine.Trim

                    CurrentLoadCase.SHEAR_BackingReinforcement.Diameter = GetDouble(Line_str, "="c)

                    Line_str = QSR.ReadLine.Trim

                    CurrentLoadCase.SHEAR_BackingReinforcement.Length = GetDouble(Line_str, "="c)

                ' Unquoted subheadings start parameter blocks of name = value pairs, while quoted
                ' ones start four-line result blocks. "Betonausbruch auf der lastabgewandten
                ' Seite" occurs in both spellings, and each spelling goes to a different target.
                Case "Beton"
                    GetPartResults(QSR, CurrentLoadCase.PULL_Concrete)

                Case "Betonversagen auf Zug"
                    GetCC_ConcreteFail_PULL(QSR, CurrentLoadCase.PULL_CC_ConcreteFail_PULL)

                Case """Betonausbruch auf der lastabgewandten Seite"""
                    GetPartResults(QSR, CurrentLoadCase.SHEAR_ConcreteFail_TurnedAwaySide)
                Case "Betonausbruch auf der lastabgewandten Seite"
                    GetCC_ConcreteFail_SHEAR(QSR, CurrentLoadCase.SHEAR_CC_ConcreteFail)

                ' Opens the section in which the unquoted direction subheadings below are
                ' accepted.
                Case "[Bemessungswerte für den prüfbaren Ergebnissausdruck]"
                    CheckString = Line_str

                Case "[Querbeanspruchung]"
                    CheckString = Line_str
                Case """Betonkantenbruch, Richtung X+""", """Betonkantenbruch, Richtung X-""",
                    """Betonkantenbruch, Richtung Y+""", """Betonkantenbruch, Richtung Y-"""
                    If CheckString = "[Querbeanspruchung]" Then
                        ' Removing both quotes makes the string two characters shorter than
                        ' Line_str, so starting at Line_str.Length - 4 keeps its last two
                        ' characters, e.g. "X+".
                        CurrentLoadCase.SHEAR_ConcreteBorderFail.Orientation = Line_str.Replace(System.Convert.ToChar(34), "").Substring(Line_str.Length - 4)
                        GetPartResults(QSR, CurrentLoadCase.SHEAR_ConcreteBorderFail)
                    End If
                Case "Lokaler Betonausbruch, Richtung X+", "Lokaler Betonausbruch, Richtung X-", _
                    "Lokaler Betonausbruch, Richtung Y+", "Lokaler Betonausbruch, Richtung Y-"
                    If CheckString = "[Bemessungswerte für den prüfbaren Ergebnissausdruck]" Then
                        ' The direction is the last two characters of the subheading, e.g. "Y-".
                        CurrentLoadCase.PULL_CC_localConcreteFail_edgenear_anchorage.Orientation = Line_str.Substring(Line_str.Length - 2)
                        GetCC_localConcreteFail_edgenear_anchorage_PULL(QSR, CurrentLoadCase.PULL_CC_localConcreteFail_edgenear_anchorage)
                    End If
                Case "Betonkantenbruch, Richtung X+", "Betonkantenbruch, Richtung X-", _
                   "Betonkantenbruch, Richtung Y+", "Betonkantenbruch, Richtung Y-"
                    ' The unquoted edge-failure heading counts only inside the design-value
                    ' section; the quoted form above is handled only under [Querbeanspruchung].
                    If CheckString = "[Bemessungswerte für den prüfbaren Ergebnissausdruck]" Then
                        CurrentLoadCase.SHEAR_CC_ConcreteBorderFail.Orientation = Line_str.Substring(Line_str.Length - 2)
                        GetCC_ConcreteBorderFail_SHEAR(QSR, CurrentLoadCase.SHEAR_CC_ConcreteBorderFail)
                    End If

                Case "[Biegung]"
                    GetBending(QSR, CurrentLoadCase.Bending)

                Case "[Zuq-Querzug Interaktion]"

                    GetPull_ShearPull_Interaction(QSR, CurrentLoadCase.Pull_ShearPull_Interaction)

                Case "[Status]"

                    Line_str = QSR.ReadLine

                    If IsNothing(Line_str) Then Exit Sub

                    ' The load case counts as passed unless its status line contains "nicht". End
                    ' of file at this point ends Load at once, and the Finally still closes the
                    ' reader.
                    CurrentLoadCase.Status = Line_str.IndexOf("nicht") = -1

                Case Else

                    If Not CurrentPartResults Is Nothing Then

                        If Not Line_str.IndexOf("Einwirkung") < 0 Then

                            CurrentPartResults.Action = GetDouble(Line_str, ":"c)

                        ElseIf Not Line_str.IndexOf("Tragfähigkeit") < 0 Then

                            CurrentPartResults.Capacity = GetDouble(Line_str, ":"c)

                        ElseIf Not Line_str.IndexOf("Ausnutzung") < 0 Then

                            CurrentPartResults.Exploitation = GetDouble(Line_str, ":"c)

                        ElseIf Not Line_str.IndexOf("Status") < 0 Then

                            CurrentPartResults.Status = GetBoolean(Line_str)

                        End If

                    End If

            End Select


        Loop

        Finally
            QSR.Close()
        End Try




    End Sub

    ''' <summary>
    ''' Takes the text after the first Separator, or the whole line when Separator is absent because
    ''' -1 + 1 = 0. It splits that text on single spaces and converts only the last token.
    ''' "Ausnutzung : 0.85" gives 0.85, while "N = 12.5 kN" gives the token "kN", fails conversion
    ''' and returns 0, as does any unparsable value.
    ''' </summary>
    Private Function GetDouble(ByVal DoubleString As String, ByVal Separator As Char) As Double


        Dim sArr() As String = DoubleString.Substring(DoubleString.IndexOf(Separator) + 1).Trim.Split(" "c)

        Dim Index As Integer = sArr.GetUpperBound(0)

        Try
            Return Convert.ToDouble(sArr(Index), nfi)
        Catch

            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Checks the last space-separated token after the first ':' for "JA", case-sensitively:
    ''' "Status: JA" gives True and "Status: NEIN" gives False.
    ''' </summary>
    Private Function GetBoolean(ByVal BoolString As String) As Boolean

        Dim sArr() As String = BoolString.Substring(BoolString.IndexOf(":"c) + 1).Trim.Split(" "c)

        Dim Index As Integer = sArr.GetUpperBound(0)

        Try
            Return (sArr(Index).IndexOf("JA") >= 0)
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Consumes exactly four lines from the shared reader, whether or not they match a keyword. A
    ''' Nothing target still uses up the four lines. End of file stops early without setting Exists.
    ''' </summary>
    Private Sub GetPartResults(ByVal Sr As IO.StreamReader, ByVal CurrentPartResults As PartResults_OutResult)

        Dim line_str As String
        For i As Byte = 1 To 4

            line_str = Sr.ReadLine

            If IsNothing(line_str) Then Exit Sub

            If Not CurrentPartResults Is Nothing Then

                ' The checks run in this order, so a line containing both "Einwirkung" and another
                ' keyword is taken as Action.
                If Not line_str.IndexOf("Einwirkung") < 0 Then

                    CurrentPartResults.Action = GetDouble(line_str, ":"c)

                ElseIf Not line_str.IndexOf("Tragfähigkeit") < 0 Then

                    CurrentPartResults.Capacity = GetDouble(line_str, ":"c)

                ElseIf Not line_str.IndexOf("Ausnutzung") < 0 Then

                    CurrentPartResults.Exploitation = GetDouble(line_str, ":"c)

                ElseIf Not line_str.IndexOf("Status") < 0 Then

                    CurrentPartResults.Status = GetBoolean(line_str)

                End If

            End If

        Next

        ' Set even when none of the four lines matched a keyword.
        CurrentPartResults.Exists = True

    End Sub
    ''' <summary>
    ''' Parses "name1 = value1 name2 = value2". For "h_ef = 120 f_cc = 25": one character before the
    ''' first '=' (here the space) is dropped, giving "h_ef". The first number runs up to the next
    ''' space (120), and the remainder "f_cc = 25" gives "f_cc" and 25. A missing '=' or space makes
    ''' Substring or Convert throw, and nothing here catches it.
    ''' </summary>
    Private Sub GetTwoValues(ByVal line As String, ByRef Val1_Str As String, ByRef Val1_Double As Double, ByRef Val2_Str As String, ByRef Val2_Double As Double)

        Val1_Str = line.Substring(0, line.IndexOf("="c) - 1).Trim

        line = line.Substring(line.IndexOf("="c) + 1).Trim

        Val1_Double = Convert.ToDouble(line.Substring(0, line.IndexOf(" "c)).Trim, nfi)

        line = line.Substring(line.IndexOf(" "c) + 1).Trim

        Val2_Str = line.Substring(0, line.IndexOf("="c) - 1).Trim

        line = line.Substring(line.IndexOf("="c) + 1).Trim

        Val2_Double = Convert.ToDouble(line, nfi)


    End Sub
    ''' <summary>
    ''' Reads eight lines with two name/value pairs each, so up to sixteen parameters. Names must
    ''' match exactly, including commas and carets, and unknown names are dropped. Exists is set
    ''' after the first parsed line, so a block cut short by end of file is still marked with the
    ''' values read so far.
    ''' </summary>
    Private Sub GetCC_ConcreteFail_PULL(ByVal Sr As IO.StreamReader, ByVal CurrentCC_ConcreteFail_PULL As CC_ConcreteFail_PULL)

        Dim Line_str As String

        Dim Val(1) As String

        Dim Val_dbl(1) As Double


        For i As Byte = 1 To 8

            Line_str = Sr.ReadLine

            If IsNothing(Line_str) Then Exit Sub

            Line_str = Line_str.Trim

            GetTwoValues(Line_str, Val(0), Val_dbl(0), Val(1), Val_dbl(1))

            With CurrentCC_ConcreteFail_PULL

                For n As Byte = 0 To 1

                    Select Case Val(n)
                        Case "h_ef"
                            .h_ef = Val_dbl(n)
                        Case "f_cc"
                            .f_cc = Val_dbl(n)
                        Case "N_Rk,c^0"
                            .N_Rk_c0 = Val_dbl(n)
                        Case "A_c,N"
                            .A_c_N = Val_dbl(n)
                        Case "A_c,N^0"
                            .A_c_N0 = Val_dbl(n)
                        Case "c"
                            .c = Val_dbl(n)
                        Case "c_cr,N"
                            .c_cr_N = Val_dbl(n)
                        Case "S_cr,N"
                            .S_cr_N = Val_dbl(n)
                        Case "psi_s,N"
                            .psi_s_N = Val_dbl(n)
                        Case "psi_ec1,N"
                            .psi_ec1_N = Val_dbl(n)
                        Case "psi_ec2,N"
                            .psi_ec2_N = Val_dbl(n)
                        Case "psi_re,N"
                            .psi_re_N = Val_dbl(n)
                        Case "psi_ucr,N"
                            .psi_ucr_N = Val_dbl(n)
                        Case "gamma_M,c"
                            .gamma_M_c = Val_dbl(n)
                        Case "N_R,c^g"
                            .N_R_cg = Val_dbl(n)
                        Case "N_S,d^g"
                            .N_S_dg = Val_dbl(n)

                    End Select

                Next

                .Exists = True

            End With

        Next


    End Sub
    ''' <summary>
    ''' Reads seven pair lines into the shear parameters. A block without a "c" entry leaves c at
    ''' the -1.0 marker.
    ''' </summary>
    Private Sub GetCC_ConcreteFail_SHEAR(ByVal Sr As IO.StreamReader, ByVal CurrentCC_ConcreteFail_SHEAR As CC_ConcreteFail_SHEAR)

        Dim Line_str As String

        Dim Val(1) As String

        Dim Val_dbl(1) As Double


        ' Starts at the seven pair lines and becomes 8 once a "c" entry is seen, which signals
        ' that one extra line follows.
        Dim n As Byte = 7

        With CurrentCC_ConcreteFail_SHEAR

            .c = -1.0

            For i As Byte = 1 To 7

                Line_str = Sr.ReadLine

                If IsNothing(Line_str) Then Exit Sub

                Line_str = Line_str.Trim

                GetTwoValues(Line_str, Val(0), Val_dbl(0), Val(1), Val_dbl(1))

                For a As Byte = 0 To 1

                    Select Case Val(a)
                        Case "h_ef"
                            .h_ef = Val_dbl(a)
                        Case "f_cc"
                            .f_cc = Val_dbl(a)
                        Case "A_c,N"
                            .A_c_N = Val_dbl(a)
                        Case "A_c,N^0"
                            .A_c_N0 = Val_dbl(a)
                        Case "c_cr,N"
                            .c_cr_N = Val_dbl(a)
                        Case "S_cr,N"
                            .S_cr_N = Val_dbl(a)
                        Case "psi_s,N"
                            .psi_s_N = Val_dbl(a)
                        Case "psi_ec1,N"
                            .psi_ec1_N = Val_dbl(a)
                        Case "psi_ec2,N"
                            .psi_ec2_N = Val_dbl(a)
                        Case "psi_re,N"
                            .psi_re_N = Val_dbl(a)
                        Case "psi_ucr,N"
                            .psi_ucr_N = Val_dbl(a)
                        Case "gamma_M,c"
                            .gamma_M_c = Val_dbl(a)
                        Case "V_R,c1^h"
                            .V_R_c1h = Val_dbl(a)
                        Case "V_S,d^h"
                            .V_S_dh = Val_dbl(a)
                        Case "c"
                            .c = Val_dbl(a)
                            n = 8

                    End Select

                Next
            Next

            ' In the layout with "c", the eighth line's last token after '=' overwrites any V_S_dh
            ' taken from the pairs.
            If n = 8 Then

                Line_str = Sr.ReadLine

                If IsNothing(Line_str) Then Exit Sub

                Line_str = Line_str.Trim
                .V_S_dh = GetDouble(Line_str, "="c)

            End If

            .Exists = True
        End With

    End Sub
    ''' <summary>
    ''' The five lines are read by position: two ratios after '=', a combined value, exploitation
    ''' and status.
    ''' </summary>
    Private Sub GetBending(ByVal Sr As IO.StreamReader, ByVal CurrentBending As BendingValues)

        Dim Line_str As String

        With CurrentBending

            For i As Byte = 1 To 5

                Line_str = Sr.ReadLine

                If IsNothing(Line_str) Then Exit Sub

                Line_str = Line_str.Trim

                Select Case i
                    Case 1
                        .N_Sd__N_Rd_S = GetDouble(Line_str, "="c)
                    Case 2
                        .M_Sd__M_Rd_S = GetDouble(Line_str, "="c)
                    Case 3
                        ' Keeps the text after '=' and converts it up to the first space, so "x =
                        ' 0.72 <= 1.0" gives 0.72.
                        Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim
                        .N_M_S_D = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf(" "c)), nfi)
                    Case 4
                        .Exploitation = GetDouble(Line_str, ":"c)
                    Case 5
                        .Status = GetBoolean(Line_str)

                End Select

            Next

            .Exists = True
        End With
    End Sub
    ''' <summary>
    ''' The five lines are read by position: tension ratio line, shear ratio line, combined value,
    ''' exploitation and status.
    ''' </summary>
    Private Sub GetPull_ShearPull_Interaction(ByVal Sr As IO.StreamReader, ByVal CurrentInteraction As Pull_ShearPullInteraction)

        Dim Line_str As String

        With CurrentInteraction

            For i As Byte = 1 To 5

                Line_str = Sr.ReadLine

                If IsNothing(Line_str) Then Exit Sub

                Line_str = Line_str.Trim

                Select Case i
                    Case 1
                        Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim

                        .N_Sdh = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("/"c)).Trim, nfi)

                        Line_str = Line_str.Substring(Line_str.IndexOf("/"c) + 1).Trim

                        .N_Rdh = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("="c)).Trim, nfi)

                        Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim

                        .N_S_D = Convert.ToDouble(Line_str, nfi)

                    Case 2
                        Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim

                        .V_Sdh = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("/"c)).Trim, nfi)

                        Line_str = Line_str.Substring(Line_str.IndexOf("/"c) + 1).Trim

                        .V_Rdh = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("="c)).Trim, nfi)

                        Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim

                        .V_S_D = Convert.ToDouble(Line_str, nfi)

                    Case 3
                        ' As in GetBending, only the number between '=' and the next space is
                        ' kept.
                        Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim

                        .N_V_S_D = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf(" "c)), nfi)
                    Case 4
                        .Exploitation = GetDouble(Line_str, ":"c)
                    Case 5
                        .Status = GetBoolean(Line_str)

                End Select

            Next

            .Exists = True
        End With
    End Sub
    Private Sub GetPULL_AnchorageLength(ByVal Sr As IO.StreamReader, ByVal CurrentAnchorageLength As AnchorageLength)

        With CurrentAnchorageLength

            Try

                Dim Line_str As String

                For i As Integer = 1 To 8

                    Line_str = Sr.ReadLine

                    If IsNothing(Line_str) Then Exit Sub

                    Line_str = Line_str.Trim

                    Select Case i
                        Case 2

                            CurrentAnchorageLength.ExistingLength = GetDouble(Line_str, ":"c)

                        Case 3

                            ' In the hook layout three extra lines are read directly: "good / bad"
                            ' values after ':', then exploitation and status. Exit For leaves the
                            ' loop, and Exists is still set below.
                            If Not Line_str.IndexOf("Haken oder Winkelhaken erforderlich") < 0 Then

                                CurrentAnchorageLength.IsHook = True

                                Line_str = Sr.ReadLine
                                If IsNothing(Line_str) Then Exit Sub
                                Line_str = Line_str.Trim

                                Line_str = Line_str.Substring(Line_str.IndexOf(":"c) + 1).Trim

                                CurrentAnchorageLength.HookReinforcementBars_Good = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("/"c)).Trim, nfi)

                                Line_str = Line_str.Substring(Line_str.IndexOf("/"c) + 1).Trim

                                CurrentAnchorageLength.HookReinforcementBars_Bad = Convert.ToDouble(Line_str, nfi)
                                Line_str = Sr.ReadLine
                                If IsNothing(Line_str) Then Exit Sub
                                Line_str = Line_str.Trim

                                CurrentAnchorageLength.Exploitation = GetDouble(Line_str, ":"c)

                                Line_str = Sr.ReadLine
                                If IsNothing(Line_str) Then Exit Sub
                                Line_str = Line_str.Trim

                                CurrentAnchorageLength.Status = GetBoolean(Line_str)

                                Exit For

                            End If

                        Case 4
                            If Not Line_str.IndexOf("Status") < 0 Then

                                CurrentAnchorageLength.Status = GetBoolean(Line_str)

                                Exit For

                            Else

                                Line_str = Line_str.Substring(Line_str.IndexOf(":"c) + 1).Trim

                                CurrentAnchorageLength.EndAnchorage_Good = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("/"c)).Trim, nfi)

                                Line_str = Line_str.Substring(Line_str.IndexOf("/"c) + 1).Trim

                                CurrentAnchorageLength.EndAnchorage_Bad = Convert.ToDouble(Line_str, nfi)

                            End If

                        Case 5
                            If Line_str.IndexOf("bergreifungsstoss") >= 0 Then

                                Continue For

                            End If

                            ' Without a lap splice both lap values are set to -1 to mark them
                            ' absent, and this line is already the exploitation.
                            CurrentAnchorageLength.LappedReinforcementBars_Good = -1
                            CurrentAnchorageLength.LappedReinforcementBars_Bad = -1

                            CurrentAnchorageLength.Exploitation = GetDouble(Line_str, ":"c)

                            Line_str = Sr.ReadLine
                            If IsNothing(Line_str) Then Exit Sub
                            CurrentAnchorageLength.Status = GetBoolean(Line_str)

                            Exit For

                        Case 6

                            ' Lap-splice values come after '=' as "good / bad".
                            Line_str = Line_str.Substring(Line_str.IndexOf("="c) + 1).Trim

                            CurrentAnchorageLength.LappedReinforcementBars_Good = Convert.ToDouble(Line_str.Substring(0, Line_str.IndexOf("/"c)).Trim, nfi)

                            Line_str = Line_str.Substring(Line_str.IndexOf("/"c) + 1).Trim

                            CurrentAnchorageLength.LappedReinforcementBars_Bad = Convert.ToDouble(Line_str, nfi)

                        Case 7

                            CurrentAnchorageLength.Exploitation = GetDouble(Line_str, ":"c)

                        Case 8

                            CurrentAnchorageLength.Status = GetBoolean(Line_str)

                    End Select

                Next

                CurrentAnchorageLength.Exists = True

            Catch

                .Exists = True

                .Status = False

            End Try

        End With

    End Sub
    ''' <summary>
    ''' Reads six pair lines, so up to twelve parameters for local edge failure. As in
    ''' GetCC_ConcreteFail_PULL, Exists is set after each line, and unknown names are dropped.
    ''' </summary>
    Private Sub GetCC_localConcreteFail_edgenear_anchorage_PULL(ByVal Sr As IO.StreamReader, ByVal CurrentCC_localConcreteFail_edgenear_anchorage_PULL As CC_localConcreteFail_edgenear_anchorage_PULL)

        Dim Line_str As String

        Dim Val(1) As String

        Dim Val_dbl(1) As Double

        For i As Byte = 1 To 6

            Line_str = Sr.ReadLine

            If IsNothing(Line_str) Then Exit Sub

            Line_str = Line_str.Trim

            GetTwoValues(Line_str, Val(0), Val_dbl(0), Val(1), Val_dbl(1))

            With CurrentCC_localConcreteFail_edgenear_anchorage_PULL

                For n As Byte = 0 To 1

                    Select Case Val(n)
                        Case "h_ef"
                            .h_ef = Val_dbl(n)
                        Case "f_cc"
                            .f_cc = Val_dbl(n)
                        Case "A_c,Nb"
                            .A_c_Nb = Val_dbl(n)
                        Case "A_c,Nb^0"
                            .A_c_Nb0 = Val_dbl(n)
                        Case "c_1"
                            .c_1 = Val_dbl(n)
                        Case "d_1"
                            .d_1 = Val_dbl(n)
                        Case "psi_s,Nb"
                            .psi_s_Nb = Val_dbl(n)
                        Case "psi_ec1,Nb"
                            .psi_ec1_Nb = Val_dbl(n)
                        Case "psi_ec2,Nb"
                            .psi_ec2_Nb = Val_dbl(n)
                        Case "gamma_M,c"
                            .gamma_M_c = Val_dbl(n)
                        Case "N_R,cb"
                            .N_R_cb = Val_dbl(n)
                        Case "N_S,d^g"
                            .N_S_dg = Val_dbl(n)

                    End Select

                Next

                .Exists = True

            End With

        Next


    End Sub
    ''' <summary>
    ''' Reads seven pair lines and then an eighth line whose last token after '=' gives V_S_dh.
    ''' Unlike the tension parameter readers, Exists is set only after all eight lines were read, so
    ''' end of file inside the block leaves it unset.
    ''' </summary>
    Private Sub GetCC_ConcreteBorderFail_SHEAR(ByVal Sr As IO.StreamReader, ByVal CurrentCC_ConcreteBorderFail As CC_ConcreteBorderFail_SHEAR)

        Dim Line_str As String

        Dim Val(1) As String

        Dim Val_dbl(1) As Double

        With CurrentCC_ConcreteBorderFail

            For i As Byte = 1 To 7

                Line_str = Sr.ReadLine

                If IsNothing(Line_str) Then Exit Sub

                Line_str = Line_str.Trim

                GetTwoValues(Line_str, Val(0), Val_dbl(0), Val(1), Val_dbl(1))

                For n As Byte = 0 To 1

                    Select Case Val(n)
                        Case "l_f"
                            .l_f = Val_dbl(n)
                        Case "d_nom"
                            .d_nom = Val_dbl(n)
                        Case "c_1"
                            .c_1 = Val_dbl(n)
                        Case "f_cc"
                            .f_cc = Val_dbl(n)
                        Case "V_Rk,c^0"
                            .V_Rk_c0 = Val_dbl(n)
                        Case "A_c,V"
                            .A_c_V = Val_dbl(n)
                        Case "A_c,V^0"
                            .A_c_V0 = Val_dbl(n)
                        Case "psi_s,V"
                            .psi_s_V = Val_dbl(n)
                        Case "psi_h,V"
                            .psi_h_V = Val_dbl(n)
                        Case "psi_a,V"
                            .psi_a_V = Val_dbl(n)
                        Case "psi_ec,V"
                            .psi_ec_V = Val_dbl(n)
                        Case "psi_ucr,V"
                            .psi_ucr_V = Val_dbl(n)
                        Case "gamma_M,c"
                            .gamma_M_c = Val_dbl(n)
                        Case "V_R,c^h"
                            .V_R_ch = Val_dbl(n)

                    End Select

                Next

            Next

            Line_str = Sr.ReadLine
            If IsNothing(Line_str) Then Exit Sub
            Line_str = Line_str.Trim
            .V_S_dh = GetDouble(Line_str, "="c)

            .Exists = True
        End With


    End Sub
End Class
