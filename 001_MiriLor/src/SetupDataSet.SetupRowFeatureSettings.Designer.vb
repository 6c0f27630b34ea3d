Option Strict Off
Option Explicit On

Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SetupRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPItemCost() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column086),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CPItemCost bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column086) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPLoyaltyEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column087),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CPLoyaltyEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column087) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPNewCustLoyaltyEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column088),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CPNewCustLoyaltyEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column088) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPCustLoyaltyProgram() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column089),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CPCustLoyaltyProgram bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column089) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UIDV2Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column090),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.UIDV2Enabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column090) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CheckUpdateHist() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column091),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CheckUpdateHist bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column091) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UserBeforeAfterEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column092),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.UserBeforeAfterEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column092) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LoyaltyRedeemEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column093),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.LoyaltyRedeemEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column093) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpLoyaltyPaycode() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column094),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.cpLoyaltyPaycode bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column094) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MultiStoreEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column095),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.MultiStoreEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column095) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustByCatEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column096),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CustByCatEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column096) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustCatValue() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column097),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CustCatValue bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column097) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImpOrdersByTime() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column098),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ImpOrdersByTime bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column098) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImpOrdersByTimeStart() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column099),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ImpOrdersByTimeStart bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column099) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImpOrdersByTimeEnd() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column100),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ImpOrdersByTimeEnd bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column100) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NewItemCreate() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column101),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.NewItemCreate bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column101) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NewItemTemplate() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column102),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.NewItemTemplate bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column102) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SLS_REPEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column103),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.SLS_REPEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column103) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustPhoneEnable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column104),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CustPhoneEnable bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column104) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property batch_update_size() As Integer
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column105),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.batch_update_size bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column105) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property gfc_date_filter() As Date
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column106),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.gfc_date_filter bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column106) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Cust_Template_Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column107),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.Cust_Template_Enabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column107) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Cust_Template_Num() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column108),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.Cust_Template_Num bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column108) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProfitCenterEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column109),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ProfitCenterEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column109) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property rest_api() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column110),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.rest_api bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column110) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cust_lst_sal_dat_filter() As Date
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column111),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.cust_lst_sal_dat_filter bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column111) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustomItemAttrEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column112),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.CustomItemAttrEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column112) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ship_meth_cust_str_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column113),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ship_meth_cust_str_enable bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column113) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ship_meth_cust_str_value() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column114),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ship_meth_cust_str_value bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column114) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property short_stk_bin_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column115),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.short_stk_bin_enable bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column115) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property short_stk_bin_value() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column116),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.short_stk_bin_value bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column116) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ord_nopay_meth_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column117),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ord_nopay_meth_enable bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column117) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ord_nopay_meth_value() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column118),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ord_nopay_meth_value bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column118) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AllowIncompleteOrders() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column119),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.AllowIncompleteOrders bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column119) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property email_marketing_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column120),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.email_marketing_enable bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column120) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property email_marketing_only() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column121),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.email_marketing_only bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column121) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property email_marketing_cust_add() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column122),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.email_marketing_cust_add bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column122) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property sendCompletedOrders() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column123),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.sendCompletedOrders bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column123) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShipLineEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column124),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ShipLineEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column124) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShipLineItem() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column125),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.ShipLineItem bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column125) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MiscFeeLineEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column126),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.MiscFeeLineEnabled bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column126) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MiscFeeLineItem() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column127),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("value van_data_typ_MC.SetupRow.MiscFeeLineItem bevat DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column127) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsinstalldateNull() As Boolean
            Return Me.IsNull(Me._setupTable.KeyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetinstalldateNull()
            Me(Me._setupTable.KeyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IskeynameNull() As Boolean
            Return Me.IsNull(Me._setupTable.TitleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetkeynameNull()
            Me(Me._setupTable.TitleColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
