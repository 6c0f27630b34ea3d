' Option Strict Off allows implicit narrowing and late binding, and Option Explicit On requires
' every variable to be declared. Below these, SetupDataSet gets strongly typed tables and rows.
' Each table class overrides NewRowFromBuilder so that every row it creates is its own row class.
' Each row class casts its Table once in its constructor and reads and writes through that table's
' column properties. The tables re-raise the base DataTable row events as typed events that carry
' small event-argument classes. Column fields are bound by InitClass on normal construction and
' rebound by name through InitVars after cloning or deserialization. GetTypedTableSchema gives
' XmlSerializer a schema type and adds the dataset schema to the caller's schema set at most once
' per matching content.
Option Strict Off
Option Explicit On

Partial Public Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InvLocDataTable
        Inherits Global.System.Data.TypedTableBase(Of InvLocRow)
        
        ''' <summary>
        ''' These four events are raised only from the row-event overrides below, each after the
        ''' base DataTable handlers have run. Handlers receive the row already cast to InvLocRow,
        ''' together with the DataRowAction.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event InvLocRowChanging As InvLocRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event InvLocRowChanged As InvLocRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event InvLocRowDeleting As InvLocRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event InvLocRowDeleted As InvLocRowChangeEventHandler
        
        ''' <summary>
        ''' The base DataTable calls this whenever NewRow or a load creates a row, so every row of
        ''' this table is an InvLocRow. The casts in the event overrides and in the InvLocRow
        ''' constructor rely on this pairing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New InvLocRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the row class to the base table, which uses it when it needs a typed row array.
        ''' It must name the same class that NewRowFromBuilder builds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(InvLocRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base call comes first, so ordinary RowChanged subscribers run before
            ' InvLocRowChanged subscribers. Both run after the change has been applied to the row.
            MyBase.OnRowChanged(e)
            RaiseEvent InvLocRowChanged(Me, New InvLocRowChangeEvent(CType(e.Row,InvLocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' RowChanging fires before the change is applied, so typed handlers see the row's
            ' current values, not the incoming ones.
            MyBase.OnRowChanging(e)
            RaiseEvent InvLocRowChanging(Me, New InvLocRowChangeEvent(CType(e.Row,InvLocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' By the time RowDeleted fires, the row is in the Deleted state. Reading its current
            ' values through the typed properties throws DeletedRowInaccessibleException; only the
            ' Original version stays readable.
            MyBase.OnRowDeleted(e)
            RaiseEvent InvLocRowDeleted(Me, New InvLocRowChangeEvent(CType(e.Row,InvLocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' RowDeleting fires while the row still holds readable current values, so handlers
            ' that need the data of a row being removed should use this event.
            MyBase.OnRowDeleting(e)
            RaiseEvent InvLocRowDeleting(Me, New InvLocRowChangeEvent(CType(e.Row,InvLocRow), e.Action))
        End Sub
        
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class SetupRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Set only by the constructor and exposed read-only, so the row and action pair stays
        ''' fixed for the life of the event object.
        ''' </summary>
        Private _setupRow As SetupRow
        
        ''' <summary>
        ''' Holds the DataRowAction from the base event, such as Add, Change, Delete or Commit,
        ''' telling handlers which operation fired.
        ''' </summary>
        Private _rowAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action unchanged; neither argument is checked for Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row1 As SetupRow, ByVal action1 As Global.System.Data.DataRowAction)
            MyBase.New
            Me._setupRow = row1
            Me._rowAction = action1
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As SetupRow
            Get
                Return Me._setupRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._rowAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' XmlSchemaProviderAttribute makes XmlSerializer call the shared GetTypedTableSchema instead
    ''' of reflecting over the class. Serializable works with the protected serialization
    ''' constructor below.
    ''' </summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class ReportDataTable
        Inherits Global.System.Data.TypedTableBase(Of ShipCodeRow)
        
        ''' <summary>
        ''' Cached column references used by the typed accessors; each is Nothing until InitClass or
        ''' InitVars assigns it.
        ''' </summary>
        Private _codeColumn As Global.System.Data.DataColumn
        
        Private _nameColumn As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' TableName is set before the columns are built, and InitClass runs between BeginInit and
        ''' EndInit so the columns are set up while the table is in initialization mode.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = StringLookup.xm(1624757662)
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Builds an empty typed table carrying the settings of an existing untyped table. The
        ''' source table must belong to a DataSet, because each comparison below reads
        ''' table.DataSet.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' The setting is copied only when it differs from the DataSet's, so in the common case
            ' this table keeps following the DataSet rather than holding a fixed copy.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Cultures are compared by their name strings. For example, a table in fr-FR inside an
            ' en-US DataSet gives different strings, so the table's own Locale is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, whatever the DataSet holds.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base constructor restores the schema and rows from the stream without running
        ''' InitClass, so InitVars must bind the cached column fields by name afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CodeColumn() As Global.System.Data.DataColumn
            Get
                ' Returns the cached field, not a fresh lookup, so it reflects whichever of
                ' InitClass or InitVars ran last.
                Return Me._codeColumn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me._nameColumn
            End Get
        End Property
        
        ''' <summary>
        ''' Browsable(false) hides this from property grids. Rows.Count includes rows marked Deleted
        ''' that have not yet been accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property RowCount() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The index is zero-based and passed straight to Rows, which throws
        ''' IndexOutOfRangeException when it is out of range. The cast holds because
        ''' NewRowFromBuilder creates every row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Default Public ReadOnly Property Item(ByVal index As Integer) As ShipCodeRow
            Get
                Return CType(Me.Rows(index),ShipCodeRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of the base row events, raised by the overrides further down after
        ''' the base handlers.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ShipCodeRowChanging As ShipCodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ShipCodeRowChanged As ShipCodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ShipCodeRowDeleting As ShipCodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ShipCodeRowDeleted As ShipCodeRowChangeEventHandler
        
        ''' <summary>
        ''' The row should come from NewShipCodeRow on this table. Adding a row that already belongs
        ''' to a table makes Rows.Add throw ArgumentException. A successful add fires the Changing
        ''' and Changed events with Action Add.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub AddShipCodeRow(ByVal row As ShipCodeRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates a detached row, fills it through ItemArray and adds it. ItemArray is positional
        ''' in InitClass column order, so the first argument goes to CodeColumn and the second to
        ''' NameColumn. For example, ("A1", "x") gives Code "A1" and Name "x". The row then has
        ''' RowState Added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function AddShipCodeRowValues(ByVal code As String, ByVal apistring As String) As ShipCodeRow
            Dim rowShipCodeRow As ShipCodeRow = CType(Me.NewRow,ShipCodeRow)
            Dim columnValuesArray() As Object = New Object() {code, apistring}
            rowShipCodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowShipCodeRow)
            Return rowShipCodeRow
        End Function
        
        ''' <summary>
        ''' The base Clone copies the schema into a new instance obtained through CreateInstance.
        ''' InitVars then rebinds the clone's cached fields to its own columns by name, so its typed
        ''' properties never point at this table's columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ReportDataTable = CType(MyBase.Clone,ReportDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets the base Clone and Copy produce a ReportDataTable, which the cast in Clone relies
        ''' on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ReportDataTable()
        End Function
        
        ''' <summary>
        ''' Friend, so code in the same assembly can rebind after the schema changes. A name lookup
        ''' in Columns returns Nothing when no column has that name, leaving the field Nothing
        ''' instead of throwing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me._codeColumn = MyBase.Columns(StringLookup.xm(1624750794))
            Me._nameColumn = MyBase.Columns(StringLookup.xm(1624750785))
        End Sub
        
        ''' <summary>
        ''' Adds two String columns with no default value, mapped as XML elements. The name keys
        ''' used here must match those in InitVars, or rebinding after a clone or deserialization
        ''' finds no column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me._codeColumn = New Global.System.Data.DataColumn(StringLookup.xm(1624750794), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._codeColumn)
            Me._nameColumn = New Global.System.Data.DataColumn(StringLookup.xm(1624750785), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._nameColumn)
        End Sub
        
        ''' <summary>
        ''' Returns a detached row with this table's schema. It does not appear in Rows until it is
        ''' passed to AddShipCodeRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewShipCodeRow() As ShipCodeRow
            Return CType(Me.NewRow,ShipCodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Every row created here is a ShipCodeRow, so the casts in Item, NewShipCodeRow and
            ' the event overrides hold.
            Return New ShipCodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ShipCodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base call first lets ordinary RowChanged subscribers run before
            ' ShipCodeRowChanged subscribers.
            MyBase.OnRowChanged(e)
            RaiseEvent ShipCodeRowChanged(Me, New ShipCodeRowChangeEvent(CType(e.Row,ShipCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' RowChanging fires before the new values are applied, so handlers still read the old
            ' values.
            MyBase.OnRowChanging(e)
            RaiseEvent ShipCodeRowChanging(Me, New ShipCodeRowChangeEvent(CType(e.Row,ShipCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The row is already Deleted at this point. Only its Original values can be read;
            ' typed property access throws.
            MyBase.OnRowDeleted(e)
            RaiseEvent ShipCodeRowDeleted(Me, New ShipCodeRowChangeEvent(CType(e.Row,ShipCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The row's current values are still readable here, unlike in OnRowDeleted.
            MyBase.OnRowDeleting(e)
            RaiseEvent ShipCodeRowDeleting(Me, New ShipCodeRowChangeEvent(CType(e.Row,ShipCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveShipCodeRow(ByVal row As ShipCodeRow)
            ' Rows.Remove takes the row out of the collection outright instead of marking it
            ' Deleted. An adapter later sees no pending deletion for it.
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Builds the complex type: a sequence of two lax wildcards plus two fixed attributes, the
        ''' first fixed to the dataset namespace. It then makes sure the dataset's own schema is in
        ''' the set without adding a byte-identical copy twice.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh SetupDataSet supplies both the namespace for the first attribute and the
            ' full schema that is compared and added below.
            Dim ds As SetupDataSet = New SetupDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = StringLookup.xm(1624742932)
            ' MinOccurs 0 with MaxOccurs Decimal.MaxValue lets any number of matching elements
            ' appear, including none. Lax processing validates an element only when a declaration
            ' for it is found.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = StringLookup.xm(1624743151)
            ' MinOccurs 1 with the default MaxOccurs of 1 requires exactly one element matching
            ' this wildcard.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = StringLookup.xm(1624743103)
            ' FixedValue pins the attribute to the namespace of the fresh dataset, so the XML must
            ' carry exactly that value.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = StringLookup.xm(1624743087)
            attribute2.FixedValue = StringLookup.xm(1624757641)
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When the set already holds schemas for this target namespace, each one is compared
            ' byte by byte. Otherwise the code goes straight to the Add below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The candidate schema is written once outside the loop; s2 is reused for
                    ' every schema already in the set.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 clears the previous candidate, so its Length reflects only
                        ' the schema just written.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Comparing lengths first rejects cheaply. For example, 4000 bytes against
                        ' 4012 bytes skips the byte loop entirely.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' AndAlso stops reading once s1 is exhausted. On a mismatch ReadByte
                            ' has already advanced: a difference at byte 10 of 4000 leaves
                            ' Position at 11, so the next test fails.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Position equal to Length means every byte matched, so the type is
                            ' returned without adding a duplicate. The Finally block still closes
                            ' both streams.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Runs on the early return, on normal loop exit and on any exception, so both
                    ' streams are closed on every path.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no schema in the set matched byte for byte;
            ' the dataset schema is then added.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class ShipCodeRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row captured by the constructor and exposed read-only, so the pair cannot change after
        ''' the event is raised.
        ''' </summary>
        Private _shipCodeRow As ShipCodeRow
        
        ''' <summary>
        ''' The DataRowAction passed along from the base DataTable event.
        ''' </summary>
        Private _rowAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row1 As ShipCodeRow, ByVal action1 As Global.System.Data.DataRowAction)
            MyBase.New
            Me._shipCodeRow = row1
            Me._rowAction = action1
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As ShipCodeRow
            Get
                Return Me._shipCodeRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._rowAction
            End Get
        End Property
    End Class
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ItemDataTable
        Inherits Global.System.Data.TypedTableBase(Of PayCodeRow)
        
        Private _codeColumn As Global.System.Data.DataColumn
        
        Private _apiStringColumn As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Typed events raised by the overrides below, each carrying the row cast to PayCodeRow.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PayCodeRowChanging As PayCodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PayCodeRowChanged As PayCodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PayCodeRowDeleting As PayCodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PayCodeRowDeleted As PayCodeRowChangeEventHandler
        
        ''' <summary>
        ''' Follows the same order as ReportDataTable: the name is set first, then InitClass runs
        ''' inside BeginInit and EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = StringLookup.xm(1624750808)
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies TableName, Prefix and MinimumCapacity, but copies case sensitivity, locale and
        ''' namespace only when they differ from the source's DataSet. The source must belong to a
        ''' DataSet.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base restores the schema and rows; InitVars then binds the cached column fields by
        ''' name because InitClass does not run on this path.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' InitVars rebinds the clone's cached fields to its own copied columns after the base
        ''' copies the schema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ItemDataTable = CType(MyBase.Clone,ItemDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets the base Clone produce an ItemDataTable, so the cast in Clone succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ItemDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Builds a PayCodeRow, whose constructor casts Table to ItemDataTable; this table and
            ' that row class must stay paired.
            Return New PayCodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PayCodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handlers run first, then PayCodeRowChanged, after the change is applied.
            MyBase.OnRowChanged(e)
            RaiseEvent PayCodeRowChanged(Me, New PayCodeRowChangeEvent(CType(e.Row,PayCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Fires before the change is applied, so typed handlers see the old values.
            MyBase.OnRowChanging(e)
            RaiseEvent PayCodeRowChanging(Me, New PayCodeRowChangeEvent(CType(e.Row,PayCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The row is Deleted when this fires; only its Original version stays readable.
            MyBase.OnRowDeleted(e)
            RaiseEvent PayCodeRowDeleted(Me, New PayCodeRowChangeEvent(CType(e.Row,PayCodeRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Fires while the row is still readable, before it enters the Deleted state.
            MyBase.OnRowDeleting(e)
            RaiseEvent PayCodeRowDeleting(Me, New PayCodeRowChangeEvent(CType(e.Row,PayCodeRow), e.Action))
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CustomItemAttrRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning table captured once in the constructor. A DataRow belongs to a single table for
        ''' its whole life, so the reference stays valid.
        ''' </summary>
        Private _customItemAttrTable As CustomItemAttrDataTable
        
        ''' <summary>
        ''' Friend, so rows are created only through the table's NewRowFromBuilder. The cast
        ''' requires the builder to come from a CustomItemAttrDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me._customItemAttrTable = CType(Me.Table,CustomItemAttrDataTable)
        End Sub
        
        ''' <summary>
        ''' This getter has no Try block, so a DBNull value surfaces as a plain
        ''' InvalidCastException, not a StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property table_name() As String
            Get
                Return CType(Me(Me._customItemAttrTable.table_nameColumn),String)
            End Get
            Set
                Me(Me._customItemAttrTable.table_nameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property field_name() As String
            Get
                Return CType(Me(Me._customItemAttrTable.field_nameColumn),String)
            End Get
            Set
                Me(Me._customItemAttrTable.field_nameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Casting DBNull to String raises InvalidCastException, which is rewrapped as
        ''' StrongTypingException with the original as inner exception. Call IsattributeNull first
        ''' to avoid this.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property attribute() As String
            Get
                Try 
                    Return CType(Me(Me._customItemAttrTable.attributeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringLookup.xm(1624750672), e)
                End Try
            End Get
            Set
                Me(Me._customItemAttrTable.attributeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' True when the column holds DBNull, which is the state the attribute getter cannot
        ''' convert.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsattributeNull() As Boolean
            Return Me.IsNull(Me._customItemAttrTable.attributeColumn)
        End Function
        
        ''' <summary>
        ''' Stores DBNull instead of an empty string, so IsattributeNull returns True afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetattributeNull()
            Me(Me._customItemAttrTable.attributeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class InvLocRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning table fixed at construction and used by the id accessor to find its column.
        ''' </summary>
        Private _invLocTable As InvLocDataTable
        
        ''' <summary>
        ''' The cast relies on InvLocDataTable.NewRowFromBuilder being the only way these rows are
        ''' made.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me._invLocTable = CType(Me.Table,InvLocDataTable)
        End Sub
        
        ''' <summary>
        ''' No null check here, so a DBNull id makes the getter throw InvalidCastException directly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property id() As String
            Get
                Return CType(Me(Me._invLocTable.idColumn),String)
            End Get
            Set
                Me(Me._invLocTable.idColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class PayCodeRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Friend constructor reached only through ItemDataTable.NewRowFromBuilder; it caches the
        ''' owning table for the column accessors below.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me._payCodeTable = CType(Me.Table,ItemDataTable)
        End Sub
        
        ''' <summary>
        ''' A DBNull code turns the cast failure into StrongTypingException; IscodeNull reports that
        ''' case beforehand.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property code() As String
            Get
                Try 
                    Return CType(Me(Me._payCodeTable.codeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringLookup.xm(1624750744), e)
                End Try
            End Get
            Set
                Me(Me._payCodeTable.codeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same guard as code: an InvalidCastException from DBNull is rethrown as
        ''' StrongTypingException with the cause kept as inner exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property apistring() As String
            Get
                Try 
                    Return CType(Me(Me._payCodeTable.apistringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(StringLookup.xm(1624750424), e)
                End Try
            End Get
            Set
                Me(Me._payCodeTable.apistringColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Checks for DBNull, the value that makes the code getter throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IscodeNull() As Boolean
            Return Me.IsNull(Me._payCodeTable.codeColumn)
        End Function
        
        ''' <summary>
        ''' Writes DBNull, after which IscodeNull returns True and the code getter throws
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetcodeNull()
            Me(Me._payCodeTable.codeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when apistring holds DBNull; check this before reading apistring to avoid the
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsapistringNull() As Boolean
            Return Me.IsNull(Me._payCodeTable.apistringColumn)
        End Function
        
    End Class
    
End Class
