Option Strict Off
Option Explicit On

''' <summary>
''' The adapter plumbing of InsertTableAdapter that its other pieces use: the SqlDataAdapter that
''' ConfigureDataAdapter builds on first use, the connection (the program's database) and the
''' transaction its commands run in.
''' </summary>
Partial Public NotInheritable Class InsertTableAdapter

    Private _adapter As Global.System.Data.SqlClient.SqlDataAdapter

    Private _connection As Global.System.Data.SqlClient.SqlConnection

    Private _transaction As Global.System.Data.SqlClient.SqlTransaction

    Private Function AdapterAccessor() As Global.System.Data.SqlClient.SqlDataAdapter
        If (Me._adapter Is Nothing) Then
            Me.ConfigureDataAdapter()
        End If
        Return Me._adapter
    End Function

    Private Sub AdapterAccessor(ByVal value As Global.System.Data.SqlClient.SqlDataAdapter)
        Me._adapter = value
    End Sub

    Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            Return Me.AdapterAccessor()
        End Get
    End Property

    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            If (Me._connection Is Nothing) Then
                Me._connection = New Global.System.Data.SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
            End If
            Return Me._connection
        End Get
        Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
            Me._connection = value
            For Each command As Global.System.Data.SqlClient.SqlCommand In New Global.System.Data.SqlClient.SqlCommand() {Me.Adapter.InsertCommand, Me.Adapter.DeleteCommand, Me.Adapter.UpdateCommand}
                If (Not (command) Is Nothing) Then
                    command.Connection = value
                End If
            Next
        End Set
    End Property

    Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
        Get
            Return Me._transaction
        End Get
        Set(ByVal value As Global.System.Data.SqlClient.SqlTransaction)
            Me._transaction = value
            For Each command As Global.System.Data.SqlClient.SqlCommand In New Global.System.Data.SqlClient.SqlCommand() {Me.Adapter.InsertCommand, Me.Adapter.DeleteCommand, Me.Adapter.UpdateCommand}
                If (Not (command) Is Nothing) Then
                    command.Transaction = value
                End If
            Next
        End Set
    End Property

    Public Function UpdateRows(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(dataRows)
    End Function
End Class
