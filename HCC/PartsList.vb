''' <summary>
''' Builds a parts list in a DataSet from a structure tree and totals it by bolt type and sleeve
''' type. The constructor creates the schema once: a "Positions" table whose Sum column is computed
''' as Anz * Count, and the summary tables "Sum_HAB" and "Sum_HCC". Init empties all tables and
''' walks the tree from the root component through the recursive AddRow. It then sums the Sum column
''' of matching positions for each entry of two fixed caption lists. Dispose releases the DataSet.
''' </summary>
Public Class PartsList
  Implements IDisposable

  Public Enum eSelectTyp
    HAB_HCC
    HAB
    HCC
  End Enum

  Private _Ds As New DataSet

  ''' <summary>
  ''' Components are searched depth-first through their List, so positions are added in tree order.
  ''' A StructurePosition is cast to Data_Element, so every position reached must be one. Other
  ''' element types add nothing.
  ''' </summary>
  Private Sub AddRow(ByVal Element As SellaVia.Data.StructureElement)
    Dim Component As SellaVia.Data.StructureComponent
    Dim DataElement As Data_Element
    Dim oRow As DataRow
    If TypeOf Element Is SellaVia.Data.StructureComponent Then
      Component = DirectCast(Element, SellaVia.Data.StructureComponent)
      For Each ComponentElement As SellaVia.Data.StructureElement In Component.List
        AddRow(ComponentElement)
      Next
    Else
      If TypeOf Element Is SellaVia.Data.StructurePosition Then
        DataElement = DirectCast(Element, Data_Element)
        ' Positions with no bolts selected (count zero or less) get no row and are left out of
        ' both summaries.
        If 0 < DataElement.SelectedBolt_Count Then
          ' Neue Positionsreihe anfügen und ausfüllen
          oRow = _Ds.Tables("Positions").NewRow
          oRow.Item("Pos") = DataElement.Position
          oRow.Item("Anz") = DataElement.Anzahl
          oRow.Item("HABTyp") = DataElement.SelectedBolt_Caption
          oRow.Item("HCCTyp") = DataElement.SelectedHCC_Caption
          oRow.Item("Count") = DataElement.SelectedBolt_Count
          _Ds.Tables("Positions").Rows.Add(oRow)
        End If
      End If
    End If
  End Sub

  Public ReadOnly Property Ds() As DataSet
    Get
      Ds = _Ds
    End Get
  End Property


  Public Sub New()
    Dim oCol As DataColumn
    Dim oCollString As Type = Type.GetType("System.String")
    Dim oCollInt32 As Type = Type.GetType("System.Int32")
    Dim oTable As DataTable

    ' Dataset initialisieren
    _Ds.Tables.Clear()

    ' Aufbau der Tabelle
    ' Die Positionen werden ausgelesen und in dieser Tabelle gespeichert
    oTable = New DataTable("Positions")
    oCol = oTable.Columns.Add("Pos", oCollString) ' Positionsbezeichnung
    oCol = oTable.Columns.Add("Anz", oCollInt32) ' Anzahl der Schrauben pro Position
    oCol = oTable.Columns.Add("HABTyp", oCollString) ' vollständige Schraubenbezeichnung
    oCol = oTable.Columns.Add("HCCTyp", oCollString) ' Hülsenbezeichnung
    oCol = oTable.Columns.Add("Count", oCollInt32) ' Anzahl der Schrauben
    oCol = oTable.Columns.Add("Sum", oCollInt32) ' Anzahl gesamt
    'Das Datenset mit der Tabelle "Positions" füllen
    _Ds.Tables.Add(oTable)
    ' SumSpalte mit Anz * Count füllen
    _Ds.Tables("Positions").Columns("Sum").Expression = "Anz * Count"

    oTable = New DataTable("Sum_HAB")
    oCol = oTable.Columns.Add("Count", oCollInt32)
    oCol = oTable.Columns.Add("HABTyp", oCollString)
    _Ds.Tables.Add(oTable)
    oTable = New DataTable("Sum_HCC")
    oCol = oTable.Columns.Add("Count", oCollInt32)
    oCol = oTable.Columns.Add("HCCTyp", oCollString)
    _Ds.Tables.Add(oTable)
  End Sub

  Private _SelectTyp As eSelectTyp = eSelectTyp.HAB_HCC
  Public Property SelectTyp() As eSelectTyp
    Set(ByVal Value As eSelectTyp)
      _SelectTyp = Value
    End Set
    Get
      SelectTyp = _SelectTyp
    End Get
  End Property


  Public Sub Init(ByVal DataList As SolutionData)
    Dim oRow As DataRow
    Dim oHABTyp As String
    Dim oHCCTyp As String
    Dim oResults As DataRow()
    Dim oSum As Integer
    Dim oIndex As Integer

    ' Alle Tabellen leeren
    For Counter As Integer = 0 To _Ds.Tables.Count - 1
      ' Clear removes rows only and keeps columns and the Sum expression, so Init can be called
      ' again for new data.
      _Ds.Tables.Item(Counter).Clear()
    Next

    AddRow(DataList.RootComponent)

    ' Tabelle der HABAnzahl befüllen
    For Counter As Integer = 0 To 19
      Select Case Counter
        Case 0
          oHABTyp = "HAB H16"
        Case 1
          oHABTyp = "HAB H20"
        Case 2
          oHABTyp = "HAB H24"
        Case 3
          oHABTyp = "HAB H30"
        Case 4
          oHABTyp = "HAB H39"
        Case 5
          oHABTyp = "HAB S16"
        Case 6
          oHABTyp = "HAB S20"
        Case 7
          oHABTyp = "HAB S24"
        Case 8
          oHABTyp = "HAB S30"
        Case 9
          oHABTyp = "HAB S39"
        Case 10
          oHABTyp = "HAB MH30"
        Case 11
          oHABTyp = "HAB MH36"
        Case 12
          oHABTyp = "HAB MH39"
        Case 13
          oHABTyp = "HAB MH45"
        Case 14
          oHABTyp = "HAB MH52"
        Case 15
          oHABTyp = "HAB MS30"
        Case 16
          oHABTyp = "HAB MS36"
        Case 17
          oHABTyp = "HAB MS39"
        Case 18
          oHABTyp = "HAB MS45"
        Case 19
          oHABTyp = "HAB MS52"
      End Select
      oResults = _Ds.Tables("Positions").Select(String.Format("HABTyp = '{0}'", oHABTyp))
      If 0 < oResults.Length Then
        oSum = 0
        For oIndex = 0 To oResults.Length - 1
          ' Example: two positions with HABTyp "HAB H20" and Sum 8 and 6 produce one Sum_HAB row
          ' with Count 14.
          oSum += CInt(oResults(oIndex).Item("Sum"))
        Next
        oRow = _Ds.Tables("Sum_HAB").NewRow
        ' The total is assigned as a string and converted to the column's Int32 type on
        ' assignment.
        oRow.Item("Count") = oSum.ToString
        oRow.Item("HABTyp") = oHABTyp
        _Ds.Tables("Sum_HAB").Rows.Add(oRow)
      End If
    Next

    ' Tabelle der HCCAnzahl befüllen
    For Counter As Integer = 0 To 9
      Select Case Counter
        Case 0
          oHCCTyp = "HCC 16"
        Case 1
          oHCCTyp = "HCC 20"
        Case 2
          oHCCTyp = "HCC 24"
        Case 3
          oHCCTyp = "HCC 30"
        Case 4
          oHCCTyp = "HCC 39"
        Case 5
          oHCCTyp = "HCC M30"
        Case 6
          oHCCTyp = "HCC M36"
        Case 7
          oHCCTyp = "HCC M39"
        Case 8
          oHCCTyp = "HCC M45"
        Case 9
          oHCCTyp = "HCC M52"
      End Select
      oResults = _Ds.Tables("Positions").Select(String.Format("HCCTyp = '{0}'", oHCCTyp))
      If 0 < oResults.Length Then
        oSum = 0
        For ResultIndex As Integer = 0 To oResults.Length - 1
          oSum += CInt(oResults(ResultIndex).Item("Sum"))
        Next
        oRow = _Ds.Tables("Sum_HCC").NewRow
        oRow.Item("Count") = oSum.ToString
        oRow.Item("HCCTyp") = oHCCTyp
        _Ds.Tables("Sum_HCC").Rows.Add(oRow)
      End If
    Next
  End Sub


  Public Sub Dispose() Implements IDisposable.Dispose
    _Ds.Dispose()
  End Sub
End Class
