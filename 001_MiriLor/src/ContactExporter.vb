' Pulls customer rows due to open fourteen days from today out of SQL Server and turns them into
' CSV export rows. It then either saves the CSV locally or zips it and uploads it through a SOAP
' client. LoadContactData fills the Crm_exp table of a ContactDataSet, and WriteExportFile and
' ExportAndUploadArchive both read that table back into the same comma-separated layout under one
' header line. In ExportAndUploadArchive the CSV must be written and zipped before
' UploadContactExport runs, because the upload reads the zip at ContactZipPath. Query and upload
' failures are recorded through ActivityLogger entries.
Imports System.IO
Imports System.Text
Imports System.IO.Compression

Module ContactExporter
    Sub ExportContacts()
        ' LoadContactData rethrows any query failure, so no file is written when loading fails.
        WriteExportFile(LoadContactData())
    End Sub
    Function LoadContactData() As DataSet
        Dim olar As New DataSet
        Dim orli As RecordSet.PrimaryRecord
        Dim der As New RecordSet.SecondaryRecord
        orli = New RecordSet.PrimaryRecord
        Dim lira As SqlClient.SqlDataReader
        Dim rervs As DataRow
        Dim dervs As DataRow
        Dim ds As New ContactDataSet
        Dim oject As ActivityLogger.LogEntry
        Dim conn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        command.Connection = conn
        ' Keeps only customers whose intended_open_date equals today plus 14 days, as computed on
        ' the database server, narrowed further by the configured stage and by the clause held in
        ' Config.bac.
        command.CommandText =
            "select customer_no, cd.STAGE, postcode, surname, store_code, rv_datetime, intended_open_date from customer_detail cd" & DatabaseHelper.Config.bac & " And cd.STAGE = " & DatabaseHelper.Config.CustomerStage & " And intended_open_date = CAST(DATEADD(d, 14, GETDATE()) As date)"
        Try
            conn.Open()
            lira = command.ExecuteReader()

            With lira
                Do While .Read
                    ' der and orli are reused for every record, but each field is reassigned on
                    ' each pass before any row is built, so no value carries over from the
                    ' previous record.
                    der.Item1 = lira.Item("customer_no").ToString
                    der.Item2 = lira.Item("STAGE").ToString
                    der.Item3 = lira.Item("postcode").ToString
                    der.Item4 = lira.Item("surname").ToString
                    der.Item5 = lira.Item("store_code").ToString
                    der.Item6 = lira.Item("rv_datetime").ToString
                    der.Item7 = lira.Item(StringLookup.xm(1624752841)).ToString
                    der.Item8 = lira.Item("intended_open_date").ToString
                    der.Item9 = lira.Item(StringLookup.xm(1624757404)).ToString
                    orli.Value1 = der.Item1
                    orli.Value2 = der.Item2
                    orli.Value3 = "E"
                    orli.Value4 = der.Item3
                    orli.Value5 = der.Item4
                    orli.Value6 = der.Item7
                    orli.Value7 = Nothing
                    orli.Value8 = der.Item9
                    ' Two rows are created for each record, but the second is added only when the
                    ' condition below holds.
                    rervs = ds.TableCollection("Crm_exp").NewRow
                    dervs = ds.TableCollection("Crm_exp").NewRow
                    rervs("Cons_acc_no") = orli.Value1
                    rervs("Stage") = orli.Value2
                    rervs("Action") = orli.Value3
                    rervs("Postcode") = orli.Value4
                    rervs("Surname") = orli.Value5
                    rervs("Install_app_due") = orli.Value6
                    rervs("Attempt_Date") = orli.Value7
                    rervs("Consultant") = orli.Value8
                    ds.TableCollection("Crm_exp").Rows.Add(rervs)
                    ' A second row is added when both rv_datetime and intended_open_date are
                    ' non-empty. It puts rv_datetime in the Postcode column and intended_open_date
                    ' in Install_app_due, and leaves Surname empty. A NULL column gives an empty
                    ' string from ToString, so such a record gets no second row.
                    If Len(der.Item6) > 0 And Len(der.Item8) > 0 Then
                        dervs("Cons_acc_no") = orli.Value1
                        dervs("Stage") = orli.Value2
                        dervs("Action") = orli.Value3
                        dervs("Postcode") = der.Item6
                        dervs("Surname") = Nothing
                        dervs("Install_app_due") = der.Item8
                        dervs("Attempt_Date") = orli.Value7
                        dervs("Consultant") = orli.Value8
                        ds.TableCollection("Crm_exp").Rows.Add(dervs)
                    End If
                Loop
            End With
            conn.Close()
        Catch ex As Exception
            ' The connection is closed, the error is logged and then rethrown, so callers never
            ' receive a partly filled DataSet.
            conn.Close()

            Dim proj As New ActivityLogger
            oject = New ActivityLogger.LogEntry
            With oject
                .SetValue(DateAndTime.Now)
                .SetValue(MiriLor.LogLevel.ERRORS)
                .SetValue("MiriLor.Order_Import.Execute_Query")

                .SetMessage(ex.Message)
            End With
            proj.WriteEntry(oject)
            Throw
        End Try
        Return ds
    End Function

    Public Sub WriteExportFile(Msg As DataSet)
        ' When the table has no rows, only this header line is written.
        Dim sb As New StringBuilder("Cons Acc No,Stage,Action,Postcode,Surname,Install Appt Due,Attempt Date, Consultant" & vbCrLf)
        For Each row As DataRow In Msg.Tables("Crm_exp").Rows
            Dim itemarray As Object()
            itemarray = row.ItemArray
            For Each e As Object In itemarray
                Dim el As Object = e
                sb.Append(el.ToString + ",")
            Next
            ' Replaces the row's trailing comma with a line break: values A and B first build
            ' "A,B," and then become "A,B" followed by CRLF.
            sb.Replace(",", vbCrLf, sb.Length - 1, 1)
        Next
        Try
            ' A write failure is swallowed here and reported only through a message box.
            FileHelper.FileSystem.WriteAllText(DatabaseHelper.ContactExportPath, sb.ToString, False)
            MessageBox.Show("File stored as " + DatabaseHelper.ContactExportPath)
        Catch
            MessageBox.Show("Cant Make the file")
        End Try

    End Sub
    Public Sub ExportAndUploadArchive(Msg As DataSet)
        Dim sb As StringBuilder
        Dim filename As String = DatabaseHelper.AssemblyDirectory & "\MRCPICrmExport"
        ' The folder is emptied first, so the archive built from it holds only files written after
        ' this point: the export file, written inside it.
        DatabaseHelper.ClearDirectoryContents(filename)
        Directory.CreateDirectory(filename)
        sb = New StringBuilder("Cons Acc No,Stage,Action,Postcode,Surname,Install Appt Due,Attempt Date, Consultant" & vbCrLf)

        For Each row As DataRow In Msg.Tables("Crm_exp").Rows
            Dim itemarray As Object()
            itemarray = row.ItemArray
            Dim i As Integer
            For i = 0 To itemarray.Length - 1
                Dim el As Object = itemarray(i)
                sb.Append(el.ToString + ",")
            Next
            sb.Replace(",", vbCrLf, sb.Length - 1, 1)
        Next
        FileHelper.FileSystem.WriteAllText(DatabaseHelper.ContactExportPath, sb.ToString, False)
        ' Entries sit at the root of the archive because includeBaseDirectory is False.
        ZipFile.CreateFromDirectory(filename, DatabaseHelper.ContactZipPath, CompressionLevel.Optimal, False)
        ' UploadContactExport returns Nothing only when the upload step throws, and If then logs
        ' "Upload failed." in its place.
        DatabaseHelper.WriteLogEntry(MiriLor.LogLevel.INFORMATIONAL, "ExportAndUploadArchive", If(UploadContactExport(), "Upload failed."))
        ' ZipFile.CreateFromDirectory throws when its destination file already exists, so removing
        ' the zip here lets the next run build it again.
        DatabaseHelper.DeleteFileWithRetry(DatabaseHelper.ContactZipPath)
    End Sub
    Public Function UploadContactExport() As String

        Dim obgect As ActivityLogger.LogEntry
        Dim ae As New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient
        Dim Username As String = DatabaseHelper.cgr
        Dim apiuser As String = DatabaseHelper.Config.baa
        Dim result As String = Nothing
        Dim f As FileStream
        Dim CustContactSource As String = apiuser & "_ContactExport"
        Try
            ' If Ping throws, result stays Nothing, which fails the "Pong" test below and yields
            ' the failure string rather than Nothing.
            result = ae.Ping(Username, apiuser)
        Catch ex As Exception
            result = Nothing

            Dim proj As New ActivityLogger
            obgect = New ActivityLogger.LogEntry
            With obgect
                .SetValue(DateAndTime.Now)
                .SetValue("fmi Creating Sales Manager Customer File")
                .SetValue(MiriLor.LogLevel.ERRORS)
                .SetMessage(ex.Message)
            End With
            proj.WriteEntry(obgect)

        End Try

        If result = "Pong" Then
            Try
                Dim csource_name As String = Path.GetFileName(DatabaseHelper.ContactZipPath)
                Dim fi As New FileInfo(DatabaseHelper.ContactZipPath)
                Dim filesize As Long = fi.Length

                ' The limit is in decimal megabytes: 7,999,999 bytes gives 7.999999 and is
                ' uploaded, while 8,000,000 bytes gives 8 and is refused.
                If (Convert.ToDouble(fi.Length / 1000000) < 8) Then

                    f = New FileStream(DatabaseHelper.ContactZipPath, FileMode.Open, FileAccess.Read)
                    Dim br As New BinaryReader(f)
                    Dim b As Byte()
                    ' The whole zip is read into memory and sent as one byte array.
                    b = br.ReadBytes(filesize)
                    br.Close()

                    Dim CustContactResult = ae.CustContactExportFileUpload(Username, apiuser, b, CustContactSource)
                    f.Close()
                    f.Dispose()
                    result = "Export from JD complete - " + CustContactResult

                Else
                    result = "File size exceeds service limits"
                End If
            Catch ex As Exception
                result = Nothing

                Dim proj As New ActivityLogger
                obgect = New ActivityLogger.LogEntry
                With obgect
                    .SetValue(DateAndTime.Now)
                    .SetValue("fmi Creating Sales Manager Customer File")
                    .SetValue(MiriLor.LogLevel.ERRORS)
                    .SetMessage(ex.Message)
                End With
                proj.WriteEntry(obgect)

            End Try
        Else
            result = "Export from JD failed"

        End If
        ' The client is closed after both branches, whatever Ping returned.
        BelviLio.AppState.CloseClient(ae)

        Return result
    End Function

End Module
