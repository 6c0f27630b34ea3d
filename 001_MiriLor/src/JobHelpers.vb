''' <summary>
''' Item keys with a unit suffix after a dot ("ITEM.CASE"): the part before and after the dot.
''' </summary>
Public Module PathHelpers
    Public Function HasDotSuffix(ByVal key As String) As Boolean
        Return InStr(key, ".") > 0
    End Function

    Public Function GetNameBeforeDot(ByVal key As String) As String
        If Not HasDotSuffix(key) Then Return key
        Return Left(key, InStr(key, ".") - 1)
    End Function

    Public Function GetTextAfterDot(ByVal key As String) As String
        If Not HasDotSuffix(key) Then Return String.Empty
        Return Mid(key, InStr(key, ".") + 1)
    End Function
End Module

''' <summary>
''' States of web addresses as the store keeps them: trimmed, upper case, and a full US state
''' name replaced by its two-letter postal code.
''' </summary>
Public Module AddressNormalizer
    Private ReadOnly StateCodes As New Dictionary(Of String, String) From {
        {"ALABAMA", "AL"}, {"ALASKA", "AK"}, {"ARIZONA", "AZ"}, {"ARKANSAS", "AR"}, {"CALIFORNIA", "CA"},
        {"COLORADO", "CO"}, {"CONNECTICUT", "CT"}, {"DELAWARE", "DE"}, {"DISTRICT OF COLUMBIA", "DC"},
        {"FLORIDA", "FL"}, {"GEORGIA", "GA"}, {"HAWAII", "HI"}, {"IDAHO", "ID"}, {"ILLINOIS", "IL"},
        {"INDIANA", "IN"}, {"IOWA", "IA"}, {"KANSAS", "KS"}, {"KENTUCKY", "KY"}, {"LOUISIANA", "LA"},
        {"MAINE", "ME"}, {"MARYLAND", "MD"}, {"MASSACHUSETTS", "MA"}, {"MICHIGAN", "MI"}, {"MINNESOTA", "MN"},
        {"MISSISSIPPI", "MS"}, {"MISSOURI", "MO"}, {"MONTANA", "MT"}, {"NEBRASKA", "NE"}, {"NEVADA", "NV"},
        {"NEW HAMPSHIRE", "NH"}, {"NEW JERSEY", "NJ"}, {"NEW MEXICO", "NM"}, {"NEW YORK", "NY"},
        {"NORTH CAROLINA", "NC"}, {"NORTH DAKOTA", "ND"}, {"OHIO", "OH"}, {"OKLAHOMA", "OK"}, {"OREGON", "OR"},
        {"PENNSYLVANIA", "PA"}, {"RHODE ISLAND", "RI"}, {"SOUTH CAROLINA", "SC"}, {"SOUTH DAKOTA", "SD"},
        {"TENNESSEE", "TN"}, {"TEXAS", "TX"}, {"UTAH", "UT"}, {"VERMONT", "VT"}, {"VIRGINIA", "VA"},
        {"WASHINGTON", "WA"}, {"WEST VIRGINIA", "WV"}, {"WISCONSIN", "WI"}, {"WYOMING", "WY"}}

    Public Function NormalizeState(ByVal state As String) As String
        If state Is Nothing Then Return Nothing
        Dim key As String = UCase(Trim(state))
        If StateCodes.ContainsKey(key) Then Return StateCodes(key)
        Return key
    End Function
End Module

''' <summary>
''' The store's own gift cards: a card is valid when its number is on file, and it covers an
''' amount when its balance is at least that amount. The card query is not in this program, so no
''' card is on file: each check logs that and answers no.
''' </summary>
Public Module GiftCardRules
    Public Function IsValidCard(ByVal cardNumber As String) As Boolean
        DatabaseHelper.LogUnknownQuery("GiftCardRules")
        Return False
    End Function

    Public Function HasBalance(ByVal cardNumber As String, ByVal amount As Decimal) As Boolean
        Return IsValidCard(cardNumber)
    End Function

    ' The gift card settings row the importer reads when it issues a new card (query not known here).
    Public Function LoadRules() As DataTable
        DatabaseHelper.LogUnknownQuery("LoadRules")
        Return New DataTable()
    End Function
End Module

