''' <summary>
''' Reads the results of bolt checks from a text file into a three-level tree and rates each level
''' pass or fail. Status holds one Bolt_Status per bolt type, each Bolt_Status holds one
''' LoadCase_Status per load case, and each load case holds integer check values plus a
''' concrete-cover flag. Load clears the tree, parses the file, and then computes the ratings from
''' the bottom up: load cases first, then bolt types, then the overall choice of bolt. Only after
''' that does it raise Change. The SumStatus values and MinBolt are only current after Load has run.
''' </summary>
Public Class LoadCase_Status
  ''' <summary>
  ''' The array holds 13 values, indices 0 to 12, but GetSumStatus looks only at indices 0 through
  ''' 11.
  ''' </summary>
  Private _Status(12) As Integer
  Private _SumStatus As Boolean
  Public ReadOnly Property SumStatus() As Boolean
    Get
      SumStatus = _SumStatus
    End Get
  End Property

  Default Public Property Status(ByVal Index As Integer) As Integer
    Set(ByVal Value As Integer)
      _Status(Index) = Value
    End Set
    Get
      Status = _Status(Index)
    End Get
  End Property

  Private _ConcreteSection As Boolean = True
  Public Property ConcreteSection() As Boolean
    'Erfolgt eine betondeckungseinhaltung
    'ohne eine Betondeckungseinhaltung werden alle Montagen
    'als Status ungenügend angesehen
    Set(ByVal Value As Boolean)
      _ConcreteSection = Value
    End Set
    Get
      ConcreteSection = _ConcreteSection
    End Get
  End Property

  Friend Sub GetSumStatus()
    _SumStatus = True
    For iCheck As Integer = 0 To 11
      ' A value of 100 passes and 101 fails. The first failing value ends the check.
      If _Status(iCheck) > 100 Then
        _SumStatus = False
        Exit For
      End If
    Next
    'when no Concrete_Cover then no sum_Status is possible
    If Not _ConcreteSection Then _SumStatus = False
  End Sub

End Class

Public Class Bolt_Status
  Inherits Collections.CollectionBase

  Private _Caption As String = String.Empty
  Private _SumStatus As Boolean 'Summarischer Status
  Public ReadOnly Property SumStatus() As Boolean
    Get
      SumStatus = _SumStatus
    End Get
  End Property

  Public Property Caption() As String
    Set(ByVal Value As String)
      _Caption = Value
    End Set
    Get
      Caption = _Caption
    End Get
  End Property


  Default Public Property Item(ByVal index As Integer) As LoadCase_Status
    Get
      Item = DirectCast(List(index), LoadCase_Status)
    End Get
    Set(ByVal Value As LoadCase_Status)
      List.Item(index) = Value
    End Set
  End Property


  Public Sub Add(ByVal objLoadCase_Status As LoadCase_Status)
    List.Add(objLoadCase_Status)
  End Sub

  Friend Sub GetSumStatus()
    Dim Index As Integer
    ' A bolt type with no load cases fails.
    If List.Count = 0 Then
      _SumStatus = False
    Else
      _SumStatus = True
      ' The loop does not stop at the first failure, so the SumStatus of every load case is
      ' refreshed.
      For Index = 0 To List.Count - 1
        Me(Index).GetSumStatus()
        If Not Me(Index).SumStatus Then
          _SumStatus = False
        End If
      Next
    End If
  End Sub
End Class

