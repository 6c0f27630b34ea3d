''' <summary>
''' The loyalty cache (Sale.xml under the program folder): the AR_LOY_PGM table of loyalty
''' programmes, keyed by LOY_PGM_COD, that LoyaltyRepository loads and saves and the loyalty sync
''' adds rows to.
''' </summary>
Public Class CacheItem
    Inherits DataSet

    Public ReadOnly AR_LOY_PGM As AR_LOY_PGMDataTable

    Public Sub New()
        DataSetName = "CacheItem"
        AR_LOY_PGM = New AR_LOY_PGMDataTable()
        Tables.Add(AR_LOY_PGM)
    End Sub

    Public Class AR_LOY_PGMDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("AR_LOY_PGM")
            Dim key As DataColumn = Columns.Add("LOY_PGM_COD", GetType(String))
            Columns.Add("DESCR", GetType(String))
            Columns.Add("LOY_PT_RDM_VAL", GetType(Decimal))
            Columns.Add("ENABLED", GetType(String))
            Columns.Add("ROW_TS", GetType(Integer))
            PrimaryKey = New DataColumn() {key}
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New AR_LOY_PGMRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(AR_LOY_PGMRow)
        End Function

        Public Sub AddAR_LOY_PGMRow(ByVal row As AR_LOY_PGMRow)
            Rows.Add(row)
        End Sub

        Public Function FindByLOY_PGM_COD(ByVal code As String) As AR_LOY_PGMRow
            Return CType(Rows.Find(code), AR_LOY_PGMRow)
        End Function
    End Class

    Public Class AR_LOY_PGMRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property LOY_PGM_COD As String
            Get
                Return CStr(Me("LOY_PGM_COD"))
            End Get
            Set(ByVal value As String)
                Me("LOY_PGM_COD") = value
            End Set
        End Property
        Public Property DESCR As String
            Get
                Return Me("DESCR").ToString()
            End Get
            Set(ByVal value As String)
                Me("DESCR") = value
            End Set
        End Property
        Public Property LOY_PT_RDM_VAL As Decimal
            Get
                Return CDec(Me("LOY_PT_RDM_VAL"))
            End Get
            Set(ByVal value As Decimal)
                Me("LOY_PT_RDM_VAL") = value
            End Set
        End Property
        Public Property ENABLED As String
            Get
                Return Me("ENABLED").ToString()
            End Get
            Set(ByVal value As String)
                Me("ENABLED") = value
            End Set
        End Property
        Public Property ROW_TS As Integer
            Get
                Return CInt(Me("ROW_TS"))
            End Get
            Set(ByVal value As Integer)
                Me("ROW_TS") = value
            End Set
        End Property
    End Class
End Class
