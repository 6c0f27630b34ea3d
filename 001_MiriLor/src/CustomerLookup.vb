''' <summary>
''' Finds the store whose settings an order's location selects, in the store settings table
''' (DatabaseHelper.myConfigData.configTable: one row per store, cpstoreid and its inventory
''' location cpinvloc).
''' </summary>
Partial Public Class CustomerLookup
    Private Shared Function RowsAt(ByVal location As String) As List(Of DataRow)
        Dim found As New List(Of DataRow)
        For Each row As DataRow In DatabaseHelper.myConfigData.configTable.Rows
            If String.Equals(Trim(row("cpinvloc").ToString()), Trim(location), StringComparison.OrdinalIgnoreCase) Then found.Add(row)
        Next
        Return found
    End Function

    ' How many stores use this location: 0 unknown, 1 found, more than 1 ambiguous.
    Public Function fmq(ByVal location As String) As Integer
        Return RowsAt(location).Count
    End Function

    Public Function LocationExists(ByVal location As String) As Boolean
        Return fmq(location) > 0
    End Function

    ' The store id of the (first) store at this location, or Nothing.
    Public Function fmr(ByVal location As String) As String
        Dim found As List(Of DataRow) = RowsAt(location)
        If found.Count = 0 Then Return Nothing
        Return found(0)("cpstoreid").ToString()
    End Function

    ' True when the store has a settings row that ApplyConfigRow can copy.
    Public Function fmp(ByVal storeId As String) As Boolean
        If storeId Is Nothing Then Return False
        Return DatabaseHelper.myConfigData.configTable.SelectByCPSTOREID(storeId) IsNot Nothing
    End Function
End Class
