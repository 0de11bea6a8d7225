' A single shared instance loads a typed data set of geometry rows from an XML resource embedded
' in the assembly and exposes its Bolt table through a read-only DataView. Init picks the current
' row by its Name and can also filter the view to that name. The x, s and other accessors read
' columns of that row, so Init has to find a row before they are used. Load swaps in a new data
' set and view from a file or the embedded resource, and Save writes the current data set out as
' XML.
Imports SellaVia

''' <summary>
''' Geometriedaten (HCCGeoData)
''' </summary>
Public Class ShoesGeoData
  ''' <summary>
  ''' Shared instance, so every caller works on the same data set, selected row and view filter.
  ''' </summary>
  Public Shared Obj As New ShoesGeoData

#Region " Properties "
  ''' <summary>
  ''' DataTable Shoes
  ''' </summary>
  Public ReadOnly Property ShoesDataTable() As DataTable
    Get
      Return _Ds.Tables("Bolt")
    End Get
  End Property
  ''' <summary>
  ''' Dataview Shoes
  ''' </summary>
  Public ReadOnly Property ShoesDataView() As DataView
    Get
      Return _Dv
    End Get
  End Property
  ''' <summary>
  ''' Ds
  ''' </summary>
  Public ReadOnly Property Ds() As DataSet
    Get
      Return _Ds
    End Get
  End Property
  ''' <summary>
  ''' Dv
  ''' </summary>
  Public ReadOnly Property Dv() As DataView
    Get
      Return _Dv
    End Get
  End Property
  ''' <summary>
  ''' Name
  ''' </summary>
  Default Public ReadOnly Property ShoesName(ByVal Row As Integer) As String
    Get
      ' Row indexes the view as filtered, not the table, so after Init has set a filter, index 0
      ' is the first matching row.
      Return _Dv.Item(Row)("Name").ToString()

    End Get
  End Property
#End Region

#Region " Accessing Properties "
#Region " .Access "
  ''' <summary>
  ''' When True, Init also narrows the view to the chosen name; when False, only the current row
  ''' changes and the view keeps its old filter.
  ''' </summary>
  Private _WithDataViewRefresh As Boolean = True

  Public Property WithDataViewRefresh() As Boolean
    Get
      Return _WithDataViewRefresh
    End Get
    Set(ByVal Value As Boolean)
      _WithDataViewRefresh = Value
    End Set
  End Property
    ''' <value>x1</value>
    ''' <returns>float</returns>
  Public ReadOnly Property x(ByVal Index As Byte) As Single
    Get
      ' Index 1 to 4 maps to columns x1 to x4; any other value, such as 0 or 5, returns 0 instead
      ' of failing.
      Select Case Index
        Case 1
          Return _Row.x1
        Case 2
          Return _Row.x2
        Case 3
          Return _Row.x3
        Case 4
          Return _Row.x4
        Case Else
          Return 0
      End Select
    End Get
  End Property

  Public ReadOnly Property xd() As Single
    Get
      ' Like every accessor that reads _Row, this needs a row found by Init; after a name with no
      ' match _Row is Nothing and reading it throws a NullReferenceException.
      Return _Row.xd
    End Get
  End Property
    ''' <summary>
    ''' Kabel - Durchmesser
    ''' </summary>
    ''' <value>d</value>
    ''' <returns>float</returns>
  Public ReadOnly Property d() As Single
    Get
      Return _Row.d
    End Get
  End Property
    ''' <value>f</value>
    ''' <returns>float</returns>
  Public ReadOnly Property f() As Single
    Get
      Return _Row.f
    End Get
  End Property
    ''' <returns>float</returns>
  Public ReadOnly Property s(ByVal Index As Byte) As Single
    Get
      ' Works like x but over five columns S1 to S5; an index of 6 returns 0.
      Select Case Index
        Case 1
          Return _Row.S1
        Case 2
          Return _Row.S2
        Case 3
          Return _Row.S3
        Case 4
          Return _Row.S4
        Case 5
          Return _Row.S5
        Case Else
          Return 0
      End Select
    End Get
  End Property

  '##### Laufrad SL
    Public ReadOnly Property SL() As Single
        Get
            Return _Row.SL
        End Get
    End Property
  '##### Radbreite SB
    Public ReadOnly Property SB() As Single
        Get
            Return _Row.SB
        End Get
    End Property
  '##### Spurweite Sds
    Public ReadOnly Property Sds() As Single
        Get
            Return _Row.Sds
        End Get
    End Property
  '##### Spurkranztiefe ds
    Public ReadOnly Property dsR() As Single
        Get
            ' The property is named dsR but reads the column ds.
            Return _Row.ds
        End Get
    End Property
  '##### Spurkranzbreite lds
    Public ReadOnly Property lds() As Single
        Get
            Return _Row.lds
        End Get
    End Property
  '##### Radsatzteilung k
    Public ReadOnly Property K() As Single
        Get
            Return _Row.K
        End Get
    End Property
#End Region
#End Region

#Region " Fields"
  ''' <summary>
  ''' Typed data set whose schema defines the Bolt table that ReadXml fills.
  ''' </summary>
  Private _Ds As DataSet = New HCCGeoData
  Private _Row As HCCGeoData.BoltRow
  Private _Dv As New DataView
