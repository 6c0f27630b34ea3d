Imports System.IO

''' <summary>
''' The store configurations: one row a store in table "config" of StoreConfig.xml beside the
''' program, each holding the store's defaults that ApplyConfigRow copies into the settings.
''' </summary>
Public Class ConfigDataSet
    Inherits DataSet

    Public Shared ReadOnly ColumnNames As String() = {"cpstoreid", "cpstationid", "cpdrawerid", "cppayment", "cpliabilitypayment", "cpgcpayment", "cpslsrep", "cpcurncycod", "cptaxcod", "cpinvloc", "prc_ovrd_code", "cpgiftcardcod"}

    Public Shared Function FilePath() As String
        Return Path.Combine(DatabaseHelper.AppPath, "StoreConfig.xml")
    End Function

    Public Sub New()
        DataSetName = "StoreConfig"
        Dim table As New DataTable(ConfigStrings.configTableNames)
        For Each name As String In ColumnNames
            table.Columns.Add(name, GetType(String))
        Next
        Tables.Add(table)
    End Sub

    Public ReadOnly Property myConfigTables As DataTableCollection
        Get
            Return Tables
        End Get
    End Property

    Public ReadOnly Property configTable As configDataTable
        Get
            Return New configDataTable(Tables(ConfigStrings.configTableNames))
        End Get
    End Property

    Public Class configDataTable
        Private ReadOnly table As DataTable

        Public Sub New(ByVal source As DataTable)
            table = source
        End Sub

        ''' <summary>The rows whose column holds the given value (trimmed, case ignored).</summary>
        Private Function SelectWhere(ByVal column As String, ByVal value As String) As List(Of configRow)
            Dim result As New List(Of configRow)
            For Each row As DataRow In table.Rows
                If String.Equals(CStr(If(IsDBNull(row(column)), String.Empty, row(column))).Trim(), Trim(value), StringComparison.OrdinalIgnoreCase) Then result.Add(New configRow(row))
            Next
            Return result
        End Function

        ''' <summary>The row of the given store, or Nothing.</summary>
        Public Function SelectByCPSTOREID(ByVal storeId As String) As configRow
            Return SelectWhere("cpstoreid", storeId).FirstOrDefault()
        End Function

        ''' <summary>The rows whose location (cpinvloc) is the given one.</summary>
        Public Function SelectByLocation(ByVal location As String) As List(Of configRow)
            Return SelectWhere("cpinvloc", location)
        End Function
    End Class

    Public Class configRow
        Private ReadOnly row As DataRow

        Public Sub New(ByVal source As DataRow)
            row = source
        End Sub

        Private Function Field(ByVal name As String) As String
            If IsDBNull(row(name)) Then Return String.Empty
            Return CStr(row(name))
        End Function

        Public ReadOnly Property cpstoreid As String
            Get
                Return Field("cpstoreid")
            End Get
        End Property
        Public ReadOnly Property cpstationid As String
            Get
                Return Field("cpstationid")
            End Get
        End Property
        Public ReadOnly Property cpdrawerid As String
            Get
                Return Field("cpdrawerid")
            End Get
        End Property
        Public ReadOnly Property cppayment As String
            Get
                Return Field("cppayment")
            End Get
        End Property
        Public ReadOnly Property cpliabilitypayment As String
            Get
                Return Field("cpliabilitypayment")
            End Get
        End Property
        Public ReadOnly Property cpgcpayment As String
            Get
                Return Field("cpgcpayment")
            End Get
        End Property
        Public ReadOnly Property cpslsrep As String
            Get
                Return Field("cpslsrep")
            End Get
        End Property
        Public ReadOnly Property cpcurncycod As String
            Get
                Return Field("cpcurncycod")
            End Get
        End Property
        Public ReadOnly Property cptaxcod As String
            Get
                Return Field("cptaxcod")
            End Get
        End Property
        Public ReadOnly Property cpinvloc As String
            Get
                Return Field("cpinvloc")
            End Get
        End Property
        Public ReadOnly Property prc_ovrd_code As String
            Get
                Return Field("prc_ovrd_code")
            End Get
        End Property
        Public ReadOnly Property cpgiftcardcod As String
            Get
                Return Field("cpgiftcardcod")
            End Get
        End Property
    End Class

End Class

''' <summary>
''' Names and labels of the store configurations. The labels' wording is not known here, so each
''' holds its own name.
''' </summary>
Public Module ConfigStrings
    Public Const configTableNames As String = "config"
    Public Const SET_CONFIG_STORE As String = "SET_CONFIG_STORE"
    Public Const SET_CONFIG_STORE_NONE As String = "SET_CONFIG_STORE_NONE"
End Module
