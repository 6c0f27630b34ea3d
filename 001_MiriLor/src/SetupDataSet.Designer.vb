Option Strict Off
Option Explicit On

<Global.System.Serializable(),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("SetupDataSet"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema")>  _
Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Private _setupTable As SetupDataTable
    
    Private _payCodeTable As InvLocDataTable
    
    Private _reportTable As ReportDataTable
    
    Private _itemTable As ItemDataTable
    
    Private _customItemAttrTable As CustomItemAttrDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitializeTables
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.OnTablesCollectionChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.ApplyTableBindings(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.OnTablesCollectionChanged
            AddHandler Me.TableCollection.CollectionChanged, schemaChangedHandler1
            AddHandler Me.RelationCollection.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Setup")) Is Nothing) Then
                Me.Tables.Add(New SetupDataTable(ds.Tables("Setup")))
            End If
            If (Not (ds.Tables("CompInfo")) Is Nothing) Then
                Me.Tables.Add(New InvLocDataTable(ds.Tables("CompInfo")))
            End If
            If (Not (ds.Tables("Lines")) Is Nothing) Then
                Me.Tables.Add(New ReportDataTable(ds.Tables("Lines")))
            End If
            If (Not (ds.Tables("BankDraft")) Is Nothing) Then
                Me.Tables.Add(New ItemDataTable(ds.Tables("BankDraft")))
            End If
            If (Not (ds.Tables("CustomItemAttr")) Is Nothing) Then
                Me.Tables.Add(New CustomItemAttrDataTable(ds.Tables("CustomItemAttr")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.RefreshTables
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.OnTablesCollectionChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.RelationCollection.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SetupTable() As SetupDataTable
        Get
            Return Me._setupTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PayCodeTable() As InvLocDataTable
        Get
            Return Me._payCodeTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ReportTable() As ReportDataTable
        Get
            Return Me._reportTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ItemTable() As ItemDataTable
        Get
            Return Me._itemTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CustomItemAttrTable() As CustomItemAttrDataTable
        Get
            Return Me._customItemAttrTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property TableCollection() As Global.System.Data.DataTableCollection
        Get
            Return Me.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property RelationCollection() As Global.System.Data.DataRelationCollection
        Get
            Return Me.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitializeTables
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As SetupDataSet = CType(MyBase.Clone,SetupDataSet)
        cln.RefreshTables
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("Setup")) Is Nothing) Then
                Me.Tables.Add(New SetupDataTable(ds.Tables("Setup")))
            End If
            If (Not (ds.Tables("CompInfo")) Is Nothing) Then
                Me.Tables.Add(New InvLocDataTable(ds.Tables("CompInfo")))
            End If
            If (Not (ds.Tables("Lines")) Is Nothing) Then
                Me.Tables.Add(New ReportDataTable(ds.Tables("Lines")))
            End If
            If (Not (ds.Tables("BankDraft")) Is Nothing) Then
                Me.Tables.Add(New ItemDataTable(ds.Tables("BankDraft")))
            End If
            If (Not (ds.Tables("CustomItemAttr")) Is Nothing) Then
                Me.Tables.Add(New CustomItemAttrDataTable(ds.Tables("CustomItemAttr")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.RefreshTables
        Else
            Me.ReadXml(reader)
            Me.RefreshTables
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Sub RefreshTables()
        Me.ApplyTableBindings(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Sub ApplyTableBindings(ByVal initTable As Boolean)
        Me._setupTable = CType(MyBase.Tables("Setup"),SetupDataTable)
        If (initTable = true) Then
            If (Not (Me._setupTable) Is Nothing) Then
                Me._setupTable.InitVars
            End If
        End If
        Me._payCodeTable = CType(MyBase.Tables("CompInfo"),InvLocDataTable)
        If (initTable = true) Then
            If (Not (Me._payCodeTable) Is Nothing) Then
                Me._payCodeTable.InitVars
            End If
        End If
        Me._reportTable = CType(MyBase.Tables("Lines"),ReportDataTable)
        If (initTable = true) Then
            If (Not (Me._reportTable) Is Nothing) Then
                Me._reportTable.InitVars
            End If
        End If
        Me._itemTable = CType(MyBase.Tables("BankDraft"),ItemDataTable)
        If (initTable = true) Then
            If (Not (Me._itemTable) Is Nothing) Then
                Me._itemTable.InitVars
            End If
        End If
        Me._customItemAttrTable = CType(MyBase.Tables("CustomItemAttr"),CustomItemAttrDataTable)
        If (initTable = true) Then
            If (Not (Me._customItemAttrTable) Is Nothing) Then
                Me._customItemAttrTable.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitializeTables()
        Me.DataSetName = "Setup"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/Setup.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me._setupTable = New SetupDataTable()
        MyBase.Tables.Add(Me._setupTable)
        Me._payCodeTable = New InvLocDataTable()
        MyBase.Tables.Add(Me._payCodeTable)
        Me._reportTable = New ReportDataTable()
        MyBase.Tables.Add(Me._reportTable)
        Me._itemTable = New ItemDataTable()
        MyBase.Tables.Add(Me._itemTable)
        Me._customItemAttrTable = New CustomItemAttrDataTable()
        MyBase.Tables.Add(Me._customItemAttrTable)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSetup() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializePayCode() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeReport() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeItem() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeCustomItemAttr() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub OnTablesCollectionChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.RefreshTables
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Shared Function BuildComplexTypeSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As SetupDataSet = New SetupDataSet()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public NotInheritable Class CustomItemAttrDataTable
        Inherits Global.System.Data.TypedTableBase(Of CustomItemAttrRow)
        
        Private CustomItemAttrColumn01 As Global.System.Data.DataColumn
        
        Private CustomItemAttrColumn02 As Global.System.Data.DataColumn
        
        Private CustomItemAttrColumn03 As Global.System.Data.DataColumn
        
        Public Event RowChangingHandler As RowChangeEventHandler
        
        Public Event RowChangedHandler As RowChangeEventHandler
        
        Public Event RowDeletingHandler As RowChangeEventHandler
        
        Public Event RowDeletedHandler As RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CustomItemAttr"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CustomItemAttrDataTable = CType(MyBase.Clone,CustomItemAttrDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CustomItemAttrDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CustomItemAttrRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CustomItemAttrRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.RowChangedHandlerEvent) Is Nothing) Then
                RaiseEvent RowChangedHandler(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.RowChangingHandlerEvent) Is Nothing) Then
                RaiseEvent RowChangingHandler(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.RowDeletedHandlerEvent) Is Nothing) Then
                RaiseEvent RowDeletedHandler(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.RowDeletingHandlerEvent) Is Nothing) Then
                RaiseEvent RowDeletingHandler(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public NotInheritable Class PayCodeRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private _payCodeRow As PayCodeRow
        
        Private _action As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As PayCodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me._payCodeRow = row
            Me._action = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PayCodeRow2() As PayCodeRow
            Get
                Return Me._payCodeRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._action
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public NotInheritable Class CustomItemAttrRowChangeEventArgs
        Inherits Global.System.EventArgs
        
        Private _customItemAttrRow As CustomItemAttrRow
        
        Private _action As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As CustomItemAttrRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me._customItemAttrRow = row
            Me._action = action
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public NotInheritable Class SetupDataTable
        Inherits Global.System.Data.TypedTableBase(Of SetupRow)
        
        Private SetupColumn01 As Global.System.Data.DataColumn
        
        Private SetupColumn02 As Global.System.Data.DataColumn
        
        Private SetupColumn03 As Global.System.Data.DataColumn
        
        Private SetupColumn04 As Global.System.Data.DataColumn
        
        Private SetupColumn05 As Global.System.Data.DataColumn
        
        Private SetupColumn06 As Global.System.Data.DataColumn
        
        Private SetupColumn07 As Global.System.Data.DataColumn
        
        Private SetupColumn08 As Global.System.Data.DataColumn
        
        Private SetupColumn09 As Global.System.Data.DataColumn
        
        Private SetupColumn10 As Global.System.Data.DataColumn
        
        Private SetupColumn11 As Global.System.Data.DataColumn
        
        Private SetupColumn12 As Global.System.Data.DataColumn
        
        Private SetupColumn13 As Global.System.Data.DataColumn
        
        Private SetupColumn14 As Global.System.Data.DataColumn
        
        Private SetupColumn15 As Global.System.Data.DataColumn
        
        Private SetupColumn16 As Global.System.Data.DataColumn
        
        Private SetupColumn17 As Global.System.Data.DataColumn
        
        Private SetupColumn18 As Global.System.Data.DataColumn
        
        Private SetupColumn19 As Global.System.Data.DataColumn
        
        Private SetupColumn20 As Global.System.Data.DataColumn
        
        Private SetupColumn21 As Global.System.Data.DataColumn
        
        Private SetupColumn22 As Global.System.Data.DataColumn
        
        Private SetupColumn23 As Global.System.Data.DataColumn
        
        Private SetupColumn24 As Global.System.Data.DataColumn
        
        Private SetupColumn25 As Global.System.Data.DataColumn
        
        Private SetupColumn26 As Global.System.Data.DataColumn
        
        Private SetupColumn27 As Global.System.Data.DataColumn
        
        Private SetupColumn28 As Global.System.Data.DataColumn
        
        Private SetupColumn29 As Global.System.Data.DataColumn
        
        Private SetupColumn30 As Global.System.Data.DataColumn
        
        Private SetupColumn31 As Global.System.Data.DataColumn
        
        Private SetupColumn32 As Global.System.Data.DataColumn
        
        Private SetupColumn33 As Global.System.Data.DataColumn
        
        Private SetupColumn34 As Global.System.Data.DataColumn
        
        Private SetupColumn35 As Global.System.Data.DataColumn
        
        Private SetupColumn36 As Global.System.Data.DataColumn
        
        Private SetupColumn37 As Global.System.Data.DataColumn
        
        Private SetupColumn38 As Global.System.Data.DataColumn
        
        Private SetupColumn39 As Global.System.Data.DataColumn
        
        Private SetupColumn40 As Global.System.Data.DataColumn
        
        Private SetupColumn41 As Global.System.Data.DataColumn
        
        Private SetupColumn42 As Global.System.Data.DataColumn
        
        Private SetupColumn43 As Global.System.Data.DataColumn
        
        Private SetupColumn44 As Global.System.Data.DataColumn
        
        Private SetupColumn45 As Global.System.Data.DataColumn
        
        Private SetupColumn46 As Global.System.Data.DataColumn
        
        Private SetupColumn47 As Global.System.Data.DataColumn
        
        Private SetupColumn48 As Global.System.Data.DataColumn
        
        Private SetupColumn49 As Global.System.Data.DataColumn
        
        Private SetupColumn50 As Global.System.Data.DataColumn
        
        Private SetupColumn51 As Global.System.Data.DataColumn
        
        Private SetupColumn52 As Global.System.Data.DataColumn
        
        Private SetupColumn53 As Global.System.Data.DataColumn
        
        Private SetupColumn54 As Global.System.Data.DataColumn
        
        Private SetupColumn55 As Global.System.Data.DataColumn
        
        Private SetupColumn56 As Global.System.Data.DataColumn
        
        Private SetupColumn57 As Global.System.Data.DataColumn
        
        Private SetupColumn58 As Global.System.Data.DataColumn
        
        Private SetupColumn59 As Global.System.Data.DataColumn
        
        Private SetupColumn60 As Global.System.Data.DataColumn
        
        Private SetupColumn61 As Global.System.Data.DataColumn
        
        Private SetupColumn62 As Global.System.Data.DataColumn
        
        Private SetupColumn63 As Global.System.Data.DataColumn
        
        Private SetupColumn64 As Global.System.Data.DataColumn
        
        Private SetupColumn65 As Global.System.Data.DataColumn
        
        Private SetupColumn66 As Global.System.Data.DataColumn
        
        Private SetupColumn67 As Global.System.Data.DataColumn
        
        Private SetupColumn68 As Global.System.Data.DataColumn
        
        Private SetupColumn69 As Global.System.Data.DataColumn
        
        Private SetupColumn70 As Global.System.Data.DataColumn
        
        Private SetupColumn71 As Global.System.Data.DataColumn
        
        Private SetupColumn72 As Global.System.Data.DataColumn
        
        Private SetupColumn73 As Global.System.Data.DataColumn
        
        Private SetupColumn74 As Global.System.Data.DataColumn
        
        Private SetupColumn75 As Global.System.Data.DataColumn
        
        Private SetupColumn76 As Global.System.Data.DataColumn
        
        Private SetupColumn77 As Global.System.Data.DataColumn
        
        Private SetupColumn78 As Global.System.Data.DataColumn
        
        Private SetupColumn79 As Global.System.Data.DataColumn
        
        Private SetupColumn80 As Global.System.Data.DataColumn
        
        Private SetupColumn81 As Global.System.Data.DataColumn
        
        Private SetupColumn82 As Global.System.Data.DataColumn
        
        Private SetupColumn83 As Global.System.Data.DataColumn
        
        Private SetupColumn84 As Global.System.Data.DataColumn
        
        Private SetupColumn85 As Global.System.Data.DataColumn
        
        Private SetupColumn86 As Global.System.Data.DataColumn
        
        Private SetupColumn87 As Global.System.Data.DataColumn
        
        Private SetupColumn88 As Global.System.Data.DataColumn
        
        Private SetupColumn89 As Global.System.Data.DataColumn
        
        Private SetupColumn90 As Global.System.Data.DataColumn
        
        Private SetupColumn91 As Global.System.Data.DataColumn
        
        Private SetupColumn92 As Global.System.Data.DataColumn
        
        Private SetupColumn93 As Global.System.Data.DataColumn
        
        Private SetupColumn94 As Global.System.Data.DataColumn
        
        Private SetupColumn95 As Global.System.Data.DataColumn
        
        Private SetupColumn96 As Global.System.Data.DataColumn
        
        Private SetupColumn97 As Global.System.Data.DataColumn
        
        Private SetupColumn98 As Global.System.Data.DataColumn
        
        Private SetupColumn99 As Global.System.Data.DataColumn
        
        Private SetupColumn100 As Global.System.Data.DataColumn
        
        Private SetupColumn101 As Global.System.Data.DataColumn
        
        Private SetupColumn102 As Global.System.Data.DataColumn
        
        Private SetupColumn103 As Global.System.Data.DataColumn
        
        Private SetupColumn104 As Global.System.Data.DataColumn
        
        Private SetupColumn105 As Global.System.Data.DataColumn
        
        Private SetupColumn106 As Global.System.Data.DataColumn
        
        Private SetupColumn107 As Global.System.Data.DataColumn
        
        Private SetupColumn108 As Global.System.Data.DataColumn
        
        Private SetupColumn109 As Global.System.Data.DataColumn
        
        Private SetupColumn110 As Global.System.Data.DataColumn
        
        Private SetupColumn111 As Global.System.Data.DataColumn
        
        Private SetupColumn112 As Global.System.Data.DataColumn
        
        Private SetupColumn113 As Global.System.Data.DataColumn
        
        Private SetupColumn114 As Global.System.Data.DataColumn
        
        Private SetupColumn115 As Global.System.Data.DataColumn
        
        Private SetupColumn116 As Global.System.Data.DataColumn
        
        Private SetupColumn117 As Global.System.Data.DataColumn
        
        Private SetupColumn118 As Global.System.Data.DataColumn
        
        Private SetupColumn119 As Global.System.Data.DataColumn
        
        Private SetupColumn120 As Global.System.Data.DataColumn
        
        Private SetupColumn121 As Global.System.Data.DataColumn
        
        Private SetupColumn122 As Global.System.Data.DataColumn
        
        Private SetupColumn123 As Global.System.Data.DataColumn
        
        Private SetupColumn124 As Global.System.Data.DataColumn
        
        Private SetupColumn125 As Global.System.Data.DataColumn
        
        Private SetupColumn126 As Global.System.Data.DataColumn
        
        Private SetupColumn127 As Global.System.Data.DataColumn
        
        Private SetupColumn128 As Global.System.Data.DataColumn
        
        Private SetupColumn129 As Global.System.Data.DataColumn
        
        Private SetupColumn130 As Global.System.Data.DataColumn
        
        Public Event RowConstraintOne As SetupRowChangeEventHandler
        
        Public Event RowConstraintTwo As SetupRowChangeEventHandler
        
        Public Event RowConstraintThree As SetupRowChangeEventHandler
        
        Public Event RowConstraintFour As SetupRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Setup"
            Me.BeginInit
            Me.InitColumns
            Me.EndInit
        End Sub
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn01
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn02
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.SetupColumn03
            End Get
        End Property
    End Class
End Class
