Imports System.IO

Partial Module DataAccess2

    ''' <summary>How a price or product run selects its rows: all of them, or only the changed ones.</summary>
    Public Enum RunMode
        Initial = 0
        anytime = 0
        Update = 1
        onDemand = 1
    End Enum

    ''' <summary>The settings, under the name some files use for them.</summary>
    Public ReadOnly Property ApiSettings() As AppConfig
        Get
            Return Config
        End Get
    End Property

    Public Property LockFilePath() As String
        Get
            Return LockPath
        End Get
        Set(ByVal value As String)
            LockPath = value
        End Set
    End Property

    Public Property SyncFilePath() As String
        Get
            Return MarkerPath
        End Get
        Set(ByVal value As String)
            MarkerPath = value
        End Set
    End Property

    ''' <summary>
    ''' Finds the entries of the id wherever they stand: the pending ones, then the completed ones
    ''' (both tables have the same name and columns).
    ''' </summary>
    Public Function FindEntries(ByVal entryId As Long) As DataTable
        Dim found As DataTable = GetPendingEntries(entryId)
        found.Merge(GetCompletedEntries(entryId))
        Return found
    End Function

    ' The names below are the ones callers use for functions this module holds under another name.

    Public Function CleanText(ByVal value As String) As String
        Return getcleanstring(value)
    End Function

    Public Function Sanitize(ByVal value As String) As String
        Return getcleanstring(value)
    End Function

    Public Function GetItemPrice(ByVal item As String, ByVal group As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal fieldName As String) As Decimal
        Return GetAmountWithFallback(item, group, code1, code2, code3, fieldName)
    End Function

    Public Function GetPriceByCodes(ByVal item As String, ByVal group As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal fieldName As String) As Decimal
        Return GetAlternateAmountWithFallback(item, group, code1, code2, code3, fieldName)
    End Function

    Public Function LoadAmounts(ByVal item As String, ByVal group As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String) As AmountHolder
        Return GetPeriodMetricsWithFallback(item, group, code1, code2, code3)
    End Function

    Public Function LoadAmountHolder(ByVal item As String, ByVal group As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String) As AmountHolder
        Return GetPeriodMetricsWithFallback(item, group, code1, code2, code3)
    End Function

    Public Function LoadDescriptions(ByVal item As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String) As ServiceCredentials
        Return GetServiceCredentials(item, code1, code2, code3)
    End Function

    Public Function GetQuantityByCodes(ByVal item As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String) As Integer
        Return CountCodeMatches(item, code1, code2, code3)
    End Function

    Public Function GetQuantityByLocation(ByVal item As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal fieldName As String) As Integer
        Return CountFieldMatches(item, code1, code2, code3, fieldName)
    End Function

    Public Function GetQuantity(ByVal item As String) As Decimal
        Return getNextPriceOfferId(item)
    End Function

    Public Function GetSchemaVersion() As Integer
        Return ComputeDelayMilliseconds()
    End Function

    Public Function GetSettingValue(ByVal customerNumber As String) As String
        Return LookupDescription(customerNumber)
    End Function

    Public Function GetSettingLabel(ByVal customerNumber As String) As String
        Return LookupCode(customerNumber)
    End Function

    Public Function GetOptionalValue(ByVal value As String) As String
        Return LookupTitle(value)
    End Function

    Public Function ExecuteScalarWithRetry(ByVal value As String) As String
        Return FetchScalarText(value)
    End Function

    Public Function LogInvalidPrefix(ByVal item As String) As Boolean
        Return HasPendingItem(item)
    End Function

    Public Function GetTotalByKey(ByVal key As String) As Integer
        Return GetCountByKey(key)
    End Function

    ''' <summary>
    ''' True when MailAddress can parse the text. A format error, Nothing or an empty text gives
    ''' False.
    ''' </summary>
    Public Function IsValidEmail(ByVal email As String) As Boolean
        Try
            Dim address As New Net.Mail.MailAddress(email)
            Return True
        Catch fe As FormatException
            Return False
        Catch ae As ArgumentException
            Return False
        End Try
    End Function

    Public Function MatchesPattern(ByVal email As String) As Boolean
        Return IsValidEmail(email)
    End Function

    ''' <summary>
    ''' The unit price after the line's coupon: the coupon is shared over the line in proportion to
    ''' the line amount, so a 10.00 coupon on a 40.00 line of 20.00 units gives 15.00.
    ''' </summary>
    Public Function CalculateNetAmount(ByVal lineAmount As Decimal, ByVal couponAmount As Decimal, ByVal unitPrice As Decimal) As Decimal
        Return Math.Round(unitPrice * (lineAmount - Math.Abs(couponAmount)) / lineAmount, 2)
    End Function

    ''' <summary>
    ''' Deletes the file when it exists: up to 20 attempts, 10 seconds apart. The last failure is
    ''' logged as CRITICAL and the file stays; the caller is not told.
    ''' </summary>
    Public Sub DeleteFileWithRetry(ByVal filePath As String)
        If File.Exists(filePath) Then
            For attempt As Integer = 1 To 20
                Try
                    File.Delete(filePath)
                Catch ex As Exception
                    If attempt = 20 Then
                        AppState.WriteLog(LogLevel.CRITICAL, "DeleteFileWithRetry", "Could not delete file, " & filePath & ", Error Message = " & ex.Message)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If
                    Continue For
                End Try
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes the files of the folder, then its empty sub-folders; the folder itself stays. The
    ''' first file or sub-folder that can't be deleted ends the clear without notice.
    ''' </summary>
    Public Sub ClearDirectory(ByVal folderPath As String)
        If Directory.Exists(folderPath) Then
            Try
                For Each filePath As String In Directory.GetFiles(folderPath)
                    File.Delete(filePath)
                Next
                For Each subFolder As String In Directory.GetDirectories(folderPath)
                    Directory.Delete(subFolder)
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the settings file again, so changed settings take effect without a restart, and puts the
    ''' stored database password, decrypted, in ConnectionSuffix (none stored: empty), as the service's
    ''' LoadSettings does: a password stored unencrypted is encrypted and saved first.
    ''' </summary>
    Public Sub LoadSettings()
        Config.Reload()
        Dim stored As String = CStr(Config.ReadSetting("password"))
        If String.IsNullOrEmpty(stored) Then
            ConnectionSuffix = ""
            Return
        End If
        Try
            ConnectionSuffix = DecryptIt(stored)
        Catch
            Config.SaveSettings(Config.GetServerName(), Config.GetUserName(), Config.GetDatabaseName(), EncryptIt(stored))
            ConnectionSuffix = stored
        End Try
    End Sub

    ''' <summary>
    ''' The two attributes of the options dialog ('Action On No Sale' and 'Preorder Available') must
    ''' be mapped to separate attributes.
    ''' </summary>
    Public Function ValidateCredentials(ByVal firstAttribute As String, ByVal secondAttribute As String) As Boolean
        Return firstAttribute <> secondAttribute
    End Function

    Public Function EncodePassword(ByVal password As String) As String
        Return EncryptIt(password)
    End Function
End Module

''' <summary>The version of the .NET runtime the program runs on.</summary>
Public Module FrameworkVersion
    Public Function GetFrameworkVersion() As String
        Return System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion()
    End Function
End Module
