Option Strict Off
Option Explicit On

Partial Public Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SetupDataTable
        Inherits Global.System.Data.TypedTableBase(Of SetupRow)
        
        ''' <summary>
        ''' Every accessor from here to Column117 has the same shape. DebuggerNonUserCode makes the
        ''' debugger step over these getters when Just My Code is on. GeneratedCode marks them as
        ''' typed DataSet generator output, so analysis tools that honour that attribute skip them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column001() As Global.System.Data.DataColumn
            Get
                ' This returns the table's own DataColumn instance, not a copy and not a cell
                ' value. DataColumn is a reference type, so setting its properties changes the
                ' schema for every row and every caller. ReadOnly only stops the reference itself
                ' from being replaced.
                Return Me.Column001Field
            End Get
        End Property
        
        ''' <summary>
        ''' The enclosing table derives from TypedTableBase(Of SetupRow), so enumerating it or
        ''' querying it with LINQ yields SetupRow items with no Cast step.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column002() As Global.System.Data.DataColumn
            Get
                ' The getter does no check. If the field has not been assigned, it returns
                ' Nothing, and passing that to a row indexer fails instead of reading a value.
                Return Me.Column002Field
            End Get
        End Property
        
        ''' <summary>
        ''' Column003 is an instance property of the nested type SetupDataSet.SetupDataTable, so
        ''' code outside these classes can reach the column only through a table object. The class
        ''' offers no Shared path to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column003() As Global.System.Data.DataColumn
            Get
                ' Passing this object to DataRow.Item reads the cell by column identity, not by
                ' name. That lookup keeps working if ColumnName is changed, and it skips the
                ' string search that Columns("name") does.
                Return Me.Column003Field
            End Get
        End Property
        
        ''' <summary>
        ''' The Global prefix on the attribute names and on the return type resolves each name from
        ''' the root namespace. A project namespace or type that is itself called System therefore
        ''' cannot capture these references and change what they bind to.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column004() As Global.System.Data.DataColumn
            Get
                ' A DataColumn can belong to only one DataTable, so adding this instance to
                ' another table's Columns throws. To reuse the layout, clone or copy this table.
                Return Me.Column004Field
            End Get
        End Property
        
        ''' <summary>
        ''' Callers can write Column005 with or without the empty parentheses, and both forms run
        ''' this getter. The getter creates nothing and only reads the backing field, so repeated
        ''' calls yield one and the same object while that field is unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column005() As Global.System.Data.DataColumn
            Get
                ' A cell with no value holds DBNull.Value. Converting that implicitly to String or
                ' a number throws InvalidCastException at run time, so test DataRow.IsNull with
                ' this column first.
                Return Me.Column005Field
            End Get
        End Property
        
        ''' <summary>
        ''' Enumerating Columns visits the same DataColumn instances these accessors return. Inside
        ''' a For Each loop, a test such as c Is Column006 therefore picks out this column without
        ''' comparing names.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column006() As Global.System.Data.DataColumn
            Get
                ' Option Strict Off at the top of this file allows implicit narrowing and late
                ' binding. Type mistakes involving these members therefore surface at run time,
                ' not at compile time.
                Return Me.Column006Field
            End Get
        End Property
        
        ''' <summary>
        ''' Column007 and its neighbours are public instance properties, so reflection through
        ''' GetProperties lists them under their ColumnNNN names. Code that maps columns that way
        ''' gets these property names, not the ColumnName strings.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column007() As Global.System.Data.DataColumn
            Get
                ' The property name need not match the column's ColumnName. String lookups through
                ' Columns, and any stored schema, use ColumnName.
                Return Me.Column007Field
            End Get
        End Property
        
        ''' <summary>
        ''' Rows.Add with an array of values fills cells by Ordinal position, not through these
        ''' accessors. An array with more values than there are columns throws ArgumentException,
        ''' and a shorter array leaves the remaining cells at their defaults. The array order must
        ''' follow Column008.Ordinal and its neighbours, not the numbers in the property names.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column008() As Global.System.Data.DataColumn
            Get
                ' A DataTable is safe for concurrent reads only. Any write to rows or to a
                ' column's settings returned here needs the caller's own synchronisation.
                Return Me.Column008Field
            End Get
        End Property
        
        ''' <summary>
        ''' Calling SetOrdinal on a column can change Column009.Ordinal. ItemArray, integer indexes
        ''' and positional Rows.Add shift with it, while reads and writes through this object keep
        ''' reaching the same cells.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column009() As Global.System.Data.DataColumn
            Get
                ' Changing DataType on a returned column throws once the table holds rows. Schema
                ' changes made through these accessors must come before data is loaded.
                Return Me.Column009Field
            End Get
        End Property
        
        ''' <summary>
        ''' If Column010.ReadOnly is set to True, writing a cell through it on a row that already
        ''' belongs to the table throws ReadOnlyException. A column with a non-empty Expression also
        ''' reports ReadOnly as True.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column010() As Global.System.Data.DataColumn
            Get
                ' Setting Expression on a column such as this one makes it computed. Its cells are
                ' evaluated from the expression string, which names other columns by ColumnName,
                ' and values written per row are not accepted.
                Return Me.Column010Field
            End Get
        End Property
        
        ''' <summary>
        ''' With AllowDBNull set to False on Column011, adding a row whose cell in it is
        ''' DBNull.Value throws NoNullAllowedException. Storing DBNull.Value into that cell on a row
        ''' already in the table throws the same exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column011() As Global.System.Data.DataColumn
            Get
                ' Changing AllowDBNull from True to False throws if an existing row already holds
                ' DBNull.Value in this column, so that change has to come after those cells are
                ' filled.
                Return Me.Column011Field
            End Get
        End Property
        
        ''' <summary>
        ''' Setting Unique to True on Column012 adds a UniqueConstraint to the table, and the
        ''' assignment throws if rows already share a value here. While constraints are enforced, a
        ''' later duplicate write throws ConstraintException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column012() As Global.System.Data.DataColumn
            Get
                ' String comparisons for that unique check follow the table's CaseSensitive
                ' setting. With it False, the values "abc" and "ABC" count as duplicates and the
                ' second one is rejected.
                Return Me.Column012Field
            End Get
        End Property
        
        ''' <summary>
        ''' Putting Column013 into the table's PrimaryKey array sets its AllowDBNull to False. For a
        ''' one-column key it also sets Unique to True, so the rules for both properties then apply
        ''' to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column013() As Global.System.Data.DataColumn
            Get
                ' Rows.Find looks rows up by key values and throws MissingPrimaryKeyException when
                ' PrimaryKey is empty. Without a key, a lookup by this column has to go through
                ' Select or a loop.
                Return Me.Column013Field
            End Get
        End Property
        
        ''' <summary>
        ''' MaxLength limits String values in Column014, and its default of -1 means no limit. Once
        ''' a limit is set, storing a longer string through the column throws ArgumentException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column014() As Global.System.Data.DataColumn
            Get
                Return Me.Column014Field
            End Get
        End Property
        
        ''' <summary>
        ''' DefaultValue on Column015 fills the cell of rows created by NewRow. With no default set,
        ''' the cell starts as DBNull.Value unless AutoIncrement supplies a number.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column015() As Global.System.Data.DataColumn
            Get
                ' With AutoIncrement on, the first new row gets AutoIncrementSeed and later ones
                ' get the previous generated value plus AutoIncrementStep. For seed 1 and step 1,
                ' three rows added in order get 1, 2 and 3.
                Return Me.Column015Field
            End Get
        End Property
        
        ''' <summary>
        ''' Caption on Column016 defaults to ColumnName and is display metadata. Changing it alters
        ''' no row lookup, filter string or XML element name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column016() As Global.System.Data.DataColumn
            Get
                Return Me.Column016Field
            End Get
        End Property
        
        ''' <summary>
        ''' ColumnMapping on Column017 decides how WriteXml writes it: as an element, an attribute
        ''' or simple content. Hidden leaves the column out of the XML.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column017() As Global.System.Data.DataColumn
            Get
                ' In XML output, the element or attribute name comes from ColumnName. Characters
                ' not allowed in XML names, such as spaces, are written in escaped form and
                ' decoded when the XML is read back.
                Return Me.Column017Field
            End Get
        End Property
        
        ''' <summary>
        ''' Reading row(Column018) on a row whose RowState is Deleted throws
        ''' DeletedRowInaccessibleException. Passing DataRowVersion.Original as the second argument
        ''' reads the value the row had before Delete.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column018() As Global.System.Data.DataColumn
            Get
                ' Rows and For Each over the table still include Deleted rows until AcceptChanges
                ' runs. A loop that reads this column should test RowState first, or it meets that
                ' exception.
                Return Me.Column018Field
            End Get
        End Property
        
        ''' <summary>
        ''' An Added row has no Original version, so row(Column019, DataRowVersion.Original) throws
        ''' VersionNotFoundException until AcceptChanges runs.
        ''' row.HasVersion(DataRowVersion.Original) tests this first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column019() As Global.System.Data.DataColumn
            Get
                Return Me.Column019Field
            End Get
        End Property
        
        ''' <summary>
        ''' Reading row(Column020) with no version argument uses DataRowVersion.Default. That is the
        ''' Proposed value during an edit and the Current value otherwise.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column020() As Global.System.Data.DataColumn
            Get
                ' Asking for DataRowVersion.Proposed through this column outside a BeginEdit and
                ' EndEdit pair throws VersionNotFoundException, because no proposed value exists
                ' then.
                Return Me.Column020Field
            End Get
        End Property
        
        ''' <summary>
        ''' Between BeginEdit and EndEdit, a write through Column021 goes to the Proposed version.
        ''' CancelEdit drops it, and the Current value stays as it was.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column021() As Global.System.Data.DataColumn
            Get
                Return Me.Column021Field
            End Get
        End Property
        
        ''' <summary>
        ''' A write through Column022 to an Unchanged row sets RowState to Modified. GetChanges
        ''' includes that row until AcceptChanges or RejectChanges runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column022() As Global.System.Data.DataColumn
            Get
                ' RejectChanges puts the Original value back into this column on Modified rows and
                ' removes Added rows from the table.
                Return Me.Column022Field
            End Get
        End Property
        
        ''' <summary>
        ''' AcceptChanges copies the rows' Current values into their Original version and drops
        ''' Deleted rows. After that, Original reads through Column023 return the latest value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column023() As Global.System.Data.DataColumn
            Get
                Return Me.Column023Field
            End Get
        End Property
        
        ''' <summary>
        ''' ColumnChanging and ColumnChanged on the table pass the affected column in e.Column.
        ''' Comparing it with Is Column024 lets a handler react to this column alone, because
        ''' DataColumn has no value equality.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column024() As Global.System.Data.DataColumn
            Get
                ' In a ColumnChanging handler, e.ProposedValue can be replaced, and the
                ' replacement is what the row stores. An exception thrown from the handler
                ' propagates out of the write, so the value is not stored.
                Return Me.Column024Field
            End Get
        End Property
        
        ''' <summary>
        ''' After Columns.Remove(Column025), the column's Table becomes Nothing, yet this getter
        ''' still returns it. Passing it to a row indexer then throws ArgumentException, because the
        ''' column no longer belongs to the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column025() As Global.System.Data.DataColumn
            Get
                Return Me.Column025Field
            End Get
        End Property
        
        ''' <summary>
        ''' Columns.IndexOf(Column026) returns the column's Ordinal while it is in the collection
        ''' and -1 after removal. That gives a quick membership test for the object held here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column026() As Global.System.Data.DataColumn
            Get
                Return Me.Column026Field
            End Get
        End Property
        
        ''' <summary>
        ''' Renaming Column027 to a ColumnName that another column in the table already uses throws
        ''' DuplicateNameException. After a rename, string lookups resolve to the names the columns
        ''' carry at that point.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column027() As Global.System.Data.DataColumn
            Get
                Return Me.Column027Field
            End Get
        End Property
        
        ''' <summary>
        ''' Column028.ToString returns ColumnName when no Expression is set. Concatenating the
        ''' object into a string therefore prints the column's name, not a cell value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column028() As Global.System.Data.DataColumn
            Get
                ' The column exists apart from any rows, so this getter works on an empty table.
                ' Reading a cell through it needs a row.
                Return Me.Column028Field
            End Get
        End Property
        
        ''' <summary>
        ''' The LINQ extension row.Field(Of T)(Column029) turns DBNull.Value into Nothing when T is
        ''' a reference or Nullable type, so the IsNull test can be skipped there. For a
        ''' non-nullable value type such as Integer, it throws InvalidCastException on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column029() As Global.System.Data.DataColumn
            Get
                Return Me.Column029Field
            End Get
        End Property
        
        ''' <summary>
        ''' row.SetField(Of T)(Column030, value) stores DBNull.Value when value is Nothing and T is
        ''' a reference or Nullable type. It is the write-side counterpart of Field.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column030() As Global.System.Data.DataColumn
            Get
                Return Me.Column030Field
            End Get
        End Property
        
        ''' <summary>
        ''' A value written through Column031 is converted to the column's DataType. A value that
        ''' cannot convert, such as the string "abc" into an Int32 column, throws ArgumentException
        ''' naming the expected type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column031() As Global.System.Data.DataColumn
            Get
                ' A column whose DataType is Object stores values as given, with no conversion, so
                ' mixed types can end up in one such column.
                Return Me.Column031Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataType cannot be a Nullable type such as Nullable(Of Integer), and setting one throws.
        ''' Absent values in Column032 are kept as DBNull.Value instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column032() As Global.System.Data.DataColumn
            Get
                Return Me.Column032Field
            End Get
        End Property
        
        ''' <summary>
        ''' Select, DataView.RowFilter and DataView.Sort take column names inside strings and do not
        ''' accept this object. A ColumnName with spaces or special characters must be wrapped in
        ''' square brackets there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column033() As Global.System.Data.DataColumn
            Get
                ' A string literal in such a filter goes in single quotes with any embedded quote
                ' doubled. For example, the text it's is written as 'it''s'.
                Return Me.Column033Field
            End Get
        End Property
        
        ''' <summary>
        ''' A date compared against Column034 in a filter string goes between # signs rather than
        ''' quotes, as the filter syntax requires for dates.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column034() As Global.System.Data.DataColumn
            Get
                Return Me.Column034Field
            End Get
        End Property
        
        ''' <summary>
        ''' The LIKE operator in these filters accepts * or % as a wildcard at the start or end of
        ''' the pattern. A wildcard in the middle of the pattern throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column035() As Global.System.Data.DataColumn
            Get
                Return Me.Column035Field
            End Get
        End Property
        
        ''' <summary>
        ''' A DataRelation that pairs Column036 with a column in another table requires both to have
        ''' the same DataType. Creating the relation with mismatched types throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column036() As Global.System.Data.DataColumn
            Get
                Return Me.Column036Field
            End Get
        End Property
        
        ''' <summary>
        ''' When such a relation adds a ForeignKeyConstraint with Column037 on the parent side,
        ''' UpdateRule defaults to Cascade. Changing a parent value through this column then also
        ''' changes the matching child rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column037() As Global.System.Data.DataColumn
            Get
                Return Me.Column037Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataSet.Merge and DataTable.Merge pair incoming columns with Column038 by ColumnName, so
        ''' renaming the column changes which incoming data lands in it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column038() As Global.System.Data.DataColumn
            Get
                Return Me.Column038Field
            End Get
        End Property
        
        ''' <summary>
        ''' Data adapter column mappings, DataTable.Load from a data reader, and ReadXml also match
        ''' source fields to ColumnName. What fills Column039 depends on that name, not on this
        ''' property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column039() As Global.System.Data.DataColumn
            Get
                Return Me.Column039Field
            End Get
        End Property
        
        ''' <summary>
        ''' row.SetColumnError(Column040, text) attaches a message to this cell. HasErrors turns
        ''' True, GetColumnError reads the message back, and ClearErrors removes the row's errors.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column040() As Global.System.Data.DataColumn
            Get
                Return Me.Column040Field
            End Get
        End Property
        
        ''' <summary>
        ''' Between BeginLoadData and EndLoadData, notifications, index upkeep and constraints are
        ''' suspended. A constraint broken through Column041 during that span surfaces as
        ''' ConstraintException when EndLoadData runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column041() As Global.System.Data.DataColumn
            Get
                Return Me.Column041Field
            End Get
        End Property
        
        ''' <summary>
        ''' LoadDataRow takes values in Ordinal order, like Rows.Add. With a primary key set, it
        ''' updates a row whose key matches instead of adding a new one.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column042() As Global.System.Data.DataColumn
            Get
                Return Me.Column042Field
            End Get
        End Property
        
        ''' <summary>
        ''' row.ItemArray returns a new array of the row's values in Ordinal order. Changing an
        ''' element of that array leaves Column043's cell unchanged until the array is assigned
        ''' back.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column043() As Global.System.Data.DataColumn
            Get
                Return Me.Column043Field
            End Get
        End Property
        
        ''' <summary>
        ''' ExtendedProperties holds key and value pairs of metadata on the Column044 object.
        ''' WriteXmlSchema writes them into the schema alongside the column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column044() As Global.System.Data.DataColumn
            Get
                Return Me.Column044Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataTable.Copy and Clone build new DataColumn objects, so Column045 from this table
        ''' cannot index rows of the copy. The copy's own columns, found through its Columns
        ''' collection, have to be used there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column045() As Global.System.Data.DataColumn
            Get
                Return Me.Column045Field
            End Get
        End Property
        
        ''' <summary>
        ''' For a DateTime column, DateTimeMode on Column046 decides how values are stored and
        ''' serialized. The modes are Local, Utc, Unspecified and UnspecifiedLocal, and
        ''' UnspecifiedLocal is the default.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column046() As Global.System.Data.DataColumn
            Get
                Return Me.Column046Field
            End Get
        End Property
        
        ''' <summary>
        ''' Namespace and Prefix on Column047 affect the XML it writes. They play no part in row
        ''' indexing or in filters.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column047() As Global.System.Data.DataColumn
            Get
                Return Me.Column047Field
            End Get
        End Property
        
        ''' <summary>
        ''' A DataView over the table yields DataRowView items. drv.Row(Column048) reaches the same
        ''' cell as indexing the row directly, while drv(name) looks the column up by ColumnName.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column048() As Global.System.Data.DataColumn
            Get
                Return Me.Column048Field
            End Get
        End Property
        
        ''' <summary>
        ''' Sorting or filtering a DataView on Column049 builds an index over that column. Later
        ''' writes to the column keep the index current, which adds cost to bulk updates.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column049() As Global.System.Data.DataColumn
            Get
                Return Me.Column049Field
            End Get
        End Property
        
        ''' <summary>
        ''' While Column050 is in Columns, its Table property points back to this table, so code
        ''' given the column can still reach the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column050() As Global.System.Data.DataColumn
            Get
                Return Me.Column050Field
            End Get
        End Property
        
        ''' <summary>
        ''' Columns with the same ColumnName in two tables are still distinct DataColumn objects.
        ''' Column051 from one table cannot stand in for the matching column of another.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column051() As Global.System.Data.DataColumn
            Get
                Return Me.Column051Field
            End Get
        End Property
        
        ''' <summary>
        ''' A row from NewRow is Detached until Rows.Add. Uniqueness and AllowDBNull rules on
        ''' Column052 are checked when the row is added, not at the writes before that.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column052() As Global.System.Data.DataColumn
            Get
                Return Me.Column052Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataTable.Clear removes the rows but keeps the columns, so Column053 still works
        ''' afterwards. Schema changes such as a new DataType become possible again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column053() As Global.System.Data.DataColumn
            Get
                Return Me.Column053Field
            End Get
        End Property
        
        ''' <summary>
        ''' Cell values come back boxed, and Object.Equals on them compares type as well as value.
        ''' An Int32 5 and an Int64 5 are not equal, which matters when comparing Column054 with a
        ''' column of another type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column054() As Global.System.Data.DataColumn
            Get
                Return Me.Column054Field
            End Get
        End Property
        
        ''' <summary>
        ''' On a row where Column055 holds a value, TypeOf row(Column055) Is the column's DataType.
        ''' Otherwise the cell holds DBNull.Value, which TypeOf ... Is DBNull detects.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column055() As Global.System.Data.DataColumn
            Get
                Return Me.Column055Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataTable.Locale sets the culture used when strings in Column056 are compared for sorts,
        ''' filters and uniqueness.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column056() As Global.System.Data.DataColumn
            Get
                Return Me.Column056Field
            End Get
        End Property
        
        ''' <summary>
        ''' Writing through a DataRowView calls BeginEdit on the row first. Such a change to
        ''' Column057 therefore sits in the Proposed version until EndEdit is called on the view.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column057() As Global.System.Data.DataColumn
            Get
                Return Me.Column057Field
            End Get
        End Property
        
        ''' <summary>
        ''' row.IsNull has an overload that takes a DataRowVersion, so IsNull(Column058,
        ''' DataRowVersion.Original) tests the value from before the latest changes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column058() As Global.System.Data.DataColumn
            Get
                Return Me.Column058Field
            End Get
        End Property
        
        ''' <summary>
        ''' Filter strings can call IsNull(expression, replacement). IsNull([name], 0) = 0 then
        ''' matches rows whose cell in this column is DBNull.Value as well as rows holding 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column059() As Global.System.Data.DataColumn
            Get
                Return Me.Column059Field
            End Get
        End Property
        
        ''' <summary>
        ''' Columns.Remove throws if Column060 is part of a constraint or relation, or is named in
        ''' another column's Expression. Columns.CanRemove tests this beforehand.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column060() As Global.System.Data.DataColumn
            Get
                Return Me.Column060Field
            End Get
        End Property
        
        ''' <summary>
        ''' With AutoIncrement on and a seed and step of -1, new rows get -1, -2 and -3 in
        ''' Column061. These numbers do not collide with positive values loaded from elsewhere.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column061() As Global.System.Data.DataColumn
            Get
                Return Me.Column061Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataTable.Compute refers to columns by name in its expression string and returns Object.
        ''' An aggregate over no rows, for example Max on an empty table, gives DBNull.Value instead
        ''' of a number.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column062() As Global.System.Data.DataColumn
            Get
                Return Me.Column062Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataTable.CreateDataReader exposes the columns by Ordinal, and reader.GetOrdinal takes
        ''' the ColumnName. That name is the link from a reader field back to Column063.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column063() As Global.System.Data.DataColumn
            Get
                Return Me.Column063Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataView.ToTable with a list of column names builds a new table by name. Its distinct
        ''' option compares the values in the listed columns, including this one when it is named.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column064() As Global.System.Data.DataColumn
            Get
                Return Me.Column064Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column065() As Global.System.Data.DataColumn
            Get
                Return Me.Column065Field
            End Get
        End Property
        
        ''' <summary>
        ''' ColumnChanging and ColumnChanged fire on each write to a column. RowChanging and
        ''' RowChanged follow when the row change is committed, for example at EndEdit, so several
        ''' writes during one edit give one row event.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column066() As Global.System.Data.DataColumn
            Get
                Return Me.Column066Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column067() As Global.System.Data.DataColumn
            Get
                Return Me.Column067Field
            End Get
        End Property
        
        ''' <summary>
        ''' A DataView whose RowStateFilter is Deleted lists removed rows. Reading Column068 through
        ''' its DataRowView items returns the Original value instead of throwing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column068() As Global.System.Data.DataColumn
            Get
                Return Me.Column068Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column069() As Global.System.Data.DataColumn
            Get
                Return Me.Column069Field
            End Get
        End Property
        
        ''' <summary>
        ''' table.Select returns an array of the matching rows in the requested order. The array
        ''' does not follow later writes to Column070, though its elements are the same row objects
        ''' as in the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column070() As Global.System.Data.DataColumn
            Get
                Return Me.Column070Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column071() As Global.System.Data.DataColumn
            Get
                Return Me.Column071Field
            End Get
        End Property
        
        ''' <summary>
        ''' For a key made of several columns, Rows.Find takes an Object array in PrimaryKey order.
        ''' With a key of Column072 followed by another column, Find(New Object() {a, b}) matches a
        ''' in this column and b in the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column072() As Global.System.Data.DataColumn
            Get
                Return Me.Column072Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column073() As Global.System.Data.DataColumn
            Get
                Return Me.Column073Field
            End Get
        End Property
        
        ''' <summary>
        ''' row(Column074) and row(n) read the same cell when n equals Column074.Ordinal. The
        ''' integer form depends on column order, and the object form does not.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column074() As Global.System.Data.DataColumn
            Get
                Return Me.Column074Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column075() As Global.System.Data.DataColumn
            Get
                Return Me.Column075Field
            End Get
        End Property
        
        ''' <summary>
        ''' With EnforceConstraints False on the DataSet, unique and foreign key rules on Column076
        ''' are not checked. Setting it back to True checks the rows and throws ConstraintException
        ''' if one violates them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column076() As Global.System.Data.DataColumn
            Get
                Return Me.Column076Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column077() As Global.System.Data.DataColumn
            Get
                Return Me.Column077Field
            End Get
        End Property
        
        ''' <summary>
        ''' Delete on an Added row removes it from the table at once, because the row has no
        ''' Original version to keep. Its values in Column078 are then gone rather than kept as
        ''' deleted data.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column078() As Global.System.Data.DataColumn
            Get
                Return Me.Column078Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column079() As Global.System.Data.DataColumn
            Get
                Return Me.Column079Field
            End Get
        End Property
        
        ''' <summary>
        ''' Rows.Remove acts as Delete followed by AcceptChanges on that row. No Deleted record of
        ''' its Column080 value stays behind for RejectChanges or GetChanges.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column080() As Global.System.Data.DataColumn
            Get
                Return Me.Column080Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column081() As Global.System.Data.DataColumn
            Get
                Return Me.Column081Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column082() As Global.System.Data.DataColumn
            Get
                Return Me.Column082Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column083() As Global.System.Data.DataColumn
            Get
                Return Me.Column083Field
            End Get
        End Property
        
        ''' <summary>
        ''' table.GetErrors returns the rows whose HasErrors is True. That includes rows with a
        ''' message set on Column084 through SetColumnError.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column084() As Global.System.Data.DataColumn
            Get
                Return Me.Column084Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column085() As Global.System.Data.DataColumn
            Get
                Return Me.Column085Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column086() As Global.System.Data.DataColumn
            Get
                Return Me.Column086Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column087() As Global.System.Data.DataColumn
            Get
                Return Me.Column087Field
            End Get
        End Property
        
        ''' <summary>
        ''' WriteXmlSchema records the columns' DataType and writes minOccurs of 0 for columns whose
        ''' AllowDBNull is True. Column088's null rule therefore survives a schema round trip.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column088() As Global.System.Data.DataColumn
            Get
                Return Me.Column088Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column089() As Global.System.Data.DataColumn
            Get
                Return Me.Column089Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column090() As Global.System.Data.DataColumn
            Get
                Return Me.Column090Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column091() As Global.System.Data.DataColumn
            Get
                Return Me.Column091Field
            End Get
        End Property
        
        ''' <summary>
        ''' Unique on Column092 covers this one column. Uniqueness over a combination of columns
        ''' needs a UniqueConstraint built from an array of columns and added to Constraints.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column092() As Global.System.Data.DataColumn
            Get
                Return Me.Column092Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column093() As Global.System.Data.DataColumn
            Get
                Return Me.Column093Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column094() As Global.System.Data.DataColumn
            Get
                Return Me.Column094Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column095() As Global.System.Data.DataColumn
            Get
                Return Me.Column095Field
            End Get
        End Property
        
        ''' <summary>
        ''' CaseSensitive also governs string comparisons in Select and RowFilter on Column096. With
        ''' it False, a filter for 'abc' matches a cell holding ABC.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column096() As Global.System.Data.DataColumn
            Get
                Return Me.Column096Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column097() As Global.System.Data.DataColumn
            Get
                Return Me.Column097Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column098() As Global.System.Data.DataColumn
            Get
                Return Me.Column098Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column099() As Global.System.Data.DataColumn
            Get
                Return Me.Column099Field
            End Get
        End Property
        
        ''' <summary>
        ''' Sort strings list bracketed column names, each followed by ASC or DESC and separated by
        ''' commas. For example, [a] ASC, [b] DESC orders by a first and then by b within equal
        ''' values of a.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column100() As Global.System.Data.DataColumn
            Get
                Return Me.Column100Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column101() As Global.System.Data.DataColumn
            Get
                Return Me.Column101Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column102() As Global.System.Data.DataColumn
            Get
                Return Me.Column102Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column103() As Global.System.Data.DataColumn
            Get
                Return Me.Column103Field
            End Get
        End Property
        
        ''' <summary>
        ''' DataView.Find and FindRows search by the view's Sort columns. To look rows up by the
        ''' value in Column104, the view must first be sorted on that column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column104() As Global.System.Data.DataColumn
            Get
                Return Me.Column104Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column105() As Global.System.Data.DataColumn
            Get
                Return Me.Column105Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column106() As Global.System.Data.DataColumn
            Get
                Return Me.Column106Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column107() As Global.System.Data.DataColumn
            Get
                Return Me.Column107Field
            End Get
        End Property
        
        ''' <summary>
        ''' PrimaryKey accepts columns of its own table. Putting a column such as Column108 into the
        ''' PrimaryKey array of a different table throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column108() As Global.System.Data.DataColumn
            Get
                Return Me.Column108Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column109() As Global.System.Data.DataColumn
            Get
                Return Me.Column109Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column110() As Global.System.Data.DataColumn
            Get
                Return Me.Column110Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column111() As Global.System.Data.DataColumn
            Get
                Return Me.Column111Field
            End Get
        End Property
        
        ''' <summary>
        ''' Expression columns are recalculated when a column they name changes. A write through
        ''' Column112 can therefore change the values of computed columns in the same row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column112() As Global.System.Data.DataColumn
            Get
                Return Me.Column112Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column113() As Global.System.Data.DataColumn
            Get
                Return Me.Column113Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column114() As Global.System.Data.DataColumn
            Get
                Return Me.Column114Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column115() As Global.System.Data.DataColumn
            Get
                Return Me.Column115Field
            End Get
        End Property
        
        ''' <summary>
        ''' Merge with preserveChanges set to True keeps the current values already in Column116 for
        ''' matching rows. Incoming data then goes into the Original version rather than overwriting
        ''' them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column116() As Global.System.Data.DataColumn
            Get
                Return Me.Column116Field
            End Get
        End Property
        
        ''' <summary>
        ''' Column117's getter, like the others, reads its own field and depends on no other
        ''' accessor. Changing one of these properties leaves the results of the rest unaffected.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Column117() As Global.System.Data.DataColumn
            Get
                ' Column117 ends the sequence. Columns.Count can be larger if columns are added at
                ' run time, because such columns get no accessor in this class.
                Return Me.Column117Field
            End Get
        End Property
    End Class
    
End Class
