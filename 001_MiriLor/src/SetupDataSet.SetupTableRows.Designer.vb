Option Strict Off
Option Explicit On

Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public NotInheritable Class SetupDataTable
        Inherits Global.System.Data.TypedTableBase(Of SetupRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn122Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn122
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn123Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn123
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn124Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn124
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn125Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn125
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn126Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn126
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn127Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn127
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn128Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn128
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn129Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn129
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupColumn130Column() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn130
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property RowCount() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As SetupRow
            Get
                Return CType(Me.Rows(index),SetupRow)
            End Get
        End Property
        
        Public Sub AddRowChangingHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintOneEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim combined As SetupRowChangeEventHandler = CType(Global.System.Delegate.Combine(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintOneEvent, combined, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub RemoveRowChangingHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintOneEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim remaining As SetupRowChangeEventHandler = CType(Global.System.Delegate.Remove(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintOneEvent, remaining, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub AddRowChangedHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintTwoEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim combined As SetupRowChangeEventHandler = CType(Global.System.Delegate.Combine(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintTwoEvent, combined, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub RemoveRowChangedHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintTwoEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim remaining As SetupRowChangeEventHandler = CType(Global.System.Delegate.Remove(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintTwoEvent, remaining, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub AddRowDeletingHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintThreeEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim combined As SetupRowChangeEventHandler = CType(Global.System.Delegate.Combine(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintThreeEvent, combined, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub RemoveRowDeletingHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintThreeEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim remaining As SetupRowChangeEventHandler = CType(Global.System.Delegate.Remove(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintThreeEvent, remaining, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub AddRowDeletedHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintFourEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim combined As SetupRowChangeEventHandler = CType(Global.System.Delegate.Combine(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintFourEvent, combined, previous)
            Loop While current IsNot previous
        End Sub
        
        Public Sub RemoveRowDeletedHandler(ByVal handler As SetupRowChangeEventHandler)
            Dim current As SetupRowChangeEventHandler = Me.RowConstraintFourEvent
            Dim previous As SetupRowChangeEventHandler
            Do
                previous = current
                Dim remaining As SetupRowChangeEventHandler = CType(Global.System.Delegate.Remove(previous, handler), SetupRowChangeEventHandler)
                current = Global.System.Threading.Interlocked.CompareExchange(Of SetupRowChangeEventHandler)(Me.RowConstraintFourEvent, remaining, previous)
            Loop While current IsNot previous
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddRow(ByVal row As SetupRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddRow(ByVal value1 As Date, ByVal value2 As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String, ByVal value6 As String, ByVal value7 As String, ByVal value8 As String, ByVal value9 As String, ByVal value10 As String, ByVal value11 As String, ByVal value12 As Integer, ByVal value13 As Integer, ByVal value14 As Boolean, ByVal value15 As String, ByVal value16 As String, ByVal value17 As String, ByVal value18 As String, ByVal value19 As String, ByVal value20 As String, ByVal value21 As String, ByVal value22 As String, ByVal value23 As String, ByVal value24 As String, ByVal value25 As String, ByVal value26 As Boolean, ByVal value27 As Boolean, ByVal value28 As String, ByVal value29 As String, ByVal value30 As Boolean, ByVal value31 As Boolean, ByVal value32 As String, ByVal value33 As String, ByVal value34 As String, ByVal value35 As String, ByVal value36 As Boolean, ByVal value37 As Boolean, ByVal value38 As Boolean, ByVal value39 As String, ByVal value40 As Boolean, ByVal value41 As Boolean, ByVal value42 As Boolean, ByVal value43 As Boolean, ByVal value44 As Boolean, ByVal value45 As String, ByVal value46 As Boolean, ByVal value47 As String, ByVal value48 As Boolean, ByVal value49 As Boolean, ByVal value50 As String, ByVal value51 As Boolean, ByVal value52 As String, ByVal value53 As String, ByVal value54 As String, ByVal value55 As String, ByVal value56 As String, ByVal value57 As Boolean, ByVal value58 As Boolean, ByVal value59 As String, ByVal value60 As String, ByVal value61 As String, ByVal value62 As Boolean, ByVal value63 As Boolean, ByVal value64 As String, ByVal value65 As Boolean, ByVal value66 As String, ByVal value67 As String, ByVal value68 As Boolean, ByVal value69 As Boolean, ByVal value70 As String, ByVal value71 As Boolean, ByVal value72 As String, ByVal value73 As Boolean, ByVal value74 As Boolean, ByVal value75 As String, ByVal value76 As Boolean, ByVal value77 As Boolean, ByVal value78 As Boolean, ByVal value79 As Boolean, ByVal value80 As Boolean, ByVal value81 As Boolean, ByVal value82 As String, ByVal value83 As String, ByVal value84 As Short, ByVal value85 As Boolean, ByVal value86 As String, ByVal value87 As String, ByVal value88 As Boolean, ByVal value89 As String, ByVal value90 As Boolean, ByVal value91 As Boolean, ByVal value92 As String, ByVal value93 As Boolean, ByVal value94 As Boolean, ByVal value95 As Boolean, ByVal value96 As Boolean, ByVal value97 As String, ByVal value98 As Boolean, ByVal value99 As Boolean, ByVal value100 As String, ByVal value101 As Boolean, ByVal value102 As String, ByVal value103 As String, ByVal value104 As Boolean, ByVal value105 As String, ByVal value106 As Boolean, ByVal value107 As Boolean, ByVal value108 As Integer, ByVal value109 As Date, ByVal value110 As Boolean, ByVal value111 As String, ByVal value112 As Boolean, ByVal value113 As String, ByVal value114 As Date, ByVal value115 As Boolean, ByVal value116 As Boolean, ByVal value117 As String, ByVal value118 As Boolean, ByVal value119 As String, ByVal value120 As Boolean, ByVal value121 As String, ByVal value122 As Boolean, ByVal value123 As Boolean, ByVal value124 As Boolean, ByVal value125 As Boolean, ByVal value126 As Boolean, ByVal value127 As Boolean, ByVal value128 As String, ByVal value129 As Boolean, ByVal value130 As String) As SetupRow
            Dim rowSetupRow As SetupRow = CType(Me.NewRow,SetupRow)
            Dim columnValuesArray() As Object = New Object() {value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16, value17, value18, value19, value20, value21, value22, value23, value24, value25, value26, value27, value28, value29, value30, value31, value32, value33, value34, value35, value36, value37, value38, value39, value40, value41, value42, value43, value44, value45, value46, value47, value48, value49, value50, value51, value52, value53, value54, value55, value56, value57, value58, value59, value60, value61, value62, value63, value64, value65, value66, value67, value68, value69, value70, value71, value72, value73, value74, value75, value76, value77, value78, value79, value80, value81, value82, value83, value84, value85, value86, value87, value88, value89, value90, value91, value92, value93, value94, value95, value96, value97, value98, value99, value100, value101, value102, value103, value104, value105, value106, value107, value108, value109, value110, value111, value112, value113, value114, value115, value116, value117, value118, value119, value120, value121, value122, value123, value124, value125, value126, value127, value128, value129, value130}
            rowSetupRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSetupRow)
            Return rowSetupRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByKey(ByVal key As String) As SetupRow
            Return CType(Me.Rows.Find(New Object() {key}),SetupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SetupDataTable = CType(MyBase.Clone,SetupDataTable)
            cln.InitVars()
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SetupDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.SetupColumn01 = MyBase.Columns(StringLookup.GetString(1624737647))
            Me.SetupColumn02 = MyBase.Columns(StringLookup.GetString(1624737629))
            Me.SetupColumn03 = MyBase.Columns(StringLookup.GetString(1624737586))
            Me.SetupColumn04 = MyBase.Columns(StringLookup.GetString(1624737558))
            Me.SetupColumn05 = MyBase.Columns(StringLookup.GetString(1624737543))
            Me.SetupColumn06 = MyBase.Columns(StringLookup.GetString(1624737780))
            Me.SetupColumn07 = MyBase.Columns(StringLookup.GetString(1624737767))
            Me.SetupColumn08 = MyBase.Columns(StringLookup.GetString(1624737738))
            Me.SetupColumn09 = MyBase.Columns(StringLookup.GetString(1624737383))
            Me.SetupColumn10 = MyBase.Columns(StringLookup.GetString(1624737364))
            Me.SetupColumn11 = MyBase.Columns(StringLookup.GetString(1624737337))
            Me.SetupColumn12 = MyBase.Columns(StringLookup.GetString(1624737319))
            Me.SetupColumn13 = MyBase.Columns(StringLookup.GetString(1624737288))
            Me.SetupColumn14 = MyBase.Columns(StringLookup.GetString(1624737514))
            Me.SetupColumn15 = MyBase.Columns(StringLookup.GetString(1624737502))
            Me.SetupColumn16 = MyBase.Columns(StringLookup.GetString(1624737484))
            Me.SetupColumn17 = MyBase.Columns(StringLookup.GetString(1624737469))
            Me.SetupColumn18 = MyBase.Columns(StringLookup.GetString(1624737453))
            Me.SetupColumn19 = MyBase.Columns(StringLookup.GetString(1624737436))
            Me.SetupColumn20 = MyBase.Columns(StringLookup.GetString(1624737410))
            Me.SetupColumn21 = MyBase.Columns(StringLookup.GetString(1624737149))
            Me.SetupColumn22 = MyBase.Columns(StringLookup.GetString(1624737722))
            Me.SetupColumn23 = MyBase.Columns(StringLookup.GetString(1624737132))
            Me.SetupColumn24 = MyBase.Columns(StringLookup.GetString(1624737702))
            Me.SetupColumn25 = MyBase.Columns(StringLookup.GetString(1624737669))
            Me.SetupColumn26 = MyBase.Columns(StringLookup.GetString(1624737687))
            Me.SetupColumn27 = MyBase.Columns(StringLookup.GetString(1624737097))
            Me.SetupColumn28 = MyBase.Columns(StringLookup.GetString(1624737086))
            Me.SetupColumn29 = MyBase.Columns(StringLookup.GetString(1624737051))
            Me.SetupColumn30 = MyBase.Columns(StringLookup.GetString(1624737267))
            Me.SetupColumn31 = MyBase.Columns(StringLookup.GetString(1624737249))
            Me.SetupColumn32 = MyBase.Columns(StringLookup.GetString(1624737238))
            Me.SetupColumn33 = MyBase.Columns(StringLookup.GetString(1624737201))
            Me.SetupColumn34 = MyBase.Columns(StringLookup.GetString(1624737177))
            Me.SetupColumn35 = MyBase.Columns(StringLookup.GetString(1624737162))
            Me.SetupColumn36 = MyBase.Columns(StringLookup.GetString(1624737157))
            Me.SetupColumn37 = MyBase.Columns(StringLookup.GetString(1624736874))
            Me.SetupColumn38 = MyBase.Columns(StringLookup.GetString(1624736861))
            Me.SetupColumn39 = MyBase.Columns(StringLookup.GetString(1624736839))
            Me.SetupColumn40 = MyBase.Columns(StringLookup.GetString(1624736802))
            Me.SetupColumn41 = MyBase.Columns(StringLookup.GetString(1624736788))
            Me.SetupColumn42 = MyBase.Columns(StringLookup.GetString(1624737019))
            Me.SetupColumn43 = MyBase.Columns(StringLookup.GetString(1624737000))
            Me.SetupColumn44 = MyBase.Columns(StringLookup.GetString(1624736985))
            Me.SetupColumn45 = MyBase.Columns(StringLookup.GetString(1624736972))
            Me.SetupColumn46 = MyBase.Columns(StringLookup.GetString(1624736940))
            Me.SetupColumn47 = MyBase.Columns(StringLookup.GetString(1624736912))
            Me.SetupColumn48 = MyBase.Columns(StringLookup.GetString(1624736626))
            Me.SetupColumn49 = MyBase.Columns(StringLookup.GetString(1624736611))
            Me.SetupColumn50 = MyBase.Columns(StringLookup.GetString(1624736599))
            Me.SetupColumn51 = MyBase.Columns(StringLookup.GetString(1624736572))
            Me.SetupColumn52 = MyBase.Columns(StringLookup.GetString(1624750365))
            Me.SetupColumn53 = MyBase.Columns(StringLookup.GetString(1624736551))
            Me.SetupColumn54 = MyBase.Columns(StringLookup.GetString(1624750343))
            Me.SetupColumn55 = MyBase.Columns(StringLookup.GetString(1624736759))
            Me.SetupColumn56 = MyBase.Columns(StringLookup.GetString(1624736697))
            Me.SetupColumn57 = MyBase.Columns(StringLookup.GetString(1624736687))
            Me.SetupColumn58 = MyBase.Columns(StringLookup.GetString(1624736668))
            Me.SetupColumn59 = MyBase.Columns(StringLookup.GetString(1624736640))
            Me.SetupColumn60 = MyBase.Columns(StringLookup.GetString(1624736367))
            Me.SetupColumn61 = MyBase.Columns(StringLookup.GetString(1624736337))
            Me.SetupColumn62 = MyBase.Columns(StringLookup.GetString(1624736312))
            Me.SetupColumn63 = MyBase.Columns(StringLookup.GetString(1624736301))
            Me.SetupColumn64 = MyBase.Columns(StringLookup.GetString(1624736276))
            Me.SetupColumn65 = MyBase.Columns(StringLookup.GetString(1624736481))
            Me.SetupColumn66 = MyBase.Columns(StringLookup.GetString(1624736457))
            Me.SetupColumn67 = MyBase.Columns(StringLookup.GetString(1624736408))
            Me.SetupColumn68 = MyBase.Columns(StringLookup.GetString(1624736396))
            Me.SetupColumn69 = MyBase.Columns(StringLookup.GetString(1624736106))
            Me.SetupColumn70 = MyBase.Columns(StringLookup.GetString(1624736095))
            Me.SetupColumn71 = MyBase.Columns(StringLookup.GetString(1624736049))
            Me.SetupColumn72 = MyBase.Columns(StringLookup.GetString(1624736030))
            Me.SetupColumn73 = MyBase.Columns(StringLookup.GetString(1624736001))
            Me.SetupColumn74 = MyBase.Columns(StringLookup.GetString(1624736235))
            Me.SetupColumn75 = MyBase.Columns(StringLookup.GetString(1624736217))
            Me.SetupColumn76 = MyBase.Columns(StringLookup.GetString(1624736205))
            Me.SetupColumn77 = MyBase.Columns(StringLookup.GetString(1624736181))
            Me.SetupColumn78 = MyBase.Columns(StringLookup.GetString(1624736158))
            Me.SetupColumn79 = MyBase.Columns(StringLookup.GetString(1624736130))
            Me.SetupColumn80 = MyBase.Columns(StringLookup.GetString(1624735858))
            Me.SetupColumn81 = MyBase.Columns(StringLookup.GetString(1624735842))
            Me.SetupColumn82 = MyBase.Columns(StringLookup.GetString(1624735828))
            Me.SetupColumn83 = MyBase.Columns(StringLookup.GetString(1624735784))
            Me.SetupColumn84 = MyBase.Columns(StringLookup.GetString(1624735756))
            Me.SetupColumn85 = MyBase.Columns(StringLookup.GetString(1624735984))
            Me.SetupColumn86 = MyBase.Columns(StringLookup.GetString(1624735975))
            Me.SetupColumn87 = MyBase.Columns(StringLookup.GetString(1624735940))
            Me.SetupColumn88 = MyBase.Columns(StringLookup.GetString(1624735917))
            Me.SetupColumn89 = MyBase.Columns(StringLookup.GetString(1624735882))
            Me.SetupColumn90 = MyBase.Columns(StringLookup.GetString(1624751982))
            Me.SetupColumn91 = MyBase.Columns(StringLookup.GetString(1624751953))
            Me.SetupColumn92 = MyBase.Columns(StringLookup.GetString(1624751923))
            Me.SetupColumn93 = MyBase.Columns(StringLookup.GetString(1624751893))
            Me.SetupColumn94 = MyBase.Columns(StringLookup.GetString(1624752120))
            Me.SetupColumn95 = MyBase.Columns(StringLookup.GetString(1624752098))
            Me.SetupColumn96 = MyBase.Columns(StringLookup.GetString(1624752079))
            Me.SetupColumn97 = MyBase.Columns(StringLookup.GetString(1624752042))
            Me.SetupColumn98 = MyBase.Columns(StringLookup.GetString(1624752029))
            Me.SetupColumn99 = MyBase.Columns(StringLookup.GetString(1624752005))
            Me.SetupColumn100 = MyBase.Columns(StringLookup.GetString(1624751724))
            Me.SetupColumn101 = MyBase.Columns(StringLookup.GetString(1624751699))
            Me.SetupColumn102 = MyBase.Columns(StringLookup.GetString(1624751685))
            Me.SetupColumn103 = MyBase.Columns(StringLookup.GetString(1624751644))
            Me.SetupColumn104 = MyBase.Columns(StringLookup.GetString(1624751621))
            Me.SetupColumn105 = MyBase.Columns(StringLookup.GetString(1624751849))
            Me.SetupColumn106 = MyBase.Columns(StringLookup.GetString(1624751827))
            Me.SetupColumn107 = MyBase.Columns(StringLookup.GetString(1624751812))
            Me.SetupColumn108 = MyBase.Columns(StringLookup.GetString(1624751790))
            Me.SetupColumn109 = MyBase.Columns(StringLookup.GetString(1624751766))
            Me.SetupColumn110 = MyBase.Columns(StringLookup.GetString(1624751465))
            Me.SetupColumn111 = MyBase.Columns(StringLookup.GetString(1624751445))
            Me.SetupColumn112 = MyBase.Columns(StringLookup.GetString(1624751421))
            Me.SetupColumn113 = MyBase.Columns(StringLookup.GetString(1624751387))
            Me.SetupColumn114 = MyBase.Columns(StringLookup.GetString(1624751601))
            Me.SetupColumn115 = MyBase.Columns(StringLookup.GetString(1624751571))
            Me.SetupColumn116 = MyBase.Columns(StringLookup.GetString(1624751551))
            Me.SetupColumn117 = MyBase.Columns(StringLookup.GetString(1624751519))
            Me.SetupColumn118 = MyBase.Columns(StringLookup.GetString(1624751230))
            Me.SetupColumn119 = MyBase.Columns(StringLookup.GetString(1624751205))
            Me.SetupColumn120 = MyBase.Columns(StringLookup.GetString(1624751171))
            Me.SetupColumn121 = MyBase.Columns(StringLookup.GetString(1624751151))
            Me.SetupColumn122 = MyBase.Columns(StringLookup.GetString(1624751114))
            Me.SetupColumn123 = MyBase.Columns(StringLookup.GetString(1624751350))
            Me.SetupColumn124 = MyBase.Columns(StringLookup.GetString(1624751315))
            Me.SetupColumn125 = MyBase.Columns(StringLookup.GetString(1624751294))
            Me.SetupColumn126 = MyBase.Columns(StringLookup.GetString(1624751257))
            Me.SetupColumn127 = MyBase.Columns(StringLookup.GetString(1624751239))
            Me.SetupColumn128 = MyBase.Columns(StringLookup.GetString(1624750953))
            Me.SetupColumn129 = MyBase.Columns(StringLookup.GetString(1624750940))
            Me.SetupColumn130 = MyBase.Columns(StringLookup.GetString(1624750917))
        End Sub
        
    End Class
    
End Class
