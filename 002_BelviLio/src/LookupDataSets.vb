Imports System.Data.SqlClient

' The lookup DataSets and table adapters that only the form designers bind (combo boxes and grids).
' Each DataSet holds the table its form names as DataMember, with the columns the form names as
' DisplayMember, ValueMember or DataPropertyName. Each adapter fills the table it is given with a
' SELECT of that table's own columns from the table of the same name in the main database.
' The adapters that add nothing to LookupAdapter are its aliases in BelviLio.vbproj.

Public Class LookupSet
    Inherits DataSet

    Protected Function AddTable(ByVal name As String, ByVal ParamArray columns() As String) As DataTable
        Dim table As DataTable = Tables.Add(name)
        For Each column As String In columns
            table.Columns.Add(column)
        Next
        Return table
    End Function

End Class

Public Class LookupAdapter

    Public Property ClearBeforeFill As Boolean = True

    Public ReadOnly Property Connection As New SqlConnection

    Public Function Fill(ByVal dataTable As DataTable) As Integer
        Return Fill(dataTable, String.Empty)
    End Function

    Protected Function Fill(ByVal dataTable As DataTable, ByVal where As String, ByVal ParamArray parameters() As SqlParameter) As Integer
        Dim columns As New List(Of String)
        For Each column As DataColumn In dataTable.Columns
            columns.Add("[" & column.ColumnName & "]")
        Next
        Using command As New SqlCommand("SELECT " & String.Join(", ", columns) & " FROM [" & dataTable.TableName & "]" & where, Connection)
            command.Parameters.AddRange(parameters)
            If ClearBeforeFill Then
                dataTable.Clear()
            End If
            Using adapter As New SqlDataAdapter(command)
                Return adapter.Fill(dataTable)
            End Using
        End Using
    End Function

End Class

' SettingsForm
Public Class PayCodeSetupDataSet
    Inherits LookupSet
    Public ReadOnly Property PayCodeTable As DataTable = AddTable("Store", "Code")
End Class

' SettingsForm2
Public Class ShipViaDataSet
    Inherits LookupSet
    Public ReadOnly Property ShipViaTable As DataTable = AddTable("Code", "Code")
End Class

' SettingsForm3
Public Class LoyaltyDataSet
    Inherits LookupSet
    Public ReadOnly Property ProgramTable As DataTable = AddTable("Configs", "configName")
End Class

Public Class PayCodeDataSet
    Inherits LookupSet
    Public ReadOnly Property PayCodeTable As DataTable = AddTable("EventMonitorSources", "IdEventMonitorSource")
End Class

' SettingsForm4
Public Class CustomerDataSet
    Inherits LookupSet
    Public ReadOnly Property CustomerTable As DataTable = AddTable("grpJournal", "name")
End Class

' StoreSelectForm
Public Class StoreDataSet2
    Inherits LookupSet
    Public ReadOnly Property Stores As DataTable = AddTable("CPStore", "CPTerminal")
End Class

' RecordsForm
Public Class LogDataSet
    Inherits LookupSet
    Public ReadOnly Property IntegratorLogTable As DataTable = AddTable("TP_Users_", "NameLast", "NameFirst", "UsernameDomain", "Enabled", "Privileges")
End Class

' OrderConfirmationForm
Public Class OrderErrorDataSet
    Inherits LookupSet
    Public ReadOnly Property OrderErrorTable As DataTable = AddTable("PTrans", "OrderID")
End Class

' PageEditorForm
Public Class LocationDataSet
    Inherits LookupSet
    Public ReadOnly Property LocationTable As DataTable = AddTable("User", "id")
End Class

Public Class AppSettings
    Inherits LookupAdapter
End Class

' OptionsForm2
Public Class TaxCodeDataSet
    Inherits LookupSet
    Public ReadOnly Property TaxCodeTable As DataTable = AddTable("dtPriceBooks", "Price_Book_ID")
End Class

Public Class BranchUpdater
    Inherits LookupAdapter
End Class

Public Class SlsRepDataSet
    Inherits LookupSet
    Public ReadOnly Property SyUsrTable As DataTable = AddTable("SyUsrTable", "UserId")
End Class

Public Class TableAdapter3
    Inherits LookupAdapter
End Class

Public Class DrwDataSet
    Inherits LookupSet
    Public ReadOnly Property DrwTable As DataTable = AddTable("DrwTable", "DrawerId")
End Class

''' <summary>
''' Filters by workstation like its neighbour FilteredTableAdapter.FillByCode, which the form
''' calls with the same company code.
''' </summary>
Public Class CodeUpdater
    Inherits LookupAdapter
    Public Function FillByCode(ByVal dataTable As DataTable, ByVal Workstation As String) As Integer
        Return Fill(dataTable, " WHERE [Workstation] = @Workstation", New SqlParameter("@Workstation", Workstation))
    End Function
End Class

Public Class PayCodeDataSet3
    Inherits LookupSet
    Public ReadOnly Property PayCodeTable As DataTable = AddTable("dtPreorderAttributes", "Attribute_Name", "Attribute_Value")
End Class

Public Class ProviderUpdater
    Inherits LookupAdapter
End Class

Public Class LocalizationDataSet
    Inherits LookupSet
    Public ReadOnly Property LocTable As DataTable = AddTable("dtPreorderAttributes", "Attribute_Name", "Attribute_Value")
End Class

Public Class ChannelUpdater
    Inherits LookupAdapter
End Class

Public Class PayCodeDataSet4
    Inherits LookupSet
    Public ReadOnly Property PayCodes As DataTable = AddTable("dtPreorderAttributes", "Attribute_Name", "Attribute_Value")
End Class

Public Class AccountUpdater
    Inherits LookupAdapter
End Class

Public Class PayCodeDataSet2
    Inherits LookupSet
    Public ReadOnly Property PayCodeTable As DataTable = AddTable("dtPreorderAttributes", "Attribute_Name", "Attribute_Value")
End Class

Public Class ProductUpdater
    Inherits LookupAdapter
End Class

Public Class OverrideCodeDataSet
    Inherits LookupSet
    Public ReadOnly Property ReasonCodes As DataTable = AddTable("dtPreorderAttributes", "Attribute_Name", "Attribute_Value")
End Class

Public Class SupplierUpdater
    Inherits LookupAdapter
End Class

Public Class GfcCodeDataSet
    Inherits LookupSet
    Public ReadOnly Property CodeTable As DataTable = AddTable("dtPreorderAttributes", "Attribute_Name", "Attribute_Value")
End Class

Public Class ReportTableAdapter
    Inherits LookupAdapter
End Class