Public Class Status
  Inherits Collections.CollectionBase
  Private _SumStatus As Boolean 'Summarischer Status
  Private _SelectBolt As String = "AUTO"
  Private _MinBolt As String = String.Empty

  Default Public Property Item(ByVal index As Integer) As Bolt_Status
    Get
      Item = DirectCast(List.Item(index), Bolt_Status)
    End Get
    Set(ByVal Value As Bolt_Status)
      List.Item(index) = Value
    End Set
  End Property


  Public Sub Add(ByVal objBolt_Status As Bolt_Status)
    List.Add(objBolt_Status)
  End Sub

  Public Event Change(ByVal sender As Object, ByVal e As EventArgs)

  Public ReadOnly Property SumStatus() As Boolean
    Get
      SumStatus = _SumStatus
    End Get
  End Property

  Public Property SelectBolt() As String
    Set(ByVal value As String)
      _SelectBolt = value
    End Set
    Get
      SelectBolt = _SelectBolt
    End Get
  End Property

  Public ReadOnly Property MinBolt() As String
    Get
      MinBolt = _MinBolt
    End Get
  End Property

  Private Sub GetSumStatus()
    Dim Index As Integer
    Dim IndexBoltTyp As Integer
    For Index = 0 To List.Count - 1
      Me(Index).GetSumStatus()
    Next
    _SumStatus = False
    'Get first Valid Status
    If _SelectBolt.ToUpper = "AUTO" Then
      For IndexBoltTyp = 0 To List.Count - 1
        If Me(IndexBoltTyp).SumStatus Then
          _SumStatus = True
          _MinBolt = Me(IndexBoltTyp).Caption
          _SelectBolt = Me(IndexBoltTyp).Caption
          Exit Sub
        End If
      Next
    Else
      For IndexBoltTyp = 0 To List.Count - 1
        ' The name comparison ignores case. When the named type passes, the method returns and
        ' leaves MinBolt unchanged.
        If Me(IndexBoltTyp).SumStatus And Me(IndexBoltTyp).Caption.ToUpper = _SelectBolt.ToUpper Then
          _SumStatus = True
          Exit Sub
        End If
      Next
      ' When the named type fails, MinBolt is set to the first passing type, if there is one, and
      ' SumStatus stays False.
      For IndexBoltTyp = 0 To List.Count - 1
        If Me(IndexBoltTyp).SumStatus Then
          _MinBolt = Me(IndexBoltTyp).Caption
          Exit For
        End If
      Next
    End If

  End Sub

  Public Sub Load(ByVal FileName As String)
    Dim sfile As IO.StreamReader
    Dim RowData As String
    Dim ColumnIndex As Integer
    Dim FirstChar As String
    Dim oBolt_Status As Bolt_Status
    Dim oLoadCaseStatus As LoadCase_Status
    Dim P_Text As String
    'Löschen der ob. Liste
    Clear()
    ' A missing file leaves the list empty and does not recompute the ratings or raise Change.
    If Not IO.File.Exists(FileName) Then Exit Sub
    sfile = New IO.StreamReader(FileName, System.Text.Encoding.Default)
    Try
    Do
      RowData = sfile.ReadLine()
      If RowData Is Nothing Then Exit Do
      ' Reading stops at the first blank line, and anything after it is ignored.
      If RowData.Trim.Length = 0 Then Exit Do
      FirstChar = RowData.Substring(0, 1)
      Select Case FirstChar
        ' An "H" line starts a new bolt type. An "X" line adds a load case to the last bolt type.
        ' Every other line sets values on the last load case.
        Case "H"
          'New BoltTyp
          oBolt_Status = New Bolt_Status()
          ' The caption is the first 10 characters, or the whole line when it is shorter.
          oBolt_Status.Caption = RowData.Substring(0, Math.Min(10, RowData.Length)).Trim
          Add(oBolt_Status)
        Case "X"
          'New LoadCase
          oLoadCaseStatus = New LoadCase_Status
          oBolt_Status.Add(oLoadCaseStatus)
        Case Else
          P_Text = RowData.Trim
          ' A line without a space, with a non-numeric field or with an index beyond 12 throws
          ' here, and the line is skipped without notice.
          Try
            ' The first token is a 1-based number: "3 85" gives index 2 and value 85. For numbers
            ' above 13, the line is read as fixed-width fields instead: characters 0 to 4 hold the
            ' number and characters 5 to 9 hold the value.
            ColumnIndex = Convert.ToInt32(P_Text.Substring(0, P_Text.IndexOf(" "c))) - 1

            If ColumnIndex >= 0 Then
              If ColumnIndex > 12 Then
                'Status Change
                ColumnIndex = Convert.ToInt32(RowData.Substring(0, 5)) - 1
                oLoadCaseStatus(ColumnIndex) = Convert.ToInt32(RowData.Substring(5, 5))
              Else
                P_Text = P_Text.Substring(P_Text.IndexOf(" "c)).Trim
                oLoadCaseStatus(ColumnIndex) = Convert.ToInt32(P_Text.Split(" "c)(0))
              End If
            Else
              ' The number 0 gives index -1 and marks the concrete-cover line. The text after "="
              ' sets ConcreteSection only when it equals "JA", in any case. Other negative numbers
              ' are ignored.
              If ColumnIndex = -1 Then
                P_Text = P_Text.Substring(P_Text.IndexOf("="c) + 1).Trim
                oLoadCaseStatus.ConcreteSection = (P_Text.ToUpper = "JA")
              End If
            End If
          Catch
          End Try
      End Select


    Loop While Not RowData Is Nothing
    Finally
    ' Closing in Finally releases the reader even when an exception leaves the loop.
    sfile.Close()
    End Try

    'Summarischer Status
    GetSumStatus()
    ' The event is raised after the ratings are computed, so handlers see the current SumStatus,
    ' SelectBolt and MinBolt.
    RaiseEvent Change(Me, EventArgs.Empty)
  End Sub

  Private Sub CheckSection()
    Dim s As String = [Global].StartupPath & ""
    Dim sFile As IO.StreamReader
    Dim rowData As String

    If Not IO.File.Exists(s) Then Exit Sub

    sFile = New IO.StreamReader(s, System.Text.Encoding.Default)
    Do
      rowData = sFile.ReadLine()
      If rowData Is Nothing Then Exit Do
    Loop While Not rowData Is Nothing

  End Sub

End Class
