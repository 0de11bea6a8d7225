' The calculation end to end: CalHCC writes "input", runs the solver stand-ins (stubs/Solver) in its
' working folder and picks the bolt from their result files; dalnono.bib holds placeholder values.
Public Class SolverTests
  Implements IDisposable

  Private ReadOnly _Work As New WorkingFolder

  Public Sub New()
    ' The message texts are loaded when the language changes.
    SellaVia.Language.Obj.SetLanguage(SellaVia.Language.eLanguage.English, True)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _Work.Dispose()
  End Sub

  ' Column 0.4 × 0.4 m, 4 bolts 50 mm in from the faces (±150 mm), HAB H on C20/25, no erection loads.
  Private Shared Function Calculate(ByVal ParamArray loads As LoadCase()) As CalHCC
    Dim calc As New CalHCC
    With calc
      .Norm = Data_Element.eNorm.EC2_GER
      .Stu_a = 0.4 : .Stu_b = 0.4 : .Stu_h = 3 : .Stu_Beton = "C30/37"
      .Fu_d = 0.8 : .Fu_c = 25 : .Fu_Beton = "C20/25"
      .Wind = 1 : .WindLast = 0.8 : .EgGewicht = 1 : .Mon_Sav = 1.5
      .Art_Bef = 1 : .KoSta = 1 : .Bolzen_Typ = eBolzenTyp.HAB_H : .Bolzen_Name = "Auto"
      .CharacteristicFactor = 1.4
      .DataLoadTable = New DataLoadTable
      For Each lc As LoadCase In loads
        .DataLoadTable.Add(lc)
      Next
      .DataLoadTable.Add(New LoadCase)  ' the erection row
      .Calculation()
    End With
    Return calc
  End Function

  <Fact>
  Public Sub CalculationSelectsTheSmallestBoltThatCarriesEveryLoadCase()
    Dim calc = Calculate(New LoadCase With {.N = -250, .Vx = 10, .Vy = 5, .Mx = 12.5, .My = 20},
                         New LoadCase With {.N = 50, .Vx = 30, .My = 45})

    ' E2: tension 50/4 + 45e6·150/(4·150²) = 87.5 kN in the two bolts on the -x side, shear 30/4 kN.
    ' HAB H30 (placeholder bib): N_Rk,s 294.5 kN / γMs,N 1.40; M_Rk,s 1180.7 Nm / γMs,V 1.25;
    ' lever arm 50 + 35/2 mm. Bending 87.5/(294.5/1.4) + 7.5·67.5/(1180.7/1.25) = 0.95 governs.
    Assert.True(calc.Ok)
    Assert.Equal("HAB H30", calc.SelectedBolt.Caption)
    Assert.Equal("HCC 30", calc.SelectedHCC_Caption)
    With calc.SelectedBolt.END_CONDITION
      Assert.Equal(1, .Definitive_LoadCase)
      Assert.Equal(eFailureMode.Bending, .Definitive_FailureMode)
      Assert.Equal(CInt(Math.Round(100 * (87500 / (294500 / 1.4) + 7500 * 67.5 / (1180700 / 1.25)))), .Status_LoadCase(eFailureMode.Bending))
      Assert.Equal(CInt(Math.Round(100 * 87500 / (294500 / 1.4))), .Status_LoadCase(eFailureMode.Steel_Failure))
    End With
    ' The smaller sizes fail in that load case (H24: 87.5/(185.3/1.4) + 7.5·62.5/(589.3/1.25) > 1).
    Assert.False(calc.Status_END(2).SumStatus)
    Assert.Equal(87.5, calc.MaxAnchorFores.Value, 1)
    Assert.Equal("E 2", calc.MaxAnchorFores.Caption)
    ' The two erection cases, filled again for every bolt size.
    Assert.Equal(2, calc.MontageLoadTable.Count)
  End Sub

  ' Wind on the erected column: moment h²/2·w·ν·width, shear h·w·ν·width; a circular column
  ' (b = 0) takes its diameter as width. h = 5, w = 0.5, ν = 1.5, diameter 0.4.
  <Fact>
  Public Sub ErectionWindOnACircularColumn()
    Dim calc As New CalHCC With {.WindLast = 0.5}
    Assert.Equal(3.75, calc.EgVM(5, 0.4, 0, 1.5, 1, 1), 6)
    Assert.Equal(1.5, calc.EgVM(5, 0.4, 0, 1.5, 2, 1), 6)
  End Sub

  ' The solver's files as laid out in the sample of Geometry.Load: an anchor name shorter than
  ' 10 characters and blank lines between the sections.
  <Fact>
  Public Sub ResultFilesWithAShortAnchorNameAndBlankLines()
    Dim file = Path.Combine(_Work.Dir, "Geom_end")
    IO.File.WriteAllText(file, "[Ankerbezeichnung]" & vbCrLf & "SS60145 " & vbCrLf & "[Lastfall]" & vbCrLf & vbCrLf &
      "[Koordinate der Anker]" & vbCrLf & "Koordinate der Anker 1 : -1750.0 500.0 ; -1150.0 0.0" & vbCrLf &
      "Koordinate der Anker 2 : -1750.0 -500.0 ; -1150.0 0.0" & vbCrLf & vbCrLf &
      "[Kräfte in den Ankern]" & vbCrLf & "Zugkraft in Anker 1 : 1.272882" & vbCrLf & "Zugkraft in Anker 2 : -0.254577" & vbCrLf & vbCrLf)
    Dim geom As New Geometry
    geom.Load(file)
    Assert.Equal("SS60145", geom(0).Caption)
    Assert.Equal(2, geom(0)(0).AnchorPoint.Count)
    Assert.Equal(2, geom(0)(0).AnchorForce.Count)

    IO.File.WriteAllText(file, "[Ankerbezeichnung]" & vbCrLf & "SS60145 " & vbCrLf)
    Dim results As New OutResult
    results.Load(file)
    Assert.Equal("SS60145", results(0).Caption)

    IO.File.WriteAllText(file, "HAB H16" & vbCrLf & "X Lastfall 1" & vbCrLf & "1 87 %" & vbCrLf & vbCrLf)
    Dim status As New Status
    status.Load(file)
    Assert.Equal("HAB H16", status(0).Caption)
    Assert.Equal(87, status(0)(0)(0))
  End Sub

  <Fact>
  Public Sub LoadNoSizeCarriesRaisesError1003()
    Dim calc = Calculate(New LoadCase With {.N = 2000})

    Assert.False(calc.Ok)
    Assert.Contains(calc.msgList.Errors.Cast(Of MessageID), Function(m) m.ID = 1003)
  End Sub

End Class
