' Stand-in for the solver programs dblw-bp.exe, dblw-mon.exe and dblw-end.exe, which can't be had here.
' One program under the three names; it takes its job from its own file name, since CalHCC starts it
' without arguments in the working folder. It reads the file "input" written there by
' CalHCC.ClassCalculation (fixed columns, one block per bolt size) and writes the result files the
' loaders read:
'   dblw-mon: the erection load lines (kind 2) -> status-mon, Geom_mon, Out_mon
'   dblw-end: the final-state load lines (kind 1) -> status-end, Geom_end, Out_end
'   dblw-bp:  nothing the program reads.
' The arithmetic is a plain elastic bolt group with generic resistance formulas (units N and mm):
'   F_i = -N/n - My·x_i/Σx² - Mx·y_i/Σy² (tension positive, file N > 0 is compression), V = √(Vx²+Vy²)/n
'   steel N_Rk,s/γMs,N · pull-out N_Rk,p·f_cube/25/γMp · cone k1·√f_cube·h_ef^1.5/γMc,N (k1 8.9 cracked,
'   12.7 uncracked) · steel shear V_Rk,s/γMs,V · pry-out 2·k1·√f_cube·h_ef^1.5/γMc,V · bending
'   Ft/N_Rd,s + V·e/M_Rd,s · interaction (Ft/min N_Rd)^1.5 + (V/min V_Rd)^1.5.
' Loads are taken as they stand; the characteristic factor, design-value, norm and linear flags and the
' edge distances are not used. Other checks are written as 0 (not checked).

