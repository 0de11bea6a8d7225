''' <summary>
''' Copies the rows of a DataGrid into a TextBox and onto the clipboard as text, and reads that text
''' back into StringList. CopyToClipboard writes each grid row with its visible columns separated by
''' tabs and ends it with a carriage return. Parse clears StringList and adds one string array per
''' non-empty line. The TextBox is the output of CopyToClipboard and the input of Parse, and both
''' use the same tab separator.
''' </summary>
Public Class ClipboardTable

  Private _TextBox As System.Windows.Forms.TextBox
  Private _DataGrid As System.Windows.Forms.DataGrid
  Private _SplitChar As Char = Convert.ToChar(9)
  Private _ErrorCode As Integer = 0
  Private _StringList As New StringArrayList

  Public Property StringList() As StringArrayList
    Set(ByVal Value As StringArrayList)
      _StringList = Value
    End Set
    Get
      Return _StringList
    End Get
  End Property


  Public Property TextBox() As System.Windows.Forms.TextBox
    Set(ByVal Value As System.Windows.Forms.TextBox)
      _TextBox = Value
    End Set
    Get
      Return _TextBox
    End Get
  End Property

  Public Sub New(ByVal Text_Box As System.Windows.Forms.TextBox, ByVal Data_Grid As System.Windows.Forms.DataGrid)
    _TextBox = Text_Box
    _DataGrid = Data_Grid

  End Sub

  Public Sub Parse()
    Dim Lines() As String
    Dim SubStrings() As String
    Dim LineIndex As Integer
    _ErrorCode = 0
    _StringList.Clear()
    ' Rows end with CR alone (see CopyToClipboard); Mono's TextBox.Lines breaks only at LF.
    Lines = _TextBox.Text.Split(New Char() {Convert.ToChar(13), Convert.ToChar(10)})
    For LineIndex = 0 To Lines.GetUpperBound(0)
      SubStrings = Lines(LineIndex).Split(_SplitChar)
      ' A blank line splits into one empty element and is skipped, as is the empty piece between
      ' the CR and LF of a CRLF pair; a line of only tabs still gives several empty strings and is
      ' kept.
      If Not (SubStrings.GetUpperBound(0) = 0 And SubStrings(0).Length = 0) Then
        _StringList.Add(SubStrings)
      End If
    Next
  End Sub

  Public Sub CopyToClipboard()
    Dim i As Integer
    Dim j As Integer
    Dim s As String
    ' DataSource must be a CollectionBase; its Count gives the rows, while VisibleColumnCount
    ' gives the columns.
    Dim Count As Integer = DirectCast(_DataGrid.DataSource, Collections.CollectionBase).Count
    _TextBox.Clear()
    For i = 0 To Count - 1
      s = ""
      For j = 0 To _DataGrid.VisibleColumnCount - 1
        s = s & _DataGrid.Item(i, j).ToString()
        If j < _DataGrid.VisibleColumnCount - 1 Then
          s = s & _SplitChar
        Else
          s = s & Convert.ToChar(13)
        End If
      Next
      _TextBox.Text &= s
    Next
    System.Windows.Forms.Clipboard.SetDataObject(TextBox.Text)
  End Sub

End Class