''' <summary>
''' Gift cards of an outside provider: the provider is on when one is configured; its cards are
''' checked with the same rules as the store's own.
''' </summary>
Public Module ProductRules
    Public Function IsProviderEnabled(ByVal provider As String) As Boolean
        Return Len(Trim(provider)) > 0
    End Function

    Public Function IsValidCard(ByVal cardNumber As String) As Boolean
        Return GiftCardRules.IsValidCard(cardNumber)
    End Function

    Public Function HasBalance(ByVal cardNumber As String, ByVal amount As Decimal) As Boolean
        Return GiftCardRules.HasBalance(cardNumber, amount)
    End Function

    Public Function LoadRules() As DataTable
        Return GiftCardRules.LoadRules()
    End Function
End Module

''' <summary>
''' An order's info field holds key=value pairs, read by the desktop app's InfoFieldParser; the
''' table gets the two column names that the service's imports read.
''' </summary>
Public NotInheritable Class TableParser
    Public Shared Function ParseTable(ByVal text As String) As DataTable
        Dim table As DataTable = BelviLio.InfoFieldParser.Parse(text)
        table.Columns(0).ColumnName = StringLookup.xm(1624700747)
        table.Columns(1).ColumnName = StringLookup.xm(1624700731)
        Return table
    End Function
End Class

''' <summary>
''' Price overrides that the price check files when a limit is below the item's amount, and
''' updates or removes later: rows of tbIntBOMTemp under the key (Name) with the item
''' (FilesRecordID), the amount (NcountTemp) and the limit (BULKID). Each statement opens its own
''' connection on the alternate connection string; a failure is logged and swallowed, and
''' GetOverrideAmount then answers 0, as it does for a key with no row.
''' </summary>
Public Module PermissionGranter
    Public Sub AddOverride(ByVal key As String, ByVal item As String, ByVal amount As Decimal, ByVal limit As Decimal)
        RunOverrideStatement("AddOverride", "insert into tbIntBOMTemp (Name,FilesRecordID,NcountTemp,BULKID)values (@FileName,@RecordID,@RecordCount,@BulkID)", key, item, amount, limit)
    End Sub

    ''' <summary>Every row filed under the key gets the new amount and limit; no row is added.</summary>
    Public Sub UpdateOverride(ByVal key As String, ByVal item As String, ByVal amount As Decimal, ByVal limit As Decimal)
        RunOverrideStatement("UpdateOverride", "update tbIntBOMTemp set NcountTemp=@RecordCount,BULKID=@BulkID where Name=@FileName", key, item, amount, limit)
    End Sub

    ''' <summary>Removes the rows filed under the key.</summary>
    Public Sub RemoveOverride(ByVal key As String)
        RunOverrideStatement("RemoveOverride", "delete from tbIntBOMTemp where Name=@FileName", key)
    End Sub

    ''' <summary>Removes the rows of the item, whatever key they are filed under.</summary>
    Public Sub ClearOverride(ByVal key As String)
        RunOverrideStatement("ClearOverride", "delete from tbIntBOMTemp where FilesRecordID=@RecordID", key, key)
    End Sub

    Public Function GetOverrideAmount(ByVal key As String) As Decimal
        Return RunOverrideStatement("GetOverrideAmount", "select NcountTemp from tbIntBOMTemp where Name=@FileName", key)
    End Function

    Private Function RunOverrideStatement(ByVal source As String, ByVal sql As String, ByVal key As String, Optional ByVal item As String = "", Optional ByVal amount As Decimal = 0D, Optional ByVal limit As Decimal = 0D) As Decimal
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand(sql, connection)
        command.Parameters.AddWithValue("@FileName", key)
        command.Parameters.AddWithValue("@RecordID", item)
        command.Parameters.AddWithValue("@RecordCount", amount)
        command.Parameters.AddWithValue("@BulkID", limit)
        Dim result As Decimal = 0D
        Try
            connection.Open()
            ' A statement that gives no value, or a key with no row, answers Nothing: 0.
            result = CDec(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            DatabaseHelper.WriteLogEntry(LogLevel.ERRORS, source, ex.Message)
        End Try
        connection.Dispose()
        Return result
    End Function
End Module

''' <summary>
''' The file operations of the contact export, as My.Computer.FileSystem offers them.
''' </summary>
Public Module FileHelper
    Public ReadOnly Property FileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Get
            Return New Microsoft.VisualBasic.Devices.ServerComputer().FileSystem
        End Get
    End Property
End Module
