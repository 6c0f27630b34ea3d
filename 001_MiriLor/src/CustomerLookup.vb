''' <summary>Finds store configurations (DatabaseHelper.myConfigData) by location and store.</summary>
Public Class CustomerLookup

    ''' <summary>Loads the store configuration file, if there is one; True when it loaded.</summary>
    Public Function ReadEntireConfig() As Boolean
        If Not DatabaseHelper.Config.myConfigFileExists() Then Return False
        Try
            Dim data As New ConfigDataSet
            data.ReadXml(ConfigDataSet.FilePath(), XmlReadMode.IgnoreSchema)
            DatabaseHelper.myConfigData = data
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Makes sure the configuration tables are there, loaded or empty.</summary>
    Public Sub LoadConfigTables()
        If DatabaseHelper.myConfigData Is Nothing Then DatabaseHelper.myConfigData = New ConfigDataSet
    End Sub

    ''' <summary>Loads the store configurations anew.</summary>
    Public Sub Refresh()
        If Not ReadEntireConfig() Then DatabaseHelper.myConfigData = New ConfigDataSet
    End Sub

    ''' <summary>How many store configurations have the given location.</summary>
    Public Function CountStores(ByVal location As String) As Integer
        LoadConfigTables()
        Return DatabaseHelper.myConfigData.configTable.SelectByLocation(location).Count
    End Function

    ''' <summary>The store id of the first configuration with the given location, or Nothing.</summary>
    Public Function GetStoreId(ByVal location As String) As String
        LoadConfigTables()
        Dim rows As List(Of ConfigDataSet.configRow) = DatabaseHelper.myConfigData.configTable.SelectByLocation(location)
        If rows.Count = 0 Then Return Nothing
        Return rows(0).cpstoreid
    End Function

    ''' <summary>True when the store has a configuration.</summary>
    Public Function IsStoreConfigured(ByVal storeId As String) As Boolean
        LoadConfigTables()
        Return DatabaseHelper.myConfigData.configTable.SelectByCPSTOREID(storeId) IsNot Nothing
    End Function

    Public Function LocationExists(ByVal location As String) As Boolean
        Return CountStores(location) > 0
    End Function

End Class
