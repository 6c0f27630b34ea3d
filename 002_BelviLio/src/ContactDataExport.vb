' Reads joined client and customer rows from SQL Server into a CUSTOMERS table, then writes that
' table as comma-separated text, with an optional path that zips the output and uploads it to a
' SOAP service. ExportContacts passes the data set from BuildContactDataSet to
' WriteRowsToTextFile. ExportAndZipRows creates the zip at DataAccess2.CounterFilePath, calls
' UploadZippedExport to read and send it, and then deletes it. Both writers overwrite
' DataAccess2.StateFilePath and report the outcome in a message box.
Imports System.IO
Imports System.Text
Imports BelviLio.MRCPAPIV2

Module ContactDataExport

    Public Sub ExportContacts()
        WriteRowsToTextFile(BuildContactDataSet())
    End Sub

    Public Function BuildContactDataSet() As DataSet
        Dim dsResults As New DataSet
        ' One RawRecord and one ExportRecord are reused for every row. Each field is reassigned on
        ' every pass, so no value carries over from the previous row.
        Dim raw As New Records.RawRecord
        Dim cust As New Records.ExportRecord
        Dim drCustomer As SqlClient.SqlDataReader
        Dim retVal As New ContactsDataSet

        Dim cnCrm As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmdCrm As New SqlClient.SqlCommand()

        cmdCrm.Connection = cnCrm

        ' The WHERE condition acts as an inner join, so only clients whose Acos matches a customer
        ' ACCOUNTNUM come back. The configured suffix is appended to every table name, including
        ' in the join columns.
        cmdCrm.CommandText = "SELECT * FROM CLIENT" & DataAccess2.Config.ClientTableSuffix() & ", CUSTTABLE" & DataAccess2.Config.CustomerTableSuffix() & " WHERE (CLIENT" & DataAccess2.Config.ClientTableSuffix() & ".Acos = CUSTTABLE" & DataAccess2.Config.CustomerTableSuffix() & ".ACCOUNTNUM)"
        Try
            cnCrm.Open()
            drCustomer = cmdCrm.ExecuteReader()
            With drCustomer
                'Build the Customer
                While .Read

                    ' ToString turns DBNull columns into empty strings, which the Len checks
                    ' further down rely on.
                    raw.CustomerId = drCustomer.Item("CustomerId").ToString
                    raw.Name = drCustomer.Item("Name").ToString
                    raw.TelephoneNo = drCustomer.Item("TelephoneNo").ToString
                    raw.MobileNo = drCustomer.Item("MobileNo").ToString
                    raw.AltName = drCustomer.Item("CLIENT_X").ToString
                    raw.ContactFirstName = drCustomer.Item("PRIMARYCONTACTFIRSTNAME").ToString
                    raw.FaxNo = drCustomer.Item("POTENTIAL").ToString
                    raw.Contact = drCustomer.Item("CONTACT").ToString
                    raw.Reference = drCustomer.Item("CLIENT_I").ToString

                    cust.CustomerId = raw.CustomerId
                    cust.Name = raw.Name
                    cust.CustomerType = "GB"
                    cust.TelephoneNo = raw.TelephoneNo
                    cust.MobileNo = raw.MobileNo
                    cust.FaxNo = raw.FaxNo
                    cust.Website = Nothing
                    cust.Reference = raw.Reference

                    'Add Customer
                    Dim dr As DataRow = retVal.TableCollection("CUSTOMERS").NewRow()
                    ' Both rows are created on every pass, but drCust is added only when the
                    ' contact test passes; otherwise it is dropped.
                    Dim drCust As DataRow = retVal.TableCollection("CUSTOMERS").NewRow()

                    dr("CUSTOMER_ID") = cust.CustomerId
                    dr("NAME") = cust.Name
                    dr("CUSTOMER_TYPE") = cust.CustomerType
                    dr("TELEPHONE_NO") = cust.TelephoneNo
                    dr("MOBILE_NO") = cust.MobileNo
                    dr("FAX_NO") = cust.FaxNo
                    dr("WEBSITE") = cust.Website
                    dr("EBMS") = cust.Reference

                    retVal.TableCollection("CUSTOMERS").Rows.Add(dr)

                    'Add Person
                    If Len(raw.ContactFirstName) > 0 And Len(raw.Contact) > 0 Then
                        drCust("CUSTOMER_ID") = cust.CustomerId
                        drCust("NAME") = cust.Name
                        drCust("CUSTOMER_TYPE") = cust.CustomerType
                        drCust("TELEPHONE_NO") = raw.ContactFirstName
                        drCust("MOBILE_NO") = Nothing
                        drCust("FAX_NO") = raw.Contact
                        drCust("WEBSITE") = cust.Website
                        drCust("EBMS") = cust.Reference

                        retVal.TableCollection("CUSTOMERS").Rows.Add(drCust)
                    End If


                End While
            End With
            cnCrm.Close()


        Catch myError As Exception
            ' On any failure the connection is closed and the error is logged under GetCustomers,
            ' then rethrown. The caller gets the original exception instead of a data set.
            cnCrm.Close()

            Dim errorLogger As New Logger
            Dim lge As New Logger.LogEntry()

            lge.SetValue(Now)
            lge.SetValue(LogLevel.ERRORS)
            lge.SetValue("GetCustomers")
            lge.SetMessage(myError.Message)
            errorLogger.Log(lge)
            Throw
        End Try

        Return retVal
    End Function


    Public Sub WriteRowsToTextFile(dsCust As DataSet)

        Dim sbData As New System.Text.StringBuilder("")

        For Each row As DataRow In dsCust.Tables("CUSTOMERS").Rows
            'Append the row comma delimited
            For Each field As Object In row.ItemArray
                ' Every field, including the last, gets a trailing comma, and DBNull becomes empty
                ' text. The Replace after the loop then turns that final comma into a line break,
                ' so the row ("C1", "Acme") becomes "C1,Acme," and then "C1,Acme" plus a newline.
                sbData.Append(field.ToString + ",")
            Next
            'Move next row
            sbData.Replace(",", vbNewLine, sbData.Length - 1, 1)

        Next


        Try
            ' False overwrites any existing file instead of appending to it.
            My.Computer.FileSystem.WriteAllText(DataAccess2.StateFilePath, sbData.ToString, False)
            MessageBox.Show("Data successfully exported to " & DataAccess2.StateFilePath)
        Catch
            ' Any write failure is reported only through this message box, and the exception
            ' itself is discarded.
            MessageBox.Show("Error exporting to file! Saving as [test.txt] in this folder....")
        End Try
    End Sub

    Public Sub ExportAndZipRows(dsCust As DataSet)

        'Folder to zip
        Dim sAPIExportPath As String = DataAccess2.AssemblyDirectory & "\NEWAPIEXPORT"
        ' The folder is emptied before each run because the whole folder is zipped below.
        DataAccess2.ClearDirectory(sAPIExportPath)

        Dim sbData As New System.Text.StringBuilder("")

        For Each row As DataRow In dsCust.Tables("CUSTOMERS").Rows
            'Append the row comma delimited
            For Each field As Object In row.ItemArray
                sbData.Append(field.ToString + ",")
            Next
            'Move next row
            sbData.Replace(",", vbNewLine, sbData.Length - 1, 1)

        Next


        My.Computer.FileSystem.WriteAllText(DataAccess2.StateFilePath, sbData.ToString, False)

        ' CreateFromDirectory throws if the zip already exists, which is why the zip is deleted
        ' after the upload. False places the folder's contents at the zip root without the folder
        ' name.
        System.IO.Compression.ZipFile.CreateFromDirectory(sAPIExportPath, DataAccess2.CounterFilePath, System.IO.Compression.CompressionLevel.Optimal, False)

        Dim sUpload As String = UploadZippedExport()
        ' UploadZippedExport returns Nothing only when reading or sending the zip throws, so that
        ' case shows "Upload failed."
        MessageBox.Show(If(sUpload, "Upload failed."))

        DataAccess2.DeleteFileWithRetry(DataAccess2.CounterFilePath)
    End Sub




    ''' <summary>
    ''' Sends the zip only after the service answers PONG to a ping. Returns the upload result text,
    ''' "File too large.", "Server not reachable.", or Nothing.
    ''' </summary>
    Public Function UploadZippedExport() As String
        Dim client As New MRCPIAPIV2SoapClient
        Dim sResult As String

        Dim v2ServiceUrl As String = DataAccess2.SettingsFilePath
        Dim v2Token As String = DataAccess2.Config.ApiToken()
        sResult = Nothing
        Dim ee As String

        ' Message text sent with the zip: the token, a line break, then a fixed sentence.
        ee = v2Token & vbCrLf & "This email is sent by CP Integrator"

        Try
            sResult = client.Ping(v2ServiceUrl, v2Token)
        Catch myError As Exception

            ' A failed ping leaves sResult as Nothing, which VB compares as an empty string. The
            ' PONG check then fails and the caller gets "Server not reachable."
            sResult = Nothing

            Dim errorLogger As New Logger

            Dim lge As New Logger.LogEntry()

            lge.SetValue(Now)
            lge.SetValue("SendAPIEmail")
            lge.SetValue(LogLevel.ERRORS)
            lge.SetMessage(myError.Message)
            errorLogger.Log(lge)
        End Try

        If (sResult = "PONG") Then
            Try
                Dim imageFileName As String = Path.GetFileName(DataAccess2.CounterFilePath)

                Dim zipInfo As New FileInfo(DataAccess2.CounterFilePath)
                Dim fileSize As Long = zipInfo.Length
                ' Floating division against decimal megabytes: 7,999,999 bytes gives 7.999999 and
                ' is sent, while 8,000,000 bytes gives exactly 8 and is refused.
                If zipInfo.Length / 1000000 < 8 Then
                    Dim zStream As New FileStream(DataAccess2.CounterFilePath, FileMode.Open, FileAccess.Read)
                    Dim zReader As New BinaryReader(zStream)
                    ' CInt cannot overflow here because the check above keeps the size below
                    ' 8,000,000 bytes.
                    Dim zBytes() As Byte = zReader.ReadBytes(CInt(fileSize))
                    zReader.Close()

                    Dim eResult As String = client.CustContactExportFileUpload(v2ServiceUrl, v2Token, zBytes, ee)

                    zStream.Close()
                    zStream.Dispose()

                    Return "Email upload result: " & eResult
                Else
                    Return "File too large."
                End If
            Catch myError As Exception
                sResult = Nothing
                Dim errorLogger As New Logger

                Dim lge As New Logger.LogEntry()

                lge.SetValue(Now)
                lge.SetValue("SendAPIEmail")
                lge.SetValue(LogLevel.ERRORS)
                lge.SetMessage(myError.Message)
                errorLogger.Log(lge)
            Finally
                ' Finally runs after both Return statements and after a logged error, so the
                ' client is closed once on every PONG path.
                CloseClient(client)
            End Try
        Else
            CloseClient(client)
            sResult = "Server not reachable."
        End If

        Return sResult
    End Function


End Module
