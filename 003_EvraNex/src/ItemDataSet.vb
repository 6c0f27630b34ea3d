''' <summary>
''' The item list that hn.LoadItems fills and RefreshStaleItems reads: one table with the item's id, path
''' and date of last update, under the hidden names the callers read.
''' </summary>
Public Class ItemDataSet
    Inherits DataSet

    Public Sub New()
        Dim items As DataTable = Tables.Add(ah.xn(1838439421))
        items.Columns.Add(ah.xn(1838437825), GetType(String))
        items.Columns.Add(ah.xn(1838439398), GetType(String))
        items.Columns.Add(ah.xn(1838439385), GetType(Date))
    End Sub
End Class