Public Module Solver
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ' One size block of the input, with the load lines of the state being solved.
    Private Class Block
        Public Name As String
        Public ColA, ColB As Double
        Public Circular As Boolean
        Public X As New List(Of Double)
        Public Y As New List(Of Double)
        Public Loads As New List(Of Double())   ' N, Mx, My, Vx, Vy
        Public Rs, Rp, Rc, Vs, Vcp, MRd, Lever As Double
    End Class

    Public Function Main() As Integer
        Dim job As String = Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLowerInvariant()
        Dim kind As Integer
        Select Case job
            Case "dblw-mon" : kind = 2
            Case "dblw-end" : kind = 1
            Case Else : Return 0
        End Select
        Dim suffix As String = job.Substring(5)
        Dim blocks As List(Of Block) = ReadInput(File.ReadAllLines("input"), kind)

        Dim status As New StringBuilder, geom As New StringBuilder, out As New StringBuilder
        For Each b As Block In blocks
            status.Append(b.Name.PadRight(10)).Append(vbCrLf)
            geom.Append("[Ankerbezeichnung]" & vbCrLf & b.Name.PadRight(10) & vbCrLf)
            out.Append("[Ankerbezeichnung]" & vbCrLf & b.Name.PadRight(10) & vbCrLf)
            For lc As Integer = 0 To b.Loads.Count - 1
                LoadCase(b, b.Loads(lc), lc + 1, status, geom, out)
            Next
        Next
        WriteFile("status-" & suffix, status.ToString, Encoding.ASCII)
        ' Geom and Out carry umlaut headers; the BOM lets the loaders' Encoding.Default reader find
        ' UTF-8 in any locale.
        WriteFile("Geom_" & suffix, geom.ToString, New UTF8Encoding(True))
        WriteFile("Out_" & suffix, out.ToString, New UTF8Encoding(True))
        Return 0
    End Function

    ' A field by column position; fields may touch each other, so the line is never split at blanks.
    Private Function Fld(line As String, start As Integer, width As Integer) As Double
        If line.Length <= start Then Return 0
        Dim s As String = line.Substring(start, Math.Min(width, line.Length - start)).Trim()
        If s.Length = 0 Then Return 0
        Return Double.Parse(s, NumberStyles.Float, Inv)
    End Function

    Private Function ReadInput(L As String(), kind As Integer) As List(Of Block)
        Dim blocks As New List(Of Block)
        Dim p As Integer = 13                                     ' 13 header lines
        ' A block starts with "    1"; the file ends with "    1" and a blank line.
        Do While p + 1 < L.Length AndAlso L(p) = "    1" AndAlso L(p + 1).Trim().Length > 0
            Dim b As New Block
            b.Name = L(p + 1).Substring(0, Math.Min(25, L(p + 1).Length)).Trim()
            Dim fCube As Double = Fld(L(p + 3), 10, 10)
            Dim k1 As Double = If(Fld(L(p + 3), 50, 5) = 1, 12.7, 8.9)
            Dim g As String = L(p + 5)
            Dim gMcN = Fld(g, 0, 10), gMcV = Fld(g, 10, 10), gMsN = Fld(g, 20, 10), gMsV = Fld(g, 30, 10), gMp = Fld(g, 40, 10)
            b.ColA = Fld(L(p + 9), 0, 10)
            b.ColB = Fld(L(p + 9), 10, 10)
            Dim n As Integer = CInt(Fld(L(p + 11), 0, 5))
            b.Circular = Fld(L(p + 11), 5, 5) = 0
            Dim r As String = L(p + 14)
            Dim q As Integer = p + 15
            If b.Circular Then
                ' One line: bolt-circle diameter and start angle [rad]; origin at the column centre.
                Dim rad As Double = Fld(L(q), 0, 10) / 2, t0 As Double = Fld(L(q), 10, 10)
                For i As Integer = 0 To n - 1
                    b.X.Add(rad * Math.Cos(t0 + 2 * Math.PI * i / n))
                    b.Y.Add(rad * Math.Sin(t0 + 2 * Math.PI * i / n))
                Next
                q += 1
            Else
                ' Coordinates from a column corner, moved to the column centre.
                Do While L(q) <> "    7"
                    b.X.Add(Fld(L(q), 0, 10) - b.ColA / 2)
                    b.Y.Add(Fld(L(q), 10, 10) - b.ColB / 2)
                    q += 1
                Loop
            End If
            q += 1                                                ' "    7"
            Do While L(q).Length > 0
                If CInt(Fld(L(q), 0, 5)) = kind Then
                    b.Loads.Add(New Double() {Fld(L(q), 5, 10), Fld(L(q), 15, 10), Fld(L(q), 25, 10), Fld(L(q), 35, 10), Fld(L(q), 45, 10)})
                End If
                q += 1
            Loop
            q += 4                                                ' blank, edge flag, "    8", "   12"
            Dim hef As Double = Fld(L(q), 40, 10) - Fld(L(q), 60, 10)
            b.Lever = Fld(L(q + 1), 0, 10)
            Dim cone As Double = k1 * Math.Sqrt(fCube) * hef ^ 1.5
            b.Rs = Fld(r, 0, 10) / gMsN
            b.Rp = Fld(r, 10, 10) * fCube / 25 / gMp
            b.Rc = cone / gMcN
            b.Vs = Fld(r, 20, 10) / gMsV
            b.Vcp = 2 * cone / gMcV
            b.MRd = Fld(r, 30, 10) / gMsV
            blocks.Add(b)
            p = q + 2
        Loop
        Return blocks
    End Function

    Private Function Pct(u As Double) As Integer
        Return CInt(Math.Min(Math.Round(100 * u, MidpointRounding.AwayFromZero), 999999))
    End Function

    Private Function Num(v As Double, Optional fmt As String = "0.0") As String
        Return v.ToString(fmt, Inv)
    End Function

    ' One load case: bolt forces, the checks, and its part of the three files.
    Private Sub LoadCase(b As Block, ld As Double(), no As Integer, status As StringBuilder, geom As StringBuilder, out As StringBuilder)
        Dim N = ld(0), Mx = ld(1), My = ld(2)
        Dim cnt As Integer = b.X.Count
        Dim xc = b.X.Average, yc = b.Y.Average
        Dim sx = b.X.Sum(Function(w) (w - xc) ^ 2), sy = b.Y.Sum(Function(w) (w - yc) ^ 2)
        ' A moment the bolt row can't take by a couple (all bolts on one line) is left out.
        Dim force As Func(Of Double, Double, Double) =
            Function(x, y) -N / cnt - If(sx > 0, My * (x - xc) / sx, 0) - If(sy > 0, Mx * (y - yc) / sy, 0)
        Dim F(cnt - 1) As Double
        For i As Integer = 0 To cnt - 1
            F(i) = force(b.X(i), b.Y(i))
        Next
        Dim Ft As Double = Math.Max(F.Max, 0)
        Dim V As Double = Math.Sqrt(ld(3) ^ 2 + ld(4) ^ 2) / cnt
        Dim minN As Double = Math.Min(b.Rs, Math.Min(b.Rp, b.Rc)), minV As Double = Math.Min(b.Vs, b.Vcp)

        ' Utilisations by status column - 1 (= eFailureMode).
        Dim u(11) As Double
        u(0) = Ft / b.Rs
        u(1) = Ft / b.Rp
        u(2) = Ft / b.Rc
        u(4) = V / b.Vs
        u(5) = V / b.Vcp
        u(10) = (Ft / minN) ^ 1.5 + (V / minV) ^ 1.5
        u(11) = Ft / b.Rs + V * b.Lever / b.MRd

        status.Append("X Lastfall " & no & vbCrLf)
        For i As Integer = 0 To 11
            status.Append((i + 1) & " " & Pct(u(i)) & " %" & vbCrLf)
        Next

        ' Geometry: origin at the column centre, x along a, y along b.
        Dim colX As New List(Of Double), colY As New List(Of Double)
        Dim area, ix, iy As Double
        If b.Circular Then
            For i As Integer = 0 To 15
                colX.Add(b.ColA / 2 * Math.Cos(2 * Math.PI * i / 16))
                colY.Add(b.ColA / 2 * Math.Sin(2 * Math.PI * i / 16))
            Next
            area = Math.PI * b.ColA ^ 2 / 4
            ix = Math.PI * b.ColA ^ 4 / 64
            iy = ix
        Else
            colX.AddRange({-b.ColA / 2, -b.ColA / 2, b.ColA / 2, b.ColA / 2})
            colY.AddRange({-b.ColB / 2, b.ColB / 2, b.ColB / 2, -b.ColB / 2})
            area = b.ColA * b.ColB
            ix = b.ColA * b.ColB ^ 3 / 12
            iy = b.ColB * b.ColA ^ 3 / 12
        End If
        Dim pt As Func(Of Double, Double, String) = Function(x, y) Num(x, "0.000") & " " & Num(y, "0.000") & " ; " & Num(x, "0.000") & " " & Num(y, "0.000")

        geom.Append("[Lastfall]" & vbCrLf & "Lastfall " & no & vbCrLf)
        geom.Append("[Koordinate der Anker]" & vbCrLf)
        For i As Integer = 0 To cnt - 1
            geom.Append((i + 1) & " : " & pt(b.X(i), b.Y(i)) & vbCrLf)
        Next
        geom.Append("[Koordinaten der Stutzenkanten]" & vbCrLf)
        For i As Integer = 0 To colX.Count - 1
            geom.Append((i + 1) & " : " & pt(colX(i), colY(i)) & vbCrLf)
        Next
        ' Zero line F = 0 cut with the column outline; (0,0) twice where it misses the column.
        Dim cut As New List(Of Double())
        For i As Integer = 0 To colX.Count - 1
            Dim j As Integer = (i + 1) Mod colX.Count
            Dim f1 = force(colX(i), colY(i)), f2 = force(colX(j), colY(j))
            If cut.Count < 2 AndAlso (f1 = 0 OrElse f1 * f2 < 0) Then
                Dim t As Double = f1 / (f1 - f2)
                cut.Add({colX(i) + (colX(j) - colX(i)) * t, colY(i) + (colY(j) - colY(i)) * t})
            End If
        Next
        Do While cut.Count < 2
            cut.Add({0, 0})
        Loop
        geom.Append("[Koordinaten der Nullinie]" & vbCrLf)
        geom.Append("1 : " & pt(cut(0)(0), cut(0)(1)) & vbCrLf & "2 : " & pt(cut(1)(0), cut(1)(1)) & vbCrLf)
        ' Force-weighted centres of the bolts in tension and in compression (9999 = none).
        Dim Z, D, zx, zy, dx, dy As Double
        For i As Integer = 0 To cnt - 1
            If F(i) > 0 Then
                Z += F(i) : zx += F(i) * b.X(i) : zy += F(i) * b.Y(i)
            Else
                D += F(i) : dx += F(i) * b.X(i) : dy += F(i) * b.Y(i)
            End If
        Next
        geom.Append("[Koordinaten des Zug- und Druckpunktes]" & vbCrLf)
        geom.Append("Zugpunkt : " & If(Z > 0, pt(zx / Z, zy / Z), pt(9999, 9999)) & vbCrLf)
        geom.Append("Druckpunkt : " & If(D < 0, pt(dx / D, dy / D), pt(9999, 9999)) & vbCrLf)
        geom.Append("[Zug- und Druckkraft]" & vbCrLf & "Zugkraft : " & Num(Z) & vbCrLf & "Druckkraft : " & Num(D) & vbCrLf)
        geom.Append("[Betonspannungen in Stutzenkanten]" & vbCrLf)
        For i As Integer = 0 To colX.Count - 1
            geom.Append(ChrW(AscW("a"c) + i) & " : " & Num(-N / area - My * colX(i) / iy - Mx * colY(i) / ix, "0.000") & vbCrLf)
        Next
        geom.Append("[Kräfte in den Ankern]" & vbCrLf)
        For i As Integer = 0 To cnt - 1
            geom.Append((i + 1) & " : " & Num(F(i)) & vbCrLf)
        Next

        out.Append("[Lastfall]" & vbCrLf & "Lastfall " & no & vbCrLf)
        out.Append("[Zugbeanspruchung]" & vbCrLf)
        Part(out, """Stahlversagen""", Ft, b.Rs, u(0))
        Part(out, """Herausziehen- Bolzen""", Ft, b.Rp, u(1))
        Part(out, """Betonversagen auf Zug - ohne Rückhängebewehrung""", Ft, b.Rc, u(2))
        out.Append("[Querbeanspruchung]" & vbCrLf)
        Part(out, """Stahlversagen""", V, b.Vs, u(4))
        Part(out, """Betonausbruch auf der lastabgewandten Seite""", V, b.Vcp, u(5))
        out.Append("[Biegung]" & vbCrLf)
        out.Append("N_Sd/N_Rd,S = " & Num(u(0), "0.000") & vbCrLf)
        out.Append("M_Sd/M_Rd,S = " & Num(V * b.Lever / b.MRd, "0.000") & vbCrLf)
        Sum(out, "(N_Sd/N_Rd,S)+(M_Sd/M_Rd,S)", u(11))
        out.Append("[Zuq-Querzug Interaktion]" & vbCrLf)
        out.Append("N_Sd^h/N_Rd^h = " & Num(Ft / 1000, "0.00") & " / " & Num(minN / 1000, "0.00") & " = " & Num(Ft / minN, "0.000") & vbCrLf)
        out.Append("V_Sd^h/V_Rd^h = " & Num(V / 1000, "0.00") & " / " & Num(minV / 1000, "0.00") & " = " & Num(V / minV, "0.000") & vbCrLf)
        Sum(out, "(N_Sd^h/N_Rd^h)^1.5+(V_Sd^h/V_Rd^h)^1.5", u(10))
        out.Append("[Status]" & vbCrLf & If(u.Any(Function(w) Pct(w) > 100), "Nachweis nicht erfüllt", "Nachweis erfüllt") & vbCrLf)
    End Sub

    Private Sub Part(out As StringBuilder, header As String, action As Double, capacity As Double, u As Double)
        out.Append(header & vbCrLf & "Einwirkung: " & Num(action) & vbCrLf & "Tragfähigkeit: " & Num(capacity) & vbCrLf)
        out.Append("Ausnutzung: " & Num(100 * u) & vbCrLf & "Status: " & If(Pct(u) > 100, "NEIN", "JA") & vbCrLf)
    End Sub

    Private Sub Sum(out As StringBuilder, label As String, u As Double)
        out.Append(label & " = " & Num(u, "0.000") & If(Pct(u) > 100, " > 1", " <= 1") & vbCrLf)
        out.Append("Ausnutzung: " & Num(100 * u) & vbCrLf & "Status: " & If(Pct(u) > 100, "NEIN", "JA") & vbCrLf)
    End Sub

    ' Written beside and then moved over the old file, so a failed run leaves no half file.
    Private Sub WriteFile(name As String, text As String, enc As Encoding)
        File.WriteAllText(name & ".tmp", text, enc)
        File.Delete(name)
        File.Move(name & ".tmp", name)
    End Sub
End Module
