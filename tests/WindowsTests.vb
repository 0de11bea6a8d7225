Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports SellaVia.Windows

Public Class WindowsTests
  ' NumEdit with its protected Enter, Validating and KeyPress steps reachable.
  Private Class Box
    Inherits NumEdit
    ' The user enters the box, types the text and leaves it.
    Public Function Accepts(text As String, Optional enters As Boolean = True) As Boolean
      If enters Then OnEnter(EventArgs.Empty)
      Me.Text = text
      Dim e As New CancelEventArgs()
      OnValidating(e)
      Return Not e.Cancel
    End Function
    Public Function KeyRefused(c As Char) As Boolean
      Dim e As New KeyPressEventArgs(c)
      OnKeyPress(e)
      Return e.Handled
    End Function
  End Class

  Private Shared Sub InGerman(body As Action)
    Dim old As CultureInfo = Thread.CurrentThread.CurrentCulture
    Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
    Try
      body()
    Finally
      Thread.CurrentThread.CurrentCulture = old
    End Try
  End Sub

  ' Closes the error box NumEdit shows for a value out of range, so the test does not wait on it.
  Private Shared Function WithDialogsClosed(Of T)(body As Func(Of T)) As T
    Using closer As New System.Windows.Forms.Timer() With {.Interval = 200}
      AddHandler closer.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                  If f.Modal Then f.Close()
                                Next
                              End Sub
      closer.Start()
      Return body()
    End Using
  End Function

  ' "2*3,6" in a German culture is 7.2; a single number is just read.
  <Fact>
  Public Sub FormulaResult()
    InGerman(Sub()
               Dim p = SellaVia.ADFormularParser.Obj
               p.Formular = "(2+1)*3,6-1"
               Assert.False(p.IsError)
               Assert.False(p.IsOneValue)
               Assert.Equal(9.8, p.Result, 9)
               p.Formular = "2,5"
               Assert.True(p.IsOneValue)
               Assert.Equal(2.5, p.Result, 9)
             End Sub)
  End Sub

  ' An incomplete expression, a word and a division by zero are errors with the result 0.
  <Fact>
  Public Sub FormulaError()
    Dim p = SellaVia.ADFormularParser.Obj
    For Each text As String In {"2*(3", "abc", "1/0"}
      p.Formular = text
      Assert.True(p.IsError, text)
      Assert.Equal(0, p.Result)
    Next
  End Sub

  ' Range 0..100: a value above Max and a text that is no number are refused, and a valid value
  ' then accepted; a formula is replaced by its value and accepted, raising AfterChanged.
  <Fact>
  Public Sub NumEditRangeRules()
    InGerman(Sub()
               Dim box As New Box With {.Min = 0, .Max = 100, .RangeOfValue = NumEdit.RangeValue.Decimal}
               Assert.False(WithDialogsClosed(Function() box.Accepts("150")))
               Assert.False(box.NotError)
               ' The focus stays in the box; a valid value typed there then leaves it.
               Assert.True(box.Accepts("50", False))
               Assert.False(box.Accepts("abc"))
               Dim changed As Boolean = False
               AddHandler box.AfterChanged, Sub(s, e) changed = True
               Assert.True(box.Accepts("2*3,6"))
               Assert.Equal("7,2", box.Text)
               Assert.True(changed)
             End Sub)
  End Sub

  ' Integer rounds a formula and refuses a decimal separator key; GermanText takes any text unchecked.
  <Fact>
  Public Sub NumEditIntegerAndText()
    Dim count As New Box With {.Min = 0, .Max = 100, .RangeOfValue = NumEdit.RangeValue.Integer}
    Assert.True(count.Accepts("7/2"))
    Assert.Equal("4", count.Value)
    Assert.True(count.KeyRefused(","c))
    Dim name As New Box With {.RangeOfValue = NumEdit.RangeValue.GermanText}
    Assert.True(name.Accepts("Stütze A"))
    Assert.Equal("Stütze A", name.Value)
  End Sub
End Class
