''' <summary>
''' The registers (drawers) of the stores: the store configurations of the settings file, one for
''' each Setup row, with its store, station, drawer and location. Load copies them into
''' DataAccess2.Helper, where ArchiveService picks the one an order is booked to.
''' </summary>
Public Class CashDrawerSession

    ''' <summary>True when the settings file holds at least one store configuration.</summary>
    Public Function IsAvailable() As Boolean
        Return DataAccess2.ApiData IsNot Nothing AndAlso DataAccess2.ApiData.Setup.Rows.Count > 0
    End Function

    ''' <summary>Copies the Setup rows into DataAccess2.Helper.Configs.</summary>
    Public Sub Load()
        Dim configs As StoreDataSet.configDataTable = DataAccess2.Helper.Configs
        configs.Clear()
        Dim setup As SetupDataSet.SetupDataTable = DataAccess2.ApiData.Setup
        For Each source As SetupDataSet.SetupRow In setup.Rows
            Dim row As DataRow = configs.NewRow()
            For Each name As String In StoreDataSet.configDataTable.ColumnNames
                If setup.Columns.Contains(name) AndAlso Not source.IsNull(name) Then
                    row(name) = CStr(source(name))
                End If
            Next
            configs.Rows.Add(row)
        Next
    End Sub

    Private Function AtLocation(ByVal location As String) As List(Of StoreDataSet.configRow)
        If DataAccess2.Helper.Configs.Rows.Count = 0 Then
            Load()
        End If
        Return DataAccess2.Helper.Configs.Rows.Cast(Of StoreDataSet.configRow)().Where(Function(row) Trim(row.cpinvloc) = Trim(location)).ToList()
    End Function

    ''' <summary>True when a store configuration books to the location.</summary>
    Public Function IsAvailable(ByVal location As String) As Boolean
        Return CountDrawers(location) > 0
    End Function

    Public Function CountDrawers(ByVal location As String) As Integer
        Return AtLocation(location).Count
    End Function

    Public Function GetDrawerId(ByVal location As String) As String
        Return AtLocation(location).Select(Function(row) row.cpdrawerid).FirstOrDefault()
    End Function

    ''' <summary>True when a store configuration books to the drawer.</summary>
    Public Function IsDrawerOpen(ByVal drawerId As String) As Boolean
        Return Not String.IsNullOrEmpty(drawerId) AndAlso DataAccess2.Helper.Configs.Rows.Cast(Of StoreDataSet.configRow)().Any(Function(row) row.cpdrawerid = drawerId)
    End Function
End Class

Partial Module ArchiveService

    ''' <summary>Makes the store configuration of the drawer the current settings.</summary>
    Public Sub SelectDrawer(ByVal drawerId As String)
        For Each row As StoreDataSet.configRow In DataAccess2.Helper.Configs.Rows
            If row.cpdrawerid = drawerId Then
                GetConfigRowForname(row.keyname)
                Return
            End If
        Next
    End Sub

    ''' <summary>Makes the store configuration of the location the current settings.</summary>
    Public Sub SelectLocation(ByVal location As String)
        Dim session As New CashDrawerSession()
        Dim drawerId As String = session.GetDrawerId(location)
        If drawerId IsNot Nothing Then
            SelectDrawer(drawerId)
        End If
    End Sub
End Module
