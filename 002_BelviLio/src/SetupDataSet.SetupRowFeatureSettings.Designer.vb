Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SetupRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPCustType() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column085),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302974456), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column085) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NextCustNumEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column086),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302974260), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column086) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPItemCost() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column087),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972552), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column087) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPLoyaltyEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column088),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972612), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column088) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPNewCustLoyaltyEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column089),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972426), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column089) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPCustLoyaltyProgram() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column090),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972519), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column090) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UIDV2Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column091),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972841), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column091) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CheckUpdateHist() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column092),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972915), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column092) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UserBeforeAfterEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column093),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972732), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column093) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LoyaltyRedeemEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column094),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302973068), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column094) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpLoyaltyPaycode() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column095),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302973150), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column095) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MultiStoreEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column096),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302972964), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column096) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustByCatEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column097),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302973047), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column097) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustCatValue() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column098),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302973373), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column098) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImpOrdersByTime() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column099),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302973191), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column099) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImpOrdersByTimeStart() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column100),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302973264), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column100) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImpOrdersByTimeEnd() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column101),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983826), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column101) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NewItemCreate() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column102),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983910), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column102) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NewItemTemplate() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column103),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983725), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column103) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SLS_REPEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column104),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983798), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column104) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustPhoneEnable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column105),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984126), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column105) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property batch_update_size() As Integer
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column106),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983939), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column106) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property gfc_date_filter() As Date
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column107),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984010), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column107) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Cust_Template_Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column108),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984351), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column108) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Cust_Template_Num() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column109),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984418), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column109) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProfitCenterEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column110),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984245), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column110) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property rest_api() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column111),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984314), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column111) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cust_lst_sal_dat_filter() As Date
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column112),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984648), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column112) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustomItemAttrEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column113),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984469), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column113) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ship_meth_cust_str_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column114),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302984552), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column114) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ship_meth_cust_str_value() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column115),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302982835), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column115) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property short_stk_bin_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column116),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302982657), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column116) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property short_stk_bin_value() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column117),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302982739), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column117) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ord_nopay_meth_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column118),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983080), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column118) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ord_nopay_meth_value() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column119),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983159), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column119) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AllowIncompleteOrders() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column120),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302982969), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column120) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property email_marketing_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column121),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983308), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column121) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property email_marketing_only() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column122),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983388), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column122) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property email_marketing_cust_add() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column123),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983214), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column123) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property sendCompletedOrders() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column124),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983292), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column124) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShipLineEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column125),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983629), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column125) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShipLineItem() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column126),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983446), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column126) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MiscFeeLineEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column127),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringTable.ewh(-1302983520), e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column127) = value
            End Set
        End Property
        
    End Class
    
End Class