#End Region

#Region " Constructors"

  Public Sub New()
    _Ds.ReadXml(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".HCCGeoData.xml"))
    ' The next two lines make this view read-only, so bound controls cannot add or edit rows.
    _Dv = _Ds.DefaultViewManager.CreateDataView(_Ds.Tables("Bolt"))
    _Dv.AllowNew = False
    _Dv.AllowEdit = False
  End Sub

#End Region

#Region " Methods"


  ''' <summary>
  ''' Init
  ''' </summary>
  Public Sub Init(ByVal Caption As String)
        Dim _r As DataRow()
    ' Single quotes are doubled so the name stays a valid literal, for example A'B becomes Name =
    ' 'A''B'. If several rows match, only the first is used.
    _r = _Ds.Tables("Bolt").Select(String.Format("Name = '{0}'", Caption.Replace("'", "''")))
    If _r.Length > 0 Then
      _Row = CType(_r(0), HCCGeoData.BoltRow)
    Else
      _Row = Nothing
    End If
    If _WithDataViewRefresh Then

      ' An empty caption clears the filter and shows all rows, while _Row is Nothing unless some
      ' row has an empty Name.
      If Caption.Length > 0 Then
        _Dv.RowFilter = String.Format("Name = '{0}'", Caption.Replace("'", "''"))
      Else
        _Dv.RowFilter = ""

      End If
    End If

  End Sub

  ''' <summary>
  ''' Load
  ''' </summary>
  Public Sub Load(ByVal FileName As String)
    Try
      ' The file is read into a fresh data set, and the current one is disposed only after that
      ' read has finished.
      Dim _NewDs As DataSet = New HCCGeoData
      ' The name "-" selects the embedded resource, the same source the constructor reads.
      If FileName = "-" Then
        _NewDs.ReadXml(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName & ".HCCGeoData.xml"))
      Else
        _NewDs.ReadXml(FileName)
      End If
      _Ds.Dispose()
      _Ds = _NewDs
      _Dv.Dispose()
      ' The view is rebuilt on the new table, so any filter set earlier by Init is not carried
      ' over.
      _Dv = _Ds.DefaultViewManager.CreateDataView(_Ds.Tables("Bolt"))
      _Dv.AllowNew = False
      _Dv.AllowEdit = False
    Catch ex As Exception
      ' The error is only shown, so the caller cannot detect a failed load; the previous data stays loaded.
      MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
    ''' <summary>
    ''' Save
    ''' </summary>
  Public Sub Save(ByVal FileName As String)
    Try
      _Ds.WriteXml(FileName)
    Catch ex As Exception
      ' As in Load, a failure is only shown in a message box and is not passed on to the caller.
      MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region
End Class
