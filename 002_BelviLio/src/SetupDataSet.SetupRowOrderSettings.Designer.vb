Option Strict Off
Option Explicit On

Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SetupRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property autoimport() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column041),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'autoimport' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column041) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property singledrawer() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column042),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'singledrawer' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column042) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property itemdescfield() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column043),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'itemdescfield' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column043) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property orderpayments() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column044),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'orderpayments' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column044) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property catalogname() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column045),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'catalogname' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column045) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property gfcenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column046),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gfcenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column046) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property miscchargetax() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column047),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'miscchargetax' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column047) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpliabilitypayment() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column048),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpliabilitypayment' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column048) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customselectmode() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column049),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'customselectmode' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column049) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customitemcount() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column050),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'customitemcount' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column050) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customitemselect() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column051),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'customitemselect' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column051) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customgriddedcount() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column052),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'customgriddedcount' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column052) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customgriddedselect() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column053),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'customgriddedselect' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column053) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CpgcPayment() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column054),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpgcpayment' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column054) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property b2benabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column055),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b2benabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column055) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property paycodenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column056),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'paycodenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column056) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property orderdat() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column057),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'orderdat' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column057) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpmiscchargefee() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column058),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpmiscchargefee' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column058) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property loglevel() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column059),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'loglevel' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column059) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property serviceenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column060),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'serviceenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column060) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property precommitenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column061),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'precommitenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column061) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property precommitsp() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column062),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'precommitsp' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column062) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property postcommitenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column063),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'postcommitenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column063) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property postcommitsp() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column064),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'postcommitsp' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column064) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property prc_ovrd_code() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column065),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'prc_ovrd_code' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column065) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property business_nam_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column066),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'business_nam_enable' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column066) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property noninv_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column067),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'noninv_enabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column067) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property noninvqty_field() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column068),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'noninvqty_field' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column068) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PriceCheck_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column069),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceCheck_enabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column069) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PriceCheckCustID() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column070),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceCheckCustID' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column070) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property newItemPriority() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column071),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'newItemPriority' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column071) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property orderIdAsPO() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column072),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'orderIdAsPO' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column072) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpgiftcardcod() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column073),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpgiftcardcod' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column073) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property item_prof_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column074),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'item_prof_enabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column074) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property gc_pin_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column075),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gc_pin_enabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column075) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Order_Confirm() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column076),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Order_Confirm' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column076) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Call_Back() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column077),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Call_Back' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column077) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Multi_Inv() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column078),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Multi_Inv' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column078) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property StateAbbrEnable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column079),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StateAbbrEnable' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column079) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property descfield3() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column080),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'descfield3' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column080) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property descfield4() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column081),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'descfield4' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column081) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property b2bhistmonths() As Short
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column082),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'b2bhistmonths' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column082) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AltStockUnit() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column083),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AltStockUnit' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column083) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AltStockLabel() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column084),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AltStockLabel' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column084) = value
            End Set
        End Property
        
    End Class
    
End Class
