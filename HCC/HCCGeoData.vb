''' <summary>
''' Typed data set of the shoe geometry (HCCGeoData.xml, read by ShoesGeoData): table "Bolt" with one
''' row per bolt name and its measures in mm. ReadXml fills the table this constructor defines.
''' </summary>
Public Class HCCGeoData
    Inherits DataSet

    ''' <summary>
    ''' DataSetName and the typed table are set before ShoesGeoData calls ReadXml. The rows read
    ''' then land in the declared columns as Single values, and WriteXml in ShoesGeoData.Save uses
    ''' this DataSetName as the root element.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        DataSetName = "HCCGeoData"
        Tables.Add(New BoltDataTable)
    End Sub

    ''' <summary>
    ''' Table name "Bolt" must match both the element name in the XML and the Tables("Bolt") lookups
    ''' in ShoesGeoData, or the reads find nothing.
    ''' </summary>
    Public Class BoltDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Bolt")
            ' Name is the only string column; ShoesGeoData.Init selects rows and filters the view
            ' by it.
            Columns.Add("Name", GetType(String))
            ' These 18 measure columns each have a BoltRow property of the same name, so a column
            ' added here also needs a matching property there.
            For Each Col As String In New String() {"x1", "x2", "x3", "x4", "xd", "d", "f", "S1", "S2", "S3", "S4", "S5", "SL", "SB", "Sds", "ds", "lds", "K"}
                Columns.Add(Col, GetType(Single))
            Next
        End Sub

        ''' <summary>
        ''' GetRowType and NewRowFromBuilder together make every row this table creates a BoltRow,
        ''' which is why ShoesGeoData can CType the rows returned by Select to BoltRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(BoltRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New BoltRow(builder)
        End Function
    End Class

    Public Class BoltRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so rows are created only by the table through NewRowFromBuilder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property x1() As Single
            Get
                ' Every accessor converts the stored object with CSng, so a field left empty in
                ' the XML (DBNull) throws here instead of reading as 0.
                Return CSng(Me("x1"))
            End Get
        End Property

        Public ReadOnly Property x2() As Single
            Get
                Return CSng(Me("x2"))
            End Get
        End Property

        Public ReadOnly Property x3() As Single
            Get
                Return CSng(Me("x3"))
            End Get
        End Property

        Public ReadOnly Property x4() As Single
            Get
                Return CSng(Me("x4"))
            End Get
        End Property

        Public ReadOnly Property xd() As Single
            Get
                Return CSng(Me("xd"))
            End Get
        End Property

        Public ReadOnly Property d() As Single
            Get
                Return CSng(Me("d"))
            End Get
        End Property

        Public ReadOnly Property f() As Single
            Get
                Return CSng(Me("f"))
            End Get
        End Property

        Public ReadOnly Property S1() As Single
            Get
                Return CSng(Me("S1"))
            End Get
        End Property

        Public ReadOnly Property S2() As Single
            Get
                Return CSng(Me("S2"))
            End Get
        End Property

        Public ReadOnly Property S3() As Single
            Get
                Return CSng(Me("S3"))
            End Get
        End Property

        Public ReadOnly Property S4() As Single
            Get
                Return CSng(Me("S4"))
            End Get
        End Property

        Public ReadOnly Property S5() As Single
            Get
                Return CSng(Me("S5"))
            End Get
        End Property

        Public ReadOnly Property SL() As Single
            Get
                Return CSng(Me("SL"))
            End Get
        End Property

        Public ReadOnly Property SB() As Single
            Get
                Return CSng(Me("SB"))
            End Get
        End Property

        Public ReadOnly Property Sds() As Single
            Get
                Return CSng(Me("Sds"))
            End Get
        End Property

        Public ReadOnly Property ds() As Single
            Get
                Return CSng(Me("ds"))
            End Get
        End Property

        Public ReadOnly Property lds() As Single
            Get
                Return CSng(Me("lds"))
            End Get
        End Property

        Public ReadOnly Property K() As Single
            Get
                Return CSng(Me("K"))
            End Get
        End Property

    End Class

End Class
