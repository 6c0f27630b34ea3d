''' <summary>The customer rows that the contact export (ContactDataExport) reads and writes.</summary>
Namespace Records

    ''' <summary>A customer as read from the CLIENT table.</summary>
    Public Class RawRecord
        Public Property CustomerId As String
        Public Property Name As String
        Public Property TelephoneNo As String
        Public Property MobileNo As String
        Public Property AltName As String
        Public Property ContactFirstName As String
        Public Property FaxNo As String
        Public Property Contact As String
        Public Property Reference As String
    End Class

    ''' <summary>A customer as exported.</summary>
    Public Class ExportRecord
        Public Property CustomerId As String
        Public Property Name As String
        Public Property CustomerType As String
        Public Property TelephoneNo As String
        Public Property MobileNo As String
        Public Property FaxNo As String
        Public Property Website As String
        Public Property Reference As String
    End Class
End Namespace

''' <summary>The exported customers: one CUSTOMERS table.</summary>
Public Class ContactsDataSet
    Inherits DataSet

    Public Sub New()
        Dim customers As New DataTable("CUSTOMERS")
        For Each name As String In New String() {"CUSTOMER_ID", "NAME", "CUSTOMER_TYPE", "TELEPHONE_NO", "MOBILE_NO", "FAX_NO", "WEBSITE", "EBMS"}
            customers.Columns.Add(name)
        Next
        Tables.Add(customers)
    End Sub

    Public ReadOnly Property TableCollection() As DataTableCollection
        Get
            Return Tables
        End Get
    End Property
End Class
