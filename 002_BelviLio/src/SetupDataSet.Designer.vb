Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlRootAttribute("SetupDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Private _setupTable As SetupDataTable
    
    Private _payCodeTable As InvLocDataTable
    
    Private _itemTable As ShipCodeDataTable
    
    Private _configTable As ConfigDataTable
    
    Private _customItemAttrTable As CustomItemAttrDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.OnTablesChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.RefreshTableFields(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.OnTablesChanged
            AddHandler Me.TableCollection.CollectionChanged, schemaChangedHandler1
            AddHandler Me.RelationCollection.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue(StringTable.GetString(-1302959190), GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables(StringTable.GetString(-1302962458))) Is Nothing) Then
                MyBase.Tables.Add(New SetupDataTable(ds.Tables(StringTable.GetString(-1302962458))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302976391))) Is Nothing) Then
                MyBase.Tables.Add(New InvLocDataTable(ds.Tables(StringTable.GetString(-1302976391))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302985961))) Is Nothing) Then
                MyBase.Tables.Add(New ShipCodeDataTable(ds.Tables(StringTable.GetString(-1302985961))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302976427))) Is Nothing) Then
                MyBase.Tables.Add(New ConfigDataTable(ds.Tables(StringTable.GetString(-1302976427))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302976177))) Is Nothing) Then
                MyBase.Tables.Add(New CustomItemAttrDataTable(ds.Tables(StringTable.GetString(-1302976177))))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.MarkTablesChanged
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.OnTablesChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.RelationCollection.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Setup() As SetupDataTable
        Get
            Return Me._setupTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PayCode() As InvLocDataTable
        Get
            Return Me._payCodeTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Item() As ShipCodeDataTable
        Get
            Return Me._itemTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Config() As ConfigDataTable
        Get
            Return Me._configTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CustomItemAttr() As CustomItemAttrDataTable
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
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property RelationCollection() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As SetupDataSet = CType(MyBase.Clone,SetupDataSet)
        cln.MarkTablesChanged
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
            If (Not (ds.Tables(StringTable.GetString(-1302962458))) Is Nothing) Then
                MyBase.Tables.Add(New SetupDataTable(ds.Tables(StringTable.GetString(-1302962458))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302976391))) Is Nothing) Then
                MyBase.Tables.Add(New InvLocDataTable(ds.Tables(StringTable.GetString(-1302976391))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302985961))) Is Nothing) Then
                MyBase.Tables.Add(New ShipCodeDataTable(ds.Tables(StringTable.GetString(-1302985961))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302976427))) Is Nothing) Then
                MyBase.Tables.Add(New ConfigDataTable(ds.Tables(StringTable.GetString(-1302976427))))
            End If
            If (Not (ds.Tables(StringTable.GetString(-1302976177))) Is Nothing) Then
                MyBase.Tables.Add(New CustomItemAttrDataTable(ds.Tables(StringTable.GetString(-1302976177))))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.MarkTablesChanged
        Else
            Me.ReadXml(reader)
            Me.MarkTablesChanged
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
    Friend Sub MarkTablesChanged()
        Me.RefreshTableFields(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Sub RefreshTableFields(ByVal initTable As Boolean)
        Me._setupTable = CType(MyBase.Tables(StringTable.GetString(-1302962458)),SetupDataTable)
        If (initTable = true) Then
            If (Not (Me._setupTable) Is Nothing) Then
                Me._setupTable.InitVars
            End If
        End If
        Me._payCodeTable = CType(MyBase.Tables(StringTable.GetString(-1302976391)),InvLocDataTable)
        If (initTable = true) Then
            If (Not (Me._payCodeTable) Is Nothing) Then
                Me._payCodeTable.InitVars
            End If
        End If
        Me._itemTable = CType(MyBase.Tables(StringTable.GetString(-1302985961)),ShipCodeDataTable)
        If (initTable = true) Then
            If (Not (Me._itemTable) Is Nothing) Then
                Me._itemTable.BindColumns
            End If
        End If
        Me._configTable = CType(MyBase.Tables(StringTable.GetString(-1302976427)),ConfigDataTable)
        If (initTable = true) Then
            If (Not (Me._configTable) Is Nothing) Then
                Me._configTable.InitVars
            End If
        End If
        Me._customItemAttrTable = CType(MyBase.Tables(StringTable.GetString(-1302976177)),CustomItemAttrDataTable)
        If (initTable = true) Then
            If (Not (Me._customItemAttrTable) Is Nothing) Then
                Me._customItemAttrTable.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = StringTable.GetString(-1302986139)
        Me.Prefix = String.Empty
        Me.Namespace = StringTable.GetString(-1302986154)
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me._setupTable = New SetupDataTable()
        MyBase.Tables.Add(Me._setupTable)
        Me._payCodeTable = New InvLocDataTable()
        MyBase.Tables.Add(Me._payCodeTable)
        Me._itemTable = New ShipCodeDataTable()
        MyBase.Tables.Add(Me._itemTable)
        Me._configTable = New ConfigDataTable()
        MyBase.Tables.Add(Me._configTable)
        Me._customItemAttrTable = New CustomItemAttrDataTable()
        MyBase.Tables.Add(Me._customItemAttrTable)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSetupTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializePayCodeTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeItemTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeConfigTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeCustomItemAttrTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub OnTablesChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.MarkTablesChanged
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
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
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnAttrKey As Global.System.Data.DataColumn
        
        Private columnAttrVal As Global.System.Data.DataColumn
        
        Public Event CustomItemAttrRowChanging As RowChangeEventHandler
        
        Public Event CustomItemAttrRowChanged As RowChangeEventHandler
        
        Public Event CustomItemAttrRowDeleting As RowChangeEventHandler
        
        Public Event CustomItemAttrRowDeleted As RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = StringTable.GetString(-1302976177)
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
            If (Not (Me.CustomItemAttrRowChangedEvent) Is Nothing) Then
                RaiseEvent CustomItemAttrRowChanged(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CustomItemAttrRowChangingEvent) Is Nothing) Then
                RaiseEvent CustomItemAttrRowChanging(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CustomItemAttrRowDeletedEvent) Is Nothing) Then
                RaiseEvent CustomItemAttrRowDeleted(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CustomItemAttrRowDeletingEvent) Is Nothing) Then
                RaiseEvent CustomItemAttrRowDeleting(Me, New CustomItemAttrRowChangeEventArgs(CType(e.Row,CustomItemAttrRow), e.Action))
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
        
        Private _setupIdColumn As Global.System.Data.DataColumn
        
        Private _setupNameColumn As Global.System.Data.DataColumn
        
        Private columnCustomerIdFromAddress As Global.System.Data.DataColumn
        
        Private columnCustomerIdFromCardCode As Global.System.Data.DataColumn
        
        Private columnCustomerIdFromAddressSuffix As Global.System.Data.DataColumn
        
        Private columnCustomerIdFromCardCodeSuffix As Global.System.Data.DataColumn
        
        Private columnCustomerIdFromCardCodeAlerts As Global.System.Data.DataColumn
        
        Private columnSOAlerts As Global.System.Data.DataColumn
        
        Private columnPOAlerts As Global.System.Data.DataColumn
        
        Private columnCustomerEmail As Global.System.Data.DataColumn
        
        Private columnCustomerPhone As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderShipping As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderDiscount As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderSignUpFee As Global.System.Data.DataColumn
        
        Private columnSignUpFeeItemIsATaxableItem As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderTax As Global.System.Data.DataColumn
        
        Private columnGiftCardItemCode As Global.System.Data.DataColumn
        
        Private columnItemCodeForStoreCredit As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForCash As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForCreditCard As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForCheck As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForOrderDiscount As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForDefault As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForHouseCharge As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForStoreCredit As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForGiftCard As Global.System.Data.DataColumn
        
        Private columnDefaultPaycodeForPayPal As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderDeposit As Global.System.Data.DataColumn
        
        Private columnReferenceFieldFromCreditMemoForDiscount As Global.System.Data.DataColumn
        
        Private columnDefaultCPSchemaForOrder As Global.System.Data.DataColumn
        
        Private columnDefaultLocationCodeForOrder As Global.System.Data.DataColumn
        
        Private columnDefaultLocationCodeForStoreCreditAndRMA As Global.System.Data.DataColumn
        
        Private columnSkipOrderTenderVaidationIfNotOpen As Global.System.Data.DataColumn
        
        Private columnMapCashLibertyTranIdToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCashAK1ToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCashAP1ToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCreditCardNumberToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCreditCardAK1ToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCreditCardAP1ToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCheckBankNameToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCheckNumberToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCheckAK1ToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapCheckAP1ToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapStoreCreditNumberToSaleCode As Global.System.Data.DataColumn
        
        Private columnMapGiftTranIdToSaleCode As Global.System.Data.DataColumn
        
        Private columnDefaultCashCustomerIdForRoundingCorrection As Global.System.Data.DataColumn
        
        Private columnSearchFieldsForCC02Customers As Global.System.Data.DataColumn
        
        Private columnReturnItemHand As Global.System.Data.DataColumn
        
        Private columnDefaultCreditCardPaymentType As Global.System.Data.DataColumn
        
        Private columnDefaultCheckPaymentType As Global.System.Data.DataColumn
        
        Private columnDefaultMPSPaymentType As Global.System.Data.DataColumn
        
        Private columnDefaultCashTenderCode As Global.System.Data.DataColumn
        
        Private columnReferenceFieldForBirthDate As Global.System.Data.DataColumn
        
        Private columnOperationalNameForPriceCharge As Global.System.Data.DataColumn
        
        Private columnOperationalNameForTaxCharge As Global.System.Data.DataColumn
        
        Private columnOperationalNameForHandlingCharge As Global.System.Data.DataColumn
        
        Private columnISSalespersonSeparatedByComma As Global.System.Data.DataColumn
        
        Private columnCC20CPSalesRepAssignedOnStorecode As Global.System.Data.DataColumn
        
        Private columnCC20CPSalesRepAssignedOnCountry As Global.System.Data.DataColumn
        
        Private columnCC20CPSalesRepAssignedOnState As Global.System.Data.DataColumn
        
        Private columnCC20CPSalesRepAssignedOnCounty As Global.System.Data.DataColumn
        
        Private columnCC20CPSalesRepAssignedOnCity As Global.System.Data.DataColumn
        
        Private columnCC20CPSalesRepAssignedOnZipCode As Global.System.Data.DataColumn
        
        Private columnCC20IncludeOptionDayPhoneWithItemDescription As Global.System.Data.DataColumn
        
        Private columnAskConfirmationOnOrderDeposit As Global.System.Data.DataColumn
        
        Private columnIService_Setup As Global.System.Data.DataColumn
        
        Private columnIService_Username As Global.System.Data.DataColumn
        
        Private columnIService_Password As Global.System.Data.DataColumn
        
        Private columnIService_BaseUrl As Global.System.Data.DataColumn
        
        Private columnIService_EmployeeToken As Global.System.Data.DataColumn
        
        Private columnIService_PickupLocation_CP As Global.System.Data.DataColumn
        
        Private columnIService_Carrier_CP As Global.System.Data.DataColumn
        
        Private columnIService_ShipMethod_CP As Global.System.Data.DataColumn
        
        Private columnIService_AccountNo_CP As Global.System.Data.DataColumn
        
        Private columnMapProductIdToVPItemId As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderVATTax As Global.System.Data.DataColumn
        
        Private columnItemCodeForOrderDepositOnTaxCharge As Global.System.Data.DataColumn
        
        Private columnExcludedDepartmentsFromSummary As Global.System.Data.DataColumn
        
        Private columnAutomaticDistributeUnmatchedPOProducts As Global.System.Data.DataColumn
        
        Private columnSkipSetOnHold As Global.System.Data.DataColumn
        
        Private columnSOAttributeForPickUpLocation As Global.System.Data.DataColumn
        
        Private columnPOAttributeForPickUpLocation As Global.System.Data.DataColumn
        
        Private columnSOAttributeForPickupLocationReference1 As Global.System.Data.DataColumn
        
        Private columnIntegrationSetup As Global.System.Data.DataColumn
        
        Private columnCC20ServiceqaUsername As Global.System.Data.DataColumn
        
        Private columnCC20ServiceqaPassword As Global.System.Data.DataColumn
        
        Private columnCC20ServiceqaBaseUrl As Global.System.Data.DataColumn
        
        Private columnCC20ServiceqaEmployeeToken As Global.System.Data.DataColumn
        
        Private columnCustomerToSync As Global.System.Data.DataColumn
        
        Private columnQty As Global.System.Data.DataColumn
        
        Private columnSearchFieldForSendingItems As Global.System.Data.DataColumn
        
        Private columnReturnSerialItems As Global.System.Data.DataColumn
        
        Private columnItemDetailTableForSendingItems As Global.System.Data.DataColumn
        
        Private columnIncrementQtyForSendingItems As Global.System.Data.DataColumn
        
        Private columnConcatCustomCodeForSendingItems As Global.System.Data.DataColumn
        
        Private columnPreventPromotionWhenLoadingOrder As Global.System.Data.DataColumn
        
        Private columnTreatSFandSK_BackendSourcesAsPickup As Global.System.Data.DataColumn
        
        Private columnRefField As Global.System.Data.DataColumn
        
        Private columnTagSerial As Global.System.Data.DataColumn
        
        Private columnPrimaryRegister As Global.System.Data.DataColumn
        
        Private columnReturnItemStoreCode As Global.System.Data.DataColumn
        
        Private columnSOAttributeForGiftWrapPrice As Global.System.Data.DataColumn
        
        Private columnSOAttributeForGiftWrapCode As Global.System.Data.DataColumn
        
        Private columnGiftWrapItemCode As Global.System.Data.DataColumn
        
        Private columnCriteriaForCustomerWalkInDistinction As Global.System.Data.DataColumn
        
        Private columnDefaultWalkInCode As Global.System.Data.DataColumn
        
        Private columnWorkstation_PickUp As Global.System.Data.DataColumn
        
        Private columnWorkstation_Store As Global.System.Data.DataColumn
        
        Private columnWorkstation_Ship As Global.System.Data.DataColumn
        
        Private columnEnableQuotes_PickUp As Global.System.Data.DataColumn
        
        Private columnEnableQuotes_Store As Global.System.Data.DataColumn
        
        Private columnEnableQuotes_Ship As Global.System.Data.DataColumn
        
        Private columnInventorySource_PickUp As Global.System.Data.DataColumn
        
        Private columnInventorySource_Store As Global.System.Data.DataColumn
        
        Private columnInventorySource_Ship As Global.System.Data.DataColumn
        
        Private columnStoreCode_PickUp As Global.System.Data.DataColumn
        
        Private columnStoreCode_Store As Global.System.Data.DataColumn
        
        Private columnStoreCode_Ship As Global.System.Data.DataColumn
        
        Private columnShipCode_PickUp As Global.System.Data.DataColumn
        
        Private columnShipCode_Store As Global.System.Data.DataColumn
        
        Private columnShipCode_Ship As Global.System.Data.DataColumn
        
        Private columnShowPOUsingSerials_PickUp As Global.System.Data.DataColumn
        
        Private columnShowPOUsingSerials_Store As Global.System.Data.DataColumn
        
        Private columnShowPOUsingSerials_Ship As Global.System.Data.DataColumn
        
        Private columnResourceForSendORSCItems_PickUp As Global.System.Data.DataColumn
        
        Private columnResourceForSendORSCItems_Store As Global.System.Data.DataColumn
        
        Private columnResourceForSendORSCItems_Ship As Global.System.Data.DataColumn
        
        Private columnResourceForSendPUKPItems_PickUp As Global.System.Data.DataColumn
        
        Private columnResourceForSendPUKPItems_Store As Global.System.Data.DataColumn
        
        Private columnResourceForSendPUKPItems_Ship As Global.System.Data.DataColumn
        
        Public Event SetupRowChanging As ColumnChangeEventHandler
        
        Public Event SetupRowChanged As ColumnChangeEventHandler
        
        Public Event SetupRowDeleting As ColumnChangeEventHandler
        
        Public Event SetupRowDeleted As ColumnChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = StringTable.GetString(-1302962458)
            Me.BeginInit
            Me.InitializeColumns
            Me.InitVars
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
        Public ReadOnly Property SetupIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me._setupIdColumn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SetupNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me._setupNameColumn
            End Get
        End Property
        
    End Class
    
End Class
