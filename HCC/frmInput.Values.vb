Partial Class frmInput
    Inherits System.Windows.Forms.Form

#Region "                  Data_Element <-> Controls"

    ''' <summary>
    ''' Copies the form's values into its own Data_Element, the reverse of Restore_Values. The
    ''' calculation options and, when a bolt has been selected, the results of the calculation go
    ''' with them, so a stored position carries what the parts list needs.
    ''' </summary>
    Private Sub RefreshValues()
        With _DataElement

            'allgemeine
            .Position = TextPosition.Text
            .PosBem = TextPosBem.Text
            .Anzahl = Anz_NumEdit.Value

            'Stuetzenwerte
            .Stu_a = a_NumEdit.Value
            .Stu_b = b_NumEdit.Value
            .Stu_k = k_NumEdit.Value
            .Stu_h = h_NumEdit.Value
            If cbCircleColumn.Checked = False Then
                .CircleColumn_ReinCount = Convert.ToInt32(ReinCount_NumEdit.Value)
                .CircleColumn_StartAngle = Convert.ToSingle(StartAngle_NumEdit.Value)
                .deltaCover = Convert.ToSingle(deltaCover_NumEdit.Value)
            Else
                .deltaCover = Convert.ToSingle(deltaCoverRetangleColumn_NumEdit.Value)
            End If
            .Stu_Beton = cbConcreteST.Text

            'Fundamentwerte: the distance is kept also for a free edge, the flag tells whether it counts
            .Fu_d = hd_NumEdit.Value
            .Fu_c = c_NumEdit.Value
            .l_ja = If(cb_a1.Checked, 1, 0) : .Fu_l = a1_NumEdit.Value
            .r_ja = If(cb_a2.Checked, 1, 0) : .Fu_r = a2_NumEdit.Value
            .o_ja = If(cb_a3.Checked, 1, 0) : .Fu_o = a3_NumEdit.Value
            .u_ja = If(cb_a4.Checked, 1, 0) : .Fu_u = a4_NumEdit.Value
            .Fu_Beton = cbConcreteFU.Text

            'Lastfall Montage: WindLast first, the Wind setter clears it when there is no wind
            .WindLast = MonW_NumEdit.Value
            .Wind = If(cb_WindDIN1055.Checked, 1, 0)
            .EgGewicht = If(cb_Eigengew.Checked, 1, 0)
            .Mon_Sav = MonS_NumEdit.Value
            .Mon_N = MonN_NumEdit.Value
            .Mon_Vx = MonVx_NumEdit.Value
            .Mon_Vy = MonVy_NumEdit.Value
            .Mon_Mx = MonMx_NumEdit.Value
            .Mon_My = MonMy_NumEdit.Value

            'Anordnung, Typ und Bewehrung wie in SetCalculationValues
            If RadioButton1.Checked Then .Art_Bef = 1
            If RadioButton2.Checked Then .Art_Bef = 2
            If RadioButton3.Checked Then .Art_Bef = 3
            If RadioButton4.Checked Then .Art_Bef = 4
            If RadioButton5.Checked Then .Art_Bef = 5
            If RadioButton6.Checked Then .Art_Bef = 6
            If RadioButton7.Checked Then .Art_Bef = 7
            If RadioButton8.Checked Then .Art_Bef = 8
            If RadioButton25.Checked Then .Art_Bef = 9

            If RadioButton9.Checked Then .KoSta = 1 : .Bolzen_Typ = eBolzenTyp.HAB_H
            If RadioButton10.Checked Then .KoSta = 2 : .Bolzen_Typ = eBolzenTyp.HAB_S
            If RadioButton11.Checked Then .KoSta = 3 : .Bolzen_Typ = eBolzenTyp.HAB_MH
            If RadioButton12.Checked Then .KoSta = 4 : .Bolzen_Typ = eBolzenTyp.HAB_MS
            .Bolzen_Name = cb_HCCType.Text

            If rd_Rhb_none.Checked Then .Bew_Zug = 0
            If rd_Rhb_d12.Checked Then .Bew_Zug = 1
            If rd_Rhb_d14.Checked Then .Bew_Zug = 2
            If rd_Rhb_d16.Checked Then .Bew_Zug = 3
            If rd_Qb_none.Checked Then .Bew_Quer = 0
            If rd_Qb_d8.Checked Then .Bew_Quer = 1
            If rd_Qb_d10.Checked Then .Bew_Quer = 2
            If rd_Qb_d12.Checked Then .Bew_Quer = 3
            If rd_Qb_d14.Checked Then .Bew_Quer = 4
            If rd_Qb_d16.Checked Then .Bew_Quer = 5
            If rd_Qb_VariA.Checked Then .Bew_Typ = 1
            If rd_Qb_VariB.Checked Then .Bew_Typ = 2

            If _Calculation IsNot Nothing Then
                'Optionen HCC
                .UnCrackedConcrete = _Calculation.UnCrackedConcrete
                .CharacteristicFactor = _Calculation.CharacteristicFactor
                .CalWithDesignValues = _Calculation.CalWithDesignValues
                .HCC_TELRARIA = _Calculation.HCC_TELRARIA
                .CalLinear = _Calculation.CalLinear

                'Ergebnisse: any change of an input clears the calculation, so a selected bolt
                'always belongs to the values above
                .reOK = If(_Calculation.Ok, 1, 0)
                If _Calculation.SelectedBolt Is Nothing Then
                    .SelectedBolt_Caption = String.Empty
                    .SelectedBolt_Count = 0
                    .SelectedHCC_Caption = String.Empty
                Else
                    .SelectedBolt_Caption = _Calculation.SelectedBolt.Caption
                    .SelectedBolt_Count = _Calculation.SelectedBolt_Count
                    .SelectedHCC_Caption = _Calculation.SelectedHCC_Caption
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Fills the controls from the form's own Data_Element, the reverse of RefreshValues. The
    ''' calculation options come first: HCC_TELRARIA fills the concrete lists, which must hold
    ''' their items before a grade can be chosen.
    ''' </summary>
    Private Sub Restore_Values()
        With _DataElement

            If _Calculation IsNot Nothing Then
                _Calculation.UnCrackedConcrete = .UnCrackedConcrete
                _Calculation.CharacteristicFactor = .CharacteristicFactor
                _Calculation.CalWithDesignValues = .CalWithDesignValues
                _Calculation.HCC_TELRARIA = .HCC_TELRARIA
                _Calculation.CalLinear = .CalLinear
            End If

            TextPosition.Text = .Position
            TextPosBem.Text = .PosBem
            Anz_NumEdit.Value = .Anzahl.ToString

            ' Like CalHCC, a column without thickness b is a circular one. Checked stands for
            ' the rectangular column.
            cbCircleColumn.Checked = (.Stu_b >= 0.01)
            a_NumEdit.Value = .Stu_a.ToString
            b_NumEdit.Value = .Stu_b.ToString
            k_NumEdit.Value = .Stu_k.ToString
            h_NumEdit.Value = .Stu_h.ToString
            cbConcreteST.Text = .Stu_Beton
            ReinCount_NumEdit.Value = .CircleColumn_ReinCount.ToString
            StartAngle_NumEdit.Value = .CircleColumn_StartAngle.ToString
            If cbCircleColumn.Checked = False Then
                deltaCover_NumEdit.Value = .deltaCover.ToString
            Else
                deltaCoverRetangleColumn_NumEdit.Value = .deltaCover.ToString
            End If

            hd_NumEdit.Value = .Fu_d.ToString
            c_NumEdit.Value = .Fu_c.ToString
            cb_a1.Checked = (.l_ja = 1) : a1_NumEdit.Value = .Fu_l.ToString
            cb_a2.Checked = (.r_ja = 1) : a2_NumEdit.Value = .Fu_r.ToString
            cb_a3.Checked = (.o_ja = 1) : a3_NumEdit.Value = .Fu_o.ToString
            cb_a4.Checked = (.u_ja = 1) : a4_NumEdit.Value = .Fu_u.ToString
            cbConcreteFU.Text = .Fu_Beton

            cb_WindDIN1055.Checked = (.Wind = 1)
            MonW_NumEdit.Value = .WindLast.ToString
            cb_Eigengew.Checked = (.EgGewicht = 1)
            MonS_NumEdit.Value = .Mon_Sav.ToString
            MonN_NumEdit.Value = .Mon_N.ToString
            MonVx_NumEdit.Value = .Mon_Vx.ToString
            MonVy_NumEdit.Value = .Mon_Vy.ToString
            MonMx_NumEdit.Value = .Mon_Mx.ToString
            MonMy_NumEdit.Value = .Mon_My.ToString

            Select Case .Art_Bef
                Case 1 : RadioButton1.Checked = True
                Case 2 : RadioButton2.Checked = True
                Case 3 : RadioButton3.Checked = True
                Case 4 : RadioButton4.Checked = True
                Case 5 : RadioButton5.Checked = True
                Case 6 : RadioButton6.Checked = True
                Case 7 : RadioButton7.Checked = True
                Case 8 : RadioButton8.Checked = True
                Case 9 : RadioButton25.Checked = True
            End Select

            ' The bolt type decides the sizes in cb_HCCType (set_Tab), so it comes before the name.
            Select Case .KoSta
                Case 1 : RadioButton9.Checked = True
                Case 2 : RadioButton10.Checked = True
                Case 3 : RadioButton11.Checked = True
                Case 4 : RadioButton12.Checked = True
            End Select
            set_Tab()
            cb_HCCType.SelectedIndex = Math.Max(0, cb_HCCType.Items.IndexOf(.Bolzen_Name))

            Select Case .Bew_Zug
                Case 0 : rd_Rhb_none.Checked = True
                Case 1 : rd_Rhb_d12.Checked = True
                Case 2 : rd_Rhb_d14.Checked = True
                Case 3 : rd_Rhb_d16.Checked = True
            End Select
            Select Case .Bew_Quer
                Case 0 : rd_Qb_none.Checked = True
                Case 1 : rd_Qb_d8.Checked = True
                Case 2 : rd_Qb_d10.Checked = True
                Case 3 : rd_Qb_d12.Checked = True
                Case 4 : rd_Qb_d14.Checked = True
                Case 5 : rd_Qb_d16.Checked = True
            End Select
            If .Bew_Typ = 2 Then rd_Qb_VariB.Checked = True Else rd_Qb_VariA.Checked = True

        End With
        set_Tab()
    End Sub

    ''' <summary>
    ''' Takes a stored position over into the form: the form keeps working on its own copy, so the
    ''' project's element only changes through btnPosInsert. The copy is made through the
    ''' element's XML, the same way the project file stores it.
    ''' </summary>
    Public Sub RestoreData(ByVal Element As Data_Element)
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(Element.GetXML())
        _DataElement.SetXMLValues(Doc.DocumentElement)

        ' SetXMLValues builds a new load list, so the table is bound again.
        wTableInput.RestoreTable(_DataElement)
        Restore_Values()

        ' The edge check boxes may have drawn the column sketch; show the current tab's picture.
        TabControl1_SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub

#End Region

#Region "                  Enabled-Zustand der Eingaben"

    ''' <summary>
    ''' Sets which inputs of the tabs are open for the current choices: the thickness b and the
    ''' layouts only for a rectangular column (a circular one has b = 0 and layout 9), the edge
    ''' distances only for limited edges, the wind load and the safety factor only with automatic
    ''' loads, the sizes of the chosen bolt type, the variant only with shear reinforcement.
    ''' </summary>
    Private Sub set_Tab()
        Dim Circle As Boolean = Not cbCircleColumn.Checked

        'Stütze
        b_NumEdit.Enabled = Not Circle
        k_NumEdit.Enabled = Not Circle
        If Circle Then
            lblCol_a.Text = _spv(1)
            b_NumEdit.Value = "0"
            RadioButton25.Checked = True
        Else
            lblCol_a.Text = _spv(0)
        End If
        GroupBox6.Visible = Not Circle
        GbCircleColumn.Visible = Circle

        'Fundament
        a1_NumEdit.Enabled = cb_a1.Checked
        a2_NumEdit.Enabled = cb_a2.Checked
        a3_NumEdit.Enabled = cb_a3.Checked
        a4_NumEdit.Enabled = cb_a4.Checked

        'Lastfall Montage: the safety factor scales self weight and wind
        MonW_NumEdit.Enabled = cb_WindDIN1055.Checked
        MonS_NumEdit.Enabled = cb_WindDIN1055.Checked Or cb_Eigengew.Checked

        'HCC-Typ: the sizes CalHCC calculates for the chosen type
        Dim Sizes As String()
        If RadioButton10.Checked Then
            Sizes = New String() {"HAB S16", "HAB S20", "HAB S24", "HAB S30", "HAB S39"}
        ElseIf RadioButton11.Checked Then
            Sizes = New String() {"HAB MH36", "HAB MH39", "HAB MH45", "HAB MH52"}
        ElseIf RadioButton12.Checked Then
            Sizes = New String() {"HAB MS36", "HAB MS39", "HAB MS45", "HAB MS52"}
        Else
            Sizes = New String() {"HAB H16", "HAB H20", "HAB H24", "HAB H30", "HAB H39"}
        End If
        If cb_HCCType.Items.Count <> Sizes.Length + 1 OrElse Not Sizes(0).Equals(cb_HCCType.Items(1)) Then
            ' The same position in the list keeps the same size, e.g. H20 becomes S20.
            Dim Index As Integer = cb_HCCType.SelectedIndex
            cb_HCCType.Items.Clear()
            cb_HCCType.Items.Add("Auto")
            cb_HCCType.Items.AddRange(Sizes)
            If Index < 0 Or Index > Sizes.Length Then Index = 0
            cb_HCCType.SelectedIndex = Index
        End If

        'Bewehrung
        GroupBox10.Enabled = Not rd_Qb_none.Checked
    End Sub

#End Region

#Region "                  Skizzen Stütze und Kante"

    ''' <summary>
    ''' Draws the column in plan on the foundation, in the style of draw_h: the foundation ends at
    ''' each limited edge (cb_a1 left, cb_a2 right, cb_a3 top, cb_a4 bottom), a circular column is
    ''' drawn as a circle. The flags choose the dimensions shown: a, b, the edge distances a1 to
    ''' a4 (from the column face to the edge) and the diameter D.
    ''' </summary>
    Private Sub draw_stu(ByVal a As Boolean, ByVal b As Boolean, ByVal a1 As Boolean, ByVal a2 As Boolean, _
                         ByVal a3 As Boolean, ByVal a4 As Boolean, ByVal D As Boolean)
        Dim bkGraphics As Graphics = Graphics.FromImage(_frmSkizze.bkBitmap)
        Dim X_M, Y_M As Integer
        X_M = CInt(_frmSkizze.PBox_Skizze.Width / 2)
        Y_M = CInt(_frmSkizze.PBox_Skizze.Height / 2)

        'Stütze: 90 x 70 or a circle of 80
        Dim SRect As Rectangle
        If cbCircleColumn.Checked Then
            SRect = New Rectangle(X_M - 45, Y_M - 35, 90, 70)
        Else
            SRect = New Rectangle(X_M - 40, Y_M - 40, 80, 80)
        End If
        'Fundament: open where the edge is not limited
        Dim F_l As Integer = If(cb_a1.Checked, X_M - 130, 0)
        Dim F_r As Integer = If(cb_a2.Checked, X_M + 130, 2 * X_M)
        Dim F_o As Integer = If(cb_a3.Checked, Y_M - 100, 0)
        Dim F_u As Integer = If(cb_a4.Checked, Y_M + 100, 2 * Y_M)

        bkGraphics.Clear(Color.White)
        bkGraphics.FillRectangle(New SolidBrush(Color.LightGray), F_l, F_o, F_r - F_l, F_u - F_o)
        If cb_a1.Checked Then bkGraphics.DrawLine(New Pen(Color.Black, 3), F_l, F_o, F_l, F_u)
        If cb_a2.Checked Then bkGraphics.DrawLine(New Pen(Color.Black, 3), F_r, F_o, F_r, F_u)
        If cb_a3.Checked Then bkGraphics.DrawLine(New Pen(Color.Black, 3), F_l, F_o, F_r, F_o)
        If cb_a4.Checked Then bkGraphics.DrawLine(New Pen(Color.Black, 3), F_l, F_u, F_r, F_u)

        If cbCircleColumn.Checked Then
            bkGraphics.FillRectangle(New SolidBrush(Color.DarkGray), SRect)
            bkGraphics.DrawRectangle(New Pen(Color.Black, 3), SRect)
        Else
            bkGraphics.FillEllipse(New SolidBrush(Color.DarkGray), SRect)
            bkGraphics.DrawEllipse(New Pen(Color.Black, 3), SRect)
        End If

        ' Maße
        If cbCircleColumn.Checked Then
            If a Then DrawDimension(bkGraphics, SRect.Left, SRect.Top - 20, SRect.Right, SRect.Top - 20, "a")
            If b Then DrawDimension(bkGraphics, SRect.Right + 20, SRect.Top, SRect.Right + 20, SRect.Bottom, "b")
        ElseIf a Or D Then
            DrawDimension(bkGraphics, SRect.Left, Y_M, SRect.Right, Y_M, "D")
        End If
        ' The edge distances continue the chains of a and b.
        If a1 Then DrawDimension(bkGraphics, X_M - 130, SRect.Top - 20, SRect.Left, SRect.Top - 20, "a1")
        If a2 Then DrawDimension(bkGraphics, SRect.Right, SRect.Top - 20, X_M + 130, SRect.Top - 20, "a2")
        If a3 Then DrawDimension(bkGraphics, SRect.Right + 20, Y_M - 100, SRect.Right + 20, SRect.Top, "a3")
        If a4 Then DrawDimension(bkGraphics, SRect.Right + 20, SRect.Bottom, SRect.Right + 20, Y_M + 100, "a4")

        bkGraphics.Dispose()
        ' The bitmap no longer shows a numbered picture, so the next zeig_Bild or zeig_last draws.
        _CurrentPictureNumber = -1
        _frmSkizze.PBox_Skizze.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws a corner of the column with its bevel k, enlarged, with the dimension k.
    ''' </summary>
    Private Sub draw_Kante()
        Dim bkGraphics As Graphics = Graphics.FromImage(_frmSkizze.bkBitmap)
        Dim X_M, Y_M As Integer
        X_M = CInt(_frmSkizze.PBox_Skizze.Width / 2)
        Y_M = CInt(_frmSkizze.PBox_Skizze.Height / 2)

        ' Die Ecke oben rechts ist um 40 Pixel gefast
        Dim Corner As Point() = {New Point(X_M - 120, Y_M + 100), New Point(X_M - 120, Y_M - 60), _
                                 New Point(X_M + 20, Y_M - 60), New Point(X_M + 60, Y_M - 20), _
                                 New Point(X_M + 60, Y_M + 100)}

        bkGraphics.Clear(Color.White)
        bkGraphics.FillPolygon(New SolidBrush(Color.DarkGray), Corner)
        bkGraphics.DrawLines(New Pen(Color.Black, 3), Corner)

        bkGraphics.DrawLine(New Pen(Color.Red, 1), X_M + 20, Y_M - 65, X_M + 20, Y_M - 95)
        bkGraphics.DrawLine(New Pen(Color.Red, 1), X_M + 60, Y_M - 25, X_M + 60, Y_M - 95)
        DrawDimension(bkGraphics, X_M + 20, Y_M - 90, X_M + 60, Y_M - 90, "k")
        bkGraphics.DrawLine(New Pen(Color.Red, 1), X_M + 65, Y_M - 60, X_M + 95, Y_M - 60)
        bkGraphics.DrawLine(New Pen(Color.Red, 1), X_M + 65, Y_M - 20, X_M + 95, Y_M - 20)
        DrawDimension(bkGraphics, X_M + 90, Y_M - 60, X_M + 90, Y_M - 20, "k")

        bkGraphics.Dispose()
        _CurrentPictureNumber = -1
        _frmSkizze.PBox_Skizze.Invalidate()
    End Sub

    ''' <summary>
    ''' A red dimension line from (x1, y1) to (x2, y2), horizontal or vertical, running
    ''' _MLine_Outstand past both ends, with end ticks and the name above or left of its middle.
    ''' </summary>
    Private Sub DrawDimension(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal Text As String)
        Dim RedPen As New Pen(Color.Red, 1)
        If y1 = y2 Then
            g.DrawLine(RedPen, x1 - _MLine_Outstand, y1, x2 + _MLine_Outstand, y2)
            g.DrawLine(RedPen, x1 - 3, y1 + 3, x1 + 3, y1 - 3)
            g.DrawLine(RedPen, x2 - 3, y2 + 3, x2 + 3, y2 - 3)
            g.DrawString(Text, New Font("Arial", 12), New SolidBrush(Color.Black), CInt((x1 + x2) / 2) - 8, y1 - 20)
        Else
            g.DrawLine(RedPen, x1, y1 - _MLine_Outstand, x2, y2 + _MLine_Outstand)
            g.DrawLine(RedPen, x1 - 3, y1 + 3, x1 + 3, y1 - 3)
            g.DrawLine(RedPen, x2 - 3, y2 + 3, x2 + 3, y2 - 3)
            g.DrawString(Text, New Font("Arial", 12), New SolidBrush(Color.Black), x1 - 18, CInt((y1 + y2) / 2) - 9)
        End If
    End Sub

#End Region

End Class
