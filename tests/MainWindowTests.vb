Imports System.Reflection
Imports SellaVia.Data

Public Class MainWindowTests

  ' A WithEvents variable compiles to a property of its name.
  Private Shared Function Field(o As Object, name As String) As Object
    Return o.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
  End Function

  Private Shared Function Find(Of T As Control)(c As Control) As T
    For Each child As Control In c.Controls
      If TypeOf child Is T Then Return CType(child, T)
      Dim found = Find(Of T)(child)
      If found IsNot Nothing Then Return found
    Next
    Return Nothing
  End Function

  Private Shared Sub Invoke(o As Object, name As String, ParamArray args As Object())
    o.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
  End Sub

  ' The main window's constructor waits in the splash until its Start: with a new user's settings the
  ' licence object gives the demo, and the registration panel's Start is offered, as a user sees it.
  Private Shared Function StartMainWindow() As HCC.frmMain
    ' The tags come from the product name, which is the runner's here.
    StructurePosition.PositionTag = "HCC_CALCULATION"
    StructureComponent.ComponentTag = "HCC_COMPONENT"
    SellaVia.Setting.Load("")
    File.Delete(SellaVia.Setting.m_FileName)
    SellaVia.Setting.Load("")
    Dim t As New Timer With {.Interval = 200}
    AddHandler t.Tick, Sub()
                         For Each f As Form In Application.OpenForms
                           Dim registration = If(TypeOf f Is HCC.frmSplash, Find(Of HCC.frmSplashRegistration)(f), Nothing)
                           If registration IsNot Nothing Then
                             Dim start = CType(Field(registration, "StartButton"), Button)
                             If start.Visible Then t.Stop() : start.PerformClick()
                           End If
                         Next
                       End Sub
    t.Start()
    Dim main As New HCC.frmMain
    main.Show()
    Application.DoEvents()
    Return main
  End Function

  <Fact>
  Public Sub NewSaveOpenThroughTheMainWindowsHandlers()
    ' Opening a file recalculates its first position, in the working folder Global.Main prepares.
    Dim work As New WorkingFolder
    Dim file = Path.Combine(work.Dir, "project.hcc")
    Dim main = StartMainWindow()
    Try
      Dim data = CType(Field(main, "_Data"), StructureData)
      Dim input = Field(main, "_frmInput")
      For Each name In {"P1", "P2"}
        CType(Field(input, "TextPosition"), TextBox).Text = name
        CType(Field(input, "btnPosInsert"), Button).PerformClick()
      Next
      data.FileName = file
      Invoke(main, "mnuSave_Click", Field(main, "mnuSave"), EventArgs.Empty)
      Assert.True(IO.File.Exists(file))
      Assert.False(data.Changed)

      Invoke(main, "mnuNew_Click", Field(main, "mnuNew"), EventArgs.Empty)
      Assert.Equal(0, data.RootComponent.List.Count)
      ' The explorer's "new position" clones frmInput's position, which must write its XML.
      Dim created = data.CurrentComponent.AddPosition()
      Assert.IsType(Of HCC.Data_Element)(created)
      Assert.Contains("<Bolzen_Name value=""Auto"" />", created.GetXML())

      Invoke(main, "OpenProject", file)
      Assert.Equal({"P1", "P2"}, data.RootComponent.List.Cast(Of DataElement).Select(Function(e) e.Text).ToArray())
    Finally
      StructureComponent.SpecificationForNewPosition = Nothing
      main.Close()
      main.Dispose()
      work.Dispose()
    End Try
  End Sub

  ' After New, and after an Open of a file that is no project, a Save must ask for a file name.
  <Fact>
  Public Sub NewAndAFailedOpenLeaveAProjectWithoutFileName()
    Dim bad = Path.GetTempFileName()
    File.WriteAllText(bad, "no project")
    Dim main = StartMainWindow()
    Try
      Dim data = CType(Field(main, "_Data"), StructureData)
      data.FileName = "p1.hcc"
      Invoke(main, "mnuNew_Click", Field(main, "mnuNew"), EventArgs.Empty)
      Assert.Equal("", data.FileName)
      data.MessageBoxHide = True
      Invoke(main, "OpenProject", bad)
      Assert.Equal(100, data.ErrorId)
      Assert.Equal("", data.FileName)
    Finally
      StructureComponent.SpecificationForNewPosition = Nothing
      main.Close()
      main.Dispose()
      File.Delete(bad)
    End Try
  End Sub
End Class
