Option Strict Off
Option Explicit On

Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SetupRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property itemdescfield() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column042),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'itemdescfield' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column042) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property orderpayments() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column043),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'orderpayments' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column043) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property catalogname() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column044),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'catalogname' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column044) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property gfcenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column045),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'gfcenabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column045) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property miscchargetax() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column046),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'miscchargetax' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column046) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpliabilitypayment() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column047),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'cpliabilitypayment' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column047) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customselectmode() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column048),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'customselectmode' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column048) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customitemcount() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column049),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'customitemcount' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column049) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customitemselect() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column050),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'customitemselect' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column050) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customgriddedcount() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column051),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'customgriddedcount' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column051) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property customgriddedselect() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column052),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'customgriddedselect' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column052) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CpgcPayment() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column053),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'cpgcpayment' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column053) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property b2benabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column054),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'b2benabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column054) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property paycodenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column055),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'paycodenabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column055) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property orderdat() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column056),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'orderdat' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column056) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpmiscchargefee() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column057),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'cpmiscchargefee' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column057) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property loglevel() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column058),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'loglevel' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column058) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property serviceenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column059),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'serviceenabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column059) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property precommitenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column060),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'precommitenabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column060) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property precommitsp() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column061),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'precommitsp' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column061) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property postcommitenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column062),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'postcommitenabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column062) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property postcommitsp() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column063),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'postcommitsp' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column063) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property prc_ovrd_code() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column064),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'prc_ovrd_code' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column064) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property business_nam_enable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column065),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'business_nam_enable' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column065) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property noninv_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column066),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'noninv_enabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column066) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property noninvqty_field() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column067),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'noninvqty_field' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column067) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PriceCheck_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column068),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'PriceCheck_enabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column068) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PriceCheckCustID() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column069),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'PriceCheckCustID' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column069) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property newItemPriority() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column070),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'newItemPriority' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column070) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property orderIdAsPO() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column071),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'orderIdAsPO' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column071) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpgiftcardcod() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column072),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'cpgiftcardcod' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column072) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property item_prof_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column073),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'item_prof_enabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column073) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property gc_pin_enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column074),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'gc_pin_enabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column074) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Order_Confirm() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column075),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Order_Confirm' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column075) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Call_Back() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column076),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Call_Back' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column076) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Multi_Inv() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column077),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Multi_Inv' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column077) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property StateAbbrEnable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column078),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'StateAbbrEnable' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column078) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property descfield3() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column079),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'descfield3' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column079) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property descfield4() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column080),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'descfield4' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column080) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property b2bhistmonths() As Short
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column081),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'b2bhistmonths' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column081) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AltStockUnit() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column082),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'AltStockUnit' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column082) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AltStockLabel() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column083),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'AltStockLabel' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column083) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPCustType() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column084),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'CPCustType' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column084) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NextCustNumEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column085),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NextCustNumEnabled' en la tabla 'Setup' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column085) = value
            End Set
        End Property
        
    End Class
    
End Class
