' Statements from the program's own SQL, sent through System.Data.SqlClient to the SQL Server stand-in.
Imports System.Data.SqlClient

Namespace Tests
    Public Class SqlServerTests
        ' OrderSyncJob.SetOrderSyncDate, CountRowsForOrder and MarkOrderProcessed: insert, count, update.
        <Fact>
        Public Sub ProcessedOrderIsCountedAndMarked()
            Using host As New SqlServerHost(), conn As New SqlConnection(host.ConnectionString("MRCPI"))
                conn.Open()
                Dim insert As New SqlCommand("insert into integrator_orders_processed (order_id, created_date) values (@order_id, @created_date)", conn)
                insert.Parameters.AddWithValue("@order_id", 1001L)
                insert.Parameters.AddWithValue("@created_date", New DateTime(2026, 12, 14, 10, 30, 0))
                Assert.Equal(1, insert.ExecuteNonQuery())

                Dim count As New SqlCommand("select Count(*) from integrator_orders_processed where order_id = @order_id", conn)
                count.Parameters.AddWithValue("@order_id", 1001L)
                Assert.Equal(1, CInt(count.ExecuteScalar()))

                Dim mark As New SqlCommand("update integrator_orders_processed set status = 1 where order_id = @order_id", conn)
                mark.Parameters.AddWithValue("@order_id", 1002L)
                Assert.Equal(0, mark.ExecuteNonQuery())
                mark.Parameters("@order_id").Value = 1001L
                Assert.Equal(1, mark.ExecuteNonQuery())

                Using reader = New SqlCommand("select order_id, created_date, status from integrator_orders_processed", conn).ExecuteReader()
                    Assert.True(reader.Read())
                    Assert.Equal(1001, reader.GetInt32(0))
                    Assert.Equal(New DateTime(2026, 12, 14, 10, 30, 0), reader.GetDateTime(1))
                    Assert.Equal(1, reader("status"))
                    Assert.False(reader.Read())
                End Using
            End Using
        End Sub

        ' OrderSyncJob.PurgeStagingData drops the table; the next count fails as on SQL Server.
        <Fact>
        Public Sub CountAfterDropRaisesInvalidObject()
            Using host As New SqlServerHost(), conn As New SqlConnection(host.ConnectionString("MRCPI"))
                conn.Open()
                Call New SqlCommand("Drop table integrator_orders_processed", conn).ExecuteScalar()
                Dim count As New SqlCommand("select Count(*) from integrator_orders_processed where order_id = @order_id", conn)
                count.Parameters.AddWithValue("@order_id", 1L)
                Dim failure = Assert.Throws(Of SqlException)(Function() count.ExecuteScalar())
                Assert.Equal(208, failure.Number)
            End Using
        End Sub
    End Class
End Namespace
