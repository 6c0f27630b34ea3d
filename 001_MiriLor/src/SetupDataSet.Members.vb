Partial Public Class SetupDataSet

    ' Other names the jobs use for the tables above.
    Public ReadOnly Property CurrentJobs() As InvLocDataTable
        Get
            Return Me.PayCodeTable
        End Get
    End Property

    Public ReadOnly Property Items() As InvLocDataTable
        Get
            Return Me.PayCodeTable
        End Get
    End Property

    Public ReadOnly Property SAppCustAttbl_PopulateData() As CustomItemAttrDataTable
        Get
            Return Me.CustomItemAttrTable
        End Get
    End Property

    Public ReadOnly Property ChangeTable() As CustomItemAttrDataTable
        Get
            Return Me.CustomItemAttrTable
        End Get
    End Property

    Partial Public Class SetupDataTable

        Public ReadOnly Property Column119() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn122
            End Get
        End Property

        Public ReadOnly Property Column120() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn123
            End Get
        End Property

        Public ReadOnly Property Column121() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn124
            End Get
        End Property

        Public ReadOnly Property Column122() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn125
            End Get
        End Property

        Public ReadOnly Property Column123() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn126
            End Get
        End Property

        Public ReadOnly Property Column124() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn127
            End Get
        End Property

        Public ReadOnly Property Column125() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn128
            End Get
        End Property

        Public ReadOnly Property Column126() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn129
            End Get
        End Property

        Public ReadOnly Property Column127() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn130
            End Get
        End Property

        Public ReadOnly Property AllowIncompleteOrdersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn122
            End Get
        End Property

        Public ReadOnly Property email_marketing_enableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn123
            End Get
        End Property

        Public ReadOnly Property email_marketing_onlyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn124
            End Get
        End Property

        Public ReadOnly Property email_marketing_cust_addColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn125
            End Get
        End Property

        Public ReadOnly Property sendCompletedOrdersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn126
            End Get
        End Property

        Public ReadOnly Property ShipLineEnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn127
            End Get
        End Property

        Public ReadOnly Property ShipLineItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn128
            End Get
        End Property

        Public ReadOnly Property MiscFeeLineEnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn129
            End Get
        End Property

        Public ReadOnly Property MiscFeeLineItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn130
            End Get
        End Property

    End Class

    Partial Public Class InvLocDataTable

        Friend ReadOnly Property idColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocId
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnLocId = MyBase.Columns("id")
        End Sub

        Private Sub InitClass()
            Me.columnLocId = New Global.System.Data.DataColumn("id", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocId)
        End Sub
    End Class

    Partial Public Class InvLocRow
        ''' <summary>The row's code: its id.</summary>
        Public Property Code() As String
            Get
                Return Me.id
            End Get
            Set
                Me.id = value
            End Set
        End Property
    End Class

    Partial Public Class ItemDataTable

        Friend ReadOnly Property codeColumn() As Global.System.Data.DataColumn
            Get
                Return Me._codeColumn
            End Get
        End Property

        Friend ReadOnly Property apistringColumn() As Global.System.Data.DataColumn
            Get
                Return Me._apiStringColumn
            End Get
        End Property

        Friend Sub InitVars()
            Me._codeColumn = MyBase.Columns(StringLookup.xm(1624750794))
            Me._apiStringColumn = MyBase.Columns(StringLookup.xm(1624750785))
        End Sub

        Private Sub InitClass()
            Me._codeColumn = New Global.System.Data.DataColumn(StringLookup.xm(1624750794), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._codeColumn)
            Me._apiStringColumn = New Global.System.Data.DataColumn(StringLookup.xm(1624750785), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._apiStringColumn)
        End Sub
    End Class

    Partial Public NotInheritable Class CustomItemAttrDataTable

        Friend ReadOnly Property table_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CustomItemAttrColumn01
            End Get
        End Property

        Friend ReadOnly Property field_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CustomItemAttrColumn02
            End Get
        End Property

        Friend ReadOnly Property attributeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CustomItemAttrColumn03
            End Get
        End Property

        Friend Sub InitVars()
            Me.CustomItemAttrColumn01 = MyBase.Columns(StringLookup.GetString(1624751035))
            Me.CustomItemAttrColumn02 = MyBase.Columns(StringLookup.GetString(1624751016))
            Me.CustomItemAttrColumn03 = MyBase.Columns(StringLookup.GetString(1624751001))
        End Sub

        Private Sub InitClass()
            Me.CustomItemAttrColumn01 = New Global.System.Data.DataColumn(StringLookup.GetString(1624751035), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.CustomItemAttrColumn01)
            Me.CustomItemAttrColumn02 = New Global.System.Data.DataColumn(StringLookup.GetString(1624751016), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.CustomItemAttrColumn02)
            Me.CustomItemAttrColumn03 = New Global.System.Data.DataColumn(StringLookup.GetString(1624751001), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.CustomItemAttrColumn03)
            ' The column the change notifier sorts the attributes by.
            MyBase.Columns.Add(StringLookup.GetString(1624728065), GetType(String))
        End Sub
    End Class

End Class
