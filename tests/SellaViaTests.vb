Imports System.Drawing.Printing
Imports System.Xml
Imports SellaVia

''' <summary>
''' Tests SellaVia parts separately: FString and PageFrame text measuring, page rows, A4 margin
''' bounds, the calculation event, XML value escaping, Setting files and Language switching.
''' </summary>
Public Class SellaViaTests

  ''' <summary>
  ''' The smallest calculation; Done records that ClassCalculation ran.
  ''' </summary>
  Private Class Calc
    Inherits CalculationBasis
    Public Done As Boolean
    Protected Overrides Sub ClassCalculation()
      Done = True
    End Sub
  End Class

  ' A 1 x 1 bitmap's graphics in millimetres, as the report draws.
  Private Shared Function MmGraphics() As Graphics
    Dim g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
    ' Millimetre units let the tab positions (30, 40) be compared directly with the measured
    ' widths.
    g.PageUnit = GraphicsUnit.Millimeter
    Return g
  End Function

  Private Shared Function Width(text As String, g As Graphics, f As Font) As Single
    Dim fs As New FString
    fs.Draw(text, g, f, Brushes.Black, 0, 0)
    ' TextWidth is read after Draw has laid out the text at 0,0.
    Return fs.TextWidth
  End Function

  <Fact>
  Public Sub FString_MeasuresBoldSubscriptAndTabStop()
    Using g As Graphics = MmGraphics(), f As New Font("Arial", 10)
      Dim plain As Single = Width("Sum", g, f)
      Assert.True(Width("</bold/Sum/>", g, f) > plain)
      Assert.True(Width("N</BOT/d/>", g, f) < Width("Nd", g, f))
      ' tab[30] puts B at 30 mm, so the width is 30 plus B's width as long as "Abc" is shorter
      ' than 30 mm; two decimals of tolerance.
      Assert.Equal(30 + Width("B", g, f), Width("Abc</tab[30]/>B", g, f), 2)
    End Using
  End Sub

  <Fact>
  Public Sub PageFrame_MeasuresTabStopsAsTheReportWritesThem()
    Using g As Graphics = MmGraphics(), f As New Font("Arial", 10)
      Dim pf As New PageFrame
      Dim value As Single = pf.MeasureString(g, "Value", f).Width
      ' With True and a lowercase tab tag, the stop counts; without it and with TAB in capitals,
      ' the width equals that of "NameValue".
      Assert.Equal(40 + value, pf.MeasureString(g, "Name</tab[40]/>Value", True, f).Width, 2)
      Assert.Equal(pf.MeasureString(g, "NameValue", f).Width, pf.MeasureString(g, "Name</TAB[40]/>Value", f).Width, 2)
    End Using
  End Sub

  ' The text below a table that ends on a page's last row stays on that page.
  <Fact>
  Public Sub PageFrame_RowUnderAYStaysOnThePageOfTheLastRow()
    Dim frame As New PageFrame
    frame.Init(New Print_PHYSICAL, New Font("Arial", 8))
    ' Int truncates, so Row is the number of whole rows that fit, the page's last row; a Y 2.5
    ' rows below the top then gives row 3.
    frame.Row = CInt(Int(frame.ClientBound.Height / frame.HeightRow))
    frame.SetRowAtCurrentY(frame.ClientBound.Top + 2.5 * frame.HeightRow)
    Assert.Equal(3, frame.Row)
  End Sub

  <Fact>
  Public Sub Print_PHYSICAL_FramesA4InMillimetresWithoutPrinter()
    Dim p As New Print_PHYSICAL
    ' The flag is True exactly when no printer is installed.
    Assert.Equal(PrinterSettings.InstalledPrinters.Count = 0, p.InvalidPrinterException)
    ' Left 30, right 10, top 5, bottom 15 on A4 (210 × 297 mm) give width 210-30-10 = 170 and
    ' height 297-5-15 = 277.
    p.SetMarginBounds(p.PrintDocument, 30, 10, 5, 15)
    Assert.Equal(New Rectangle(30, 5, 170, 277), p.MarginBounds)
    p.PrintDocument.DefaultPageSettings.Landscape = True
    ' Landscape swaps the sides: 297-10-30 = 257 and 210-15-5 = 190; Margins.Right 30 confirms
    ' that the second argument is the right margin.
    p.SetMarginBounds(p.PrintDocument, 10, 30, 15, 5)
    Assert.Equal(New Rectangle(10, 15, 257, 190), p.MarginBounds)
    Assert.Equal(30, p.Margins.Right)
  End Sub

  <Fact>
  Public Sub CalculationBasis_RaisesIsCalculatedAfterClassCalculation()
    Dim c As New Calc
    ' Stays Nothing if the event is never raised; Assert.True fails on Nothing, and it passes only
    ' if Done was already set when IsCalculated came.
    Dim doneWhenRaised As Boolean? = Nothing
    AddHandler c.IsCalculated, Sub() doneWhenRaised = c.Done
    c.Calculation()
    Assert.True(doneWhenRaised)
  End Sub

  <Fact>
  Public Sub XML_ValueString_RoundTripsQuoteAmpersandAndLessThan()
    Dim doc As New XmlDocument
    ' Embedding the result in an element and reading the attribute back shows that the quote,
    ' apostrophe, ampersand and less-than sign come back unchanged.
    doc.LoadXml("<r>" & SellaVia.XML.ValueString("Text", "O'Neil & <Co> ""x""") & "</r>")
    Assert.Equal("O'Neil & <Co> ""x""", doc.SelectSingleNode("r/Text").Attributes("value").Value)
  End Sub

  ' Points Setting at a program file of its own, removed afterwards.
  Private Shared Sub WithOwnSettings(body As Action)
    ' A unique name gives a settings file of its own; Finally deletes it, and Load("") returns to
    ' the default file.
    Setting.Load("HCC.Tests." & Guid.NewGuid().ToString("N"))
    Dim file As String = Setting.m_FileName
    Try
      body()
    Finally
      IO.File.Delete(file)
      Setting.Load("")
    End Try
  End Sub

  <Fact>
  Public Sub Setting_ValueSurvivesSaveAndNewLoad()
    WithOwnSettings(Sub()
                      ' This name, passed back to Load, rereads the same file.
                      Dim name As String = IO.Path.GetFileNameWithoutExtension(Setting.m_FileName)
                      Setting.SetValue("frmGeometry", "Left", "12")
                      ' The four-argument form stores under the key REQ1; read without that key,
                      ' the value is "".
                      Setting.SetValue("ProductKey", "AnswerKey", "REQ1", "K1")
                      Setting.Save()
                      Setting.Load(name)
                      Assert.Equal("12", Setting.GetValue("frmGeometry", "Left", 0))
                      Assert.Equal("K1", Setting.GetValue("ProductKey", "AnswerKey", "REQ1", ""))
                      Assert.Equal("", Setting.GetValue("ProductKey", "AnswerKey", ""))
                    End Sub)
  End Sub

  <Fact>
  Public Sub Setting_BrokenFileLoadsEmpty()
    WithOwnSettings(Sub()
                      ' Truncated XML: Load does not throw, and GetValue returns the default 7.
                      IO.File.WriteAllText(Setting.m_FileName, "<Settings><Section name=""frmGeometry""><Key")
                      Setting.Load(IO.Path.GetFileNameWithoutExtension(Setting.m_FileName))
                      Assert.Equal(7, Setting.GetValue("frmGeometry", "Left", 7))
                    End Sub)
  End Sub

  <Fact>
  Public Sub Language_SectionInChosenLanguage_MissingKeyGivesDefault()
    Dim l As New Language
    ' Restored in Finally so that later tests see the earlier language.
    Dim before As Language.eLanguage = l.NationalLanguage
    Try
      l.Load("General")
      l.SetLanguage(Language.eLanguage.Deutsch, False)
      Assert.Equal("Abbrechen", l.GetString("Cancel"))
      l.SetLanguage(Language.eLanguage.English, False)
      Assert.Equal("Cancel", l.GetString("Cancel"))
      Assert.Equal("NULL", l.GetString("NoSuchKey", "NULL"))
      l.Clear()
      ' After Clear even a known key gives the default, while a new instance still reads "Cancel"
      ' for the current English language.
      Assert.Equal("NULL", l.GetString("Cancel", "NULL"))
      Assert.Equal("Cancel", New Language().Btn_Cancel)
    Finally
      l.SetLanguage(before, False)
    End Try
  End Sub

  <Fact>
  Public Sub Language_SwitchRaisesChangedOnEveryInstanceAndKeepsChoice()
    WithOwnSettings(Sub()
                      Dim before As Language.eLanguage = Language.Obj.NationalLanguage
                      Dim other As New Language
                      Dim raised As Integer = 0
                      ' Counts Changed on another instance, so only the shared object's switch
                      ' raises it; the handler is removed before the language is restored, so the
                      ' restore is not counted.
                      Dim handler As EventHandler = Sub(s, e) raised += 1
                      AddHandler other.Changed, handler
                      Try
                        Language.Obj.SetLanguage(Language.eLanguage.English, True)
                      Finally
                        RemoveHandler other.Changed, handler
                        Language.Obj.SetLanguage(before, False)
                      End Try
                      Assert.Equal(1, raised)
                      ' Rereading the file shows that the call with True stored "English".
                      Setting.Load(IO.Path.GetFileNameWithoutExtension(Setting.m_FileName))
                      Assert.Equal("English", Setting.GetValue("Language", "NationalLanguage", ""))
                    End Sub)
  End Sub

End Class
