Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PayCodeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IscodeNull() As Boolean
            Return Me.IsNull(Me._payCodeColumns.codeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetcodeNull()
            Me(Me._payCodeColumns.codeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsapistringNull() As Boolean
            Return Me.IsNull(Me._payCodeColumns.apistringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetapistringNull()
            Me(Me._payCodeColumns.apistringColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class SetupRow
        Inherits Global.System.Data.DataRow
        
        Private _setupTable As SetupDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me._setupTable = CType(Me.Table,SetupDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property installdate() As Date
            Get
                Try 
                    Return CType(Me(Me._setupTable.SetupIdColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'installdate' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.SetupIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property keyname() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.SetupNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'keyname' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.SetupNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property keycode() As String
            Get
                Return CType(Me(Me._setupTable.Column001),String)
            End Get
            Set
                Me(Me._setupTable.Column001) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpdbsource() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column002),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpdbsource' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column002) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpdatabase() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column003),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpdatabase' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column003) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpdbuser() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column004),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpdbuser' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column004) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CpdbPassword() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column005),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpdbpassword' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column005) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpstoreid() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column006),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpstoreid' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column006) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property modretuser() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column007),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'modretuser' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column007) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property modretpassword() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column008),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'modretpassword' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column008) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property modretwebservicekey() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column009),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'modretwebservicekey' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column009) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property timer() As Integer
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column010),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'timer' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column010) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property fullsyntimer() As Integer
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column011),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fullsyntimer' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column011) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ordersenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column012),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ordersenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column012) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpstationid() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column013),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpstationid' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column013) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpdrawerid() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column014),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpdrawerid' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column014) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cppayment() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column015),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cppayment' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column015) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CpSlsRep() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column016),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpslsrep' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column016) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpcurncycod() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column017),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpcurncycod' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column017) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cptaxcod() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column018),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cptaxcod' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column018) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpinvloc() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column019),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpinvloc' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column019) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpprice() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column020),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpprice' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column020) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpimptype() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column021),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpimptype' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column021) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CpSlsPrice() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column022),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpslsprice' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column022) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpbarcodtype() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column023),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpbarcodtype' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column023) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpplanpromo() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column024),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpplanpromo' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column024) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property weborderno() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column025),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'weborderno' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column025) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property webcardtype() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column026),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'webcardtype' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column026) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property WebCardCpField() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column027),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'webcardcpfield' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column027) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property shipenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column028),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'shipenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column028) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CpHtmlDesc() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column029),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cphtmldesc' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column029) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property smtphost() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column030),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtphost' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column030) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property smtpport() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column031),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtpport' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column031) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SmtpTo() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column032),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtpto' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column032) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SmtpFrom() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column033),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtpfrom' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column033) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property smtpenable() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column034),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtpenable' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column034) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property smtpordersuccess() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column035),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtpordersuccess' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column035) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property smtporderfailed() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column036),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'smtporderfailed' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column036) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cpmisccharge() As String
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column037),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpmisccharage' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column037) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property invbylocenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column038),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invbylocenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column038) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property debugenabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column039),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'debugenabled' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column039) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property autoupdate() As Boolean
            Get
                Try 
                    Return CType(Me(Me._setupTable.Column040),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'autoupdate' in table 'Setup' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._setupTable.Column040) = value
            End Set
        End Property
        
    End Class
    
End Class
