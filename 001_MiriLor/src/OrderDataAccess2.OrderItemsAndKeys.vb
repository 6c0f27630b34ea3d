' Writes imported order rows to SQL Server, reads back lookups for them, and cuts pieces out of
' separator-delimited keys. InsertImportedOrder turns its string arguments into typed parameters,
' mapping some empty values to NULL and others to 0 or a default string, then runs one statement.
' TrimToDelimiter and ExtractSegment build a candidate piece one character at a time and ask the
' database, at each KeySeparator character, whether it matches. ExtractField and ExtractTail cut
' by fixed offsets without queries. Each query method opens and closes its own connection, and any
' failure inside its Try block becomes a log entry plus a default: False, 0 or the shared HadError
' flag.
Partial Module OrderDataAccess2

    Public Sub InsertImportedOrder(ByVal did As String, ByVal dif As String, ByVal die As String, ByVal fid As String, ByVal dig As String, ByVal tit As String, ByVal pan As String, ByVal vmp As String,
                                      ByVal pol As String, ByVal psc As String, ByVal vpm As String, ByVal vpi As String, ByVal vps As String, ByVal fax As String, ByVal vpo As String, ByVal hdf As String,
                                      ByVal hve As String, ByVal hin As String, ByVal hco As String, ByVal hph As String, ByVal hdu As String, ByVal lle As String, ByVal llu As String, ByVal lln As String,
                                      ByVal lmx As String, ByVal lmi As String, ByVal lsi As String, ByVal rp1 As String, ByVal rp0 As String, ByVal rpr As String, ByVal pfu As String, ByVal dne As String,
                                      ByVal dve As String, ByVal def As String, ByVal dcf As String, ByVal dgx As String, ByVal dln As String, ByVal vpx As String, ByVal lma As String, ByVal lmu As String,
                                      ByVal lmw As String, ByVal lin As String, ByVal fle As String, ByVal lvd As String, ByVal mll As String, ByVal lhi As String, ByVal phh As String, ByVal htp As String,
                                      ByVal htt As String, ByVal sta As String, ByVal chargeValue As String, ByVal hcu As String, ByVal fileRecordId As String, ByVal unusedRecordId As String,
                                      ByVal sai As String, ByVal iai As String, ByVal contact As String, ByVal sequencenum As String, ByVal dentalChart As String, ByVal sout As String,
                                      ByVal staffId As String, ByVal invoiceedt As String, ByVal iih As String, ByVal inh As String, ByVal resultrecevieredbid As String, ByVal RecalledYN As String,
                                      ByVal payeeType As String, ByVal primaryInsurerName As String, ByVal primarySurfaceCharge As String, ByVal enhancedChargeAmount As String,
                                      ByVal enhancedPercentage As String, ByVal secondaryInsurerName As String, ByVal secondaryInsurerPercentage As String, ByVal secondaryInsurerAmount As String,
                                      ByVal primaryPaymentType As String, ByVal totalDiscount As String, ByVal typeOfPatient As String, ByVal patientCharges As String, ByVal orthoCost As String,
                                      ByVal medicalExpenditure As String, ByVal manualCodingCost As String, ByVal repairsCost As String, ByVal technicianCost As String, ByVal limitValue As String,
                                      ByVal stagingPayment As String, ByVal companyPaymentPlanId As String, ByVal accountNo As String, ByVal approvalNo As String)
        ' Each database method here builds its own connection from
        ' DatabaseHelper.BuildConnectionString and closes it itself, so no connection or
        ' transaction is shared between calls.
        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conn
        ' Both branches share the same leading fragment and Config.bac() part. Only the closing
        ' fragment differs, chosen by comparing DatabaseHelper.che with a lookup string.
        If DatabaseHelper.che = StringLookup.xm(1624689352) Then
            cmd.CommandText = StringLookup.xm(1624755913) & DatabaseHelper.Config.bac() & StringLookup.xm(1624638687)
        Else
            cmd.CommandText = StringLookup.xm(1624755913) & DatabaseHelper.Config.bac() & StringLookup.xm(1624653521)
        End If
        ' did is passed as raw text on a BigInt parameter, so converting it to a number is left to
        ' the data provider when the command runs. dif, by contrast, is converted here by Val.
        cmd.Parameters.Add(StringLookup.xm(1624754270), SqlDbType.BigInt).Value = did
        ' Val reads only the leading numeric part and gives 0 for empty or non-numeric text:
        ' Val("12abc") is 12 and Val("") is 0. Fields converted this way with no length check are
        ' therefore stored as 0, not NULL, when left empty.
        cmd.Parameters.Add(StringLookup.xm(1624754248), SqlDbType.Int).Value = Val(dif)
        cmd.Parameters.Add(StringLookup.xm(1624743552), SqlDbType.VarChar).Value = die
        cmd.Parameters.Add(StringLookup.xm(1624692102), SqlDbType.VarChar).Value = fid
        cmd.Parameters.Add(StringLookup.xm(1624687579), SqlDbType.VarChar).Value = dig
        cmd.Parameters.Add(StringLookup.xm(1624652018), SqlDbType.VarChar).Value = tit
        cmd.Parameters.Add(StringLookup.xm(1624652013), SqlDbType.VarChar).Value = pan
        cmd.Parameters.Add(StringLookup.xm(1624651987), SqlDbType.Money).Value = vmp
        cmd.Parameters.Add(StringLookup.xm(1624680636), SqlDbType.VarChar).Value = pol
        cmd.Parameters.Add(StringLookup.xm(1624651982), SqlDbType.Money).Value = Val(psc)
        ' An empty vpm becomes NULL. Any other text goes through Val, so "7" gives 7 while "x"
        ' gives 0 rather than NULL.
        If Len(vpm) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651955), SqlDbType.Int).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651955), SqlDbType.Int).Value = Val(vpm)
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651930), SqlDbType.Money).Value = Val(vpi)
        cmd.Parameters.Add(StringLookup.xm(1624651914), SqlDbType.Money).Value = Val(vps)
        cmd.Parameters.Add(StringLookup.xm(1624641753), SqlDbType.VarChar).Value = fax
        cmd.Parameters.Add(StringLookup.xm(1624651642), SqlDbType.Money).Value = Val(vpo)
        cmd.Parameters.Add(StringLookup.xm(1624691824), SqlDbType.VarChar).Value = hdf
        ' Only the first 50 characters of hve are sent. A 60-character value loses its last 10
        ' characters, and shorter values pass unchanged.
        If Len(hve) > 50 Then
            cmd.Parameters.Add(StringLookup.xm(1624704579), SqlDbType.VarChar).Value = Mid(hve, 1, 50)
        Else
            cmd.Parameters.Add(StringLookup.xm(1624704579), SqlDbType.VarChar).Value = hve
        End If
        cmd.Parameters.Add(StringLookup.xm(1624710577), SqlDbType.VarChar).Value = hin
        cmd.Parameters.Add(StringLookup.xm(1624651637), SqlDbType.VarChar).Value = hco
        cmd.Parameters.Add(StringLookup.xm(1624651611), SqlDbType.VarChar).Value = hph
        cmd.Parameters.Add(StringLookup.xm(1624651599), SqlDbType.Decimal).Value = Val(hdu)
        cmd.Parameters.Add(StringLookup.xm(1624651583), SqlDbType.Decimal).Value = Val(lle)
        cmd.Parameters.Add(StringLookup.xm(1624651564), SqlDbType.Decimal).Value = Val(llu)
        cmd.Parameters.Add(StringLookup.xm(1624651549), SqlDbType.VarChar).Value = lln
        cmd.Parameters.Add(StringLookup.xm(1624651533), SqlDbType.VarChar).Value = lmx
        ' The same empty-to-NULL rule is used for lmi, pfu, dgx, lma, lmu, lmw and fle below, each
        ' sent as text when not empty.
        If Len(lmi) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651762), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651762), SqlDbType.VarChar).Value = lmi
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651746), SqlDbType.Decimal).Value = Val(lsi)
        cmd.Parameters.Add(StringLookup.xm(1624651741), SqlDbType.VarChar).Value = rp1
        ' In VB, comparing a String with Nothing using = is also True for "", so both a null and
        ' an empty rp0 become NULL. This matches the Len checks used elsewhere.
        If rp0 = Nothing Then
            cmd.Parameters.Add(StringLookup.xm(1624641312), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624641312), SqlDbType.VarChar).Value = rp0
        End If
        cmd.Parameters.Add(StringLookup.xm(1624756293), SqlDbType.VarChar).Value = rpr
        If Len(pfu) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651724), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651724), SqlDbType.VarChar).Value = pfu
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651707), SqlDbType.VarChar).Value = dne
        cmd.Parameters.Add(StringLookup.xm(1624651691), SqlDbType.Money).Value = Val(dve)
        cmd.Parameters.Add(StringLookup.xm(1624651684), SqlDbType.Int).Value = Val(def)
        cmd.Parameters.Add(StringLookup.xm(1624651668), SqlDbType.Int).Value = Val(dcf)
        If Len(dgx) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651652), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651652), SqlDbType.VarChar).Value = dgx
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651382), SqlDbType.VarChar).Value = dln
        ' Empty vpx becomes NULL. Otherwise it is converted by Val, so non-numeric text is stored
        ' as 0. mll and htt below follow the same rule.
        If Len(vpx) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651352), SqlDbType.Int).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651352), SqlDbType.Int).Value = Val(vpx)
        End If
        If Len(lma) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651337), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651337), SqlDbType.VarChar).Value = lma
        End If
        If Len(lmu) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651319), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651319), SqlDbType.VarChar).Value = lmu
        End If
        If Len(lmw) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651289), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651289), SqlDbType.VarChar).Value = lmw
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651278), SqlDbType.VarChar).Value = lin
        If Len(fle) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651506), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651506), SqlDbType.VarChar).Value = fle
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651490), SqlDbType.VarChar).Value = lvd
        If Len(mll) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651474), SqlDbType.Int).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651474), SqlDbType.Int).Value = Val(mll)
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651462), SqlDbType.Decimal).Value = Val(lhi)
        cmd.Parameters.Add(StringLookup.xm(1624651446), SqlDbType.Decimal).Value = Val(phh)
        cmd.Parameters.Add(StringLookup.xm(1624651429), SqlDbType.VarChar).Value = htp
        If Len(htt) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651394), SqlDbType.Decimal).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651394), SqlDbType.Decimal).Value = Val(htt)
        End If

        ' sta follows the empty-to-NULL rule on a Money parameter. chargeValue and hcu, just after
        ' it, become 0 when empty.
        If Len(sta) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651116), SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651116), SqlDbType.Money).Value = Val(sta)
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651091), SqlDbType.Money).Value = Val(chargeValue)
        cmd.Parameters.Add(StringLookup.xm(1624651078), SqlDbType.Money).Value = Val(hcu)
        ' Guid.Parse runs here, before the Try block. A missing or malformed fileRecordId
        ' therefore throws straight to the caller instead of being logged, and nothing is written.
        cmd.Parameters.Add(StringLookup.xm(1624651063), SqlDbType.UniqueIdentifier).Value = Guid.Parse(fileRecordId)
        cmd.Parameters.Add(StringLookup.xm(1624651047), SqlDbType.UniqueIdentifier).Value = DBNull.Value
        cmd.Parameters.Add(StringLookup.xm(1624680601), SqlDbType.VarChar).Value = sai
        cmd.Parameters.Add(StringLookup.xm(1624680590), SqlDbType.VarChar).Value = iai
        ' An empty contact is replaced by a fixed lookup string rather than NULL. ExtractField and
        ' ExtractTail fall back to the same lookup string.
        If Len(contact) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624680319), SqlDbType.VarChar).Value = StringLookup.xm(1624675020)
        Else
            cmd.Parameters.Add(StringLookup.xm(1624680319), SqlDbType.VarChar).Value = contact
        End If
        ' sequencenum and sout are passed as raw strings, so their conversion to Money and Decimal
        ' happens in the provider when the command runs, not through Val.
        cmd.Parameters.Add(StringLookup.xm(1624651016), SqlDbType.Money).Value = sequencenum
        cmd.Parameters.Add(StringLookup.xm(1624651257), SqlDbType.Decimal).Value = sout
        cmd.Parameters.Add(StringLookup.xm(1624651240), SqlDbType.VarChar).Value = staffId
        If Len(invoiceedt) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651230), SqlDbType.BigInt).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651230), SqlDbType.BigInt).Value = Val(invoiceedt)
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651203), SqlDbType.Decimal).Value = Val(iih)
        cmd.Parameters.Add(StringLookup.xm(1624651188), SqlDbType.Decimal).Value = Val(inh)
        ' An empty value becomes NULL. Non-empty text is parsed by Guid.Parse before the Try
        ' block, so malformed text throws to the caller; companyPaymentPlanId below behaves the
        ' same way.
        If Len(resultrecevieredbid) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624651160), SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624651160), SqlDbType.UniqueIdentifier).Value = Guid.Parse(resultrecevieredbid)
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651148), SqlDbType.VarChar).Value = RecalledYN
        cmd.Parameters.Add(StringLookup.xm(1624650866), SqlDbType.VarChar).Value = payeeType

        If Len(primaryInsurerName) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650854), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650854), SqlDbType.VarChar).Value = primaryInsurerName
        End If
        If Len(primarySurfaceCharge) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650827), SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650827), SqlDbType.Money).Value = Val(primarySurfaceCharge)
        End If
        cmd.Parameters.Add(StringLookup.xm(1624650809), SqlDbType.Money).Value = Val(enhancedChargeAmount)
        cmd.Parameters.Add(StringLookup.xm(1624650786), SqlDbType.Decimal).Value = Val(enhancedPercentage)
        If Len(secondaryInsurerName) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650773), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650773), SqlDbType.VarChar).Value = secondaryInsurerName
        End If
        cmd.Parameters.Add(StringLookup.xm(1624651006), SqlDbType.Decimal).Value = Val(secondaryInsurerPercentage)
        ' secondaryInsurerAmount stays text on a VarChar parameter, with empty becoming NULL,
        ' whereas secondaryInsurerPercentage just above is converted by Val and becomes 0 when
        ' empty.
        If Len(secondaryInsurerAmount) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650983), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650983), SqlDbType.VarChar).Value = secondaryInsurerAmount
        End If
        cmd.Parameters.Add(StringLookup.xm(1624650945), SqlDbType.VarChar).Value = primaryPaymentType
        cmd.Parameters.Add(StringLookup.xm(1624650933), SqlDbType.Decimal).Value = Val(totalDiscount)
        cmd.Parameters.Add(StringLookup.xm(1624650899), SqlDbType.VarChar).Value = typeOfPatient
        ' Unlike Val, CDec throws on empty or non-numeric text such as "". It also runs before the
        ' Try block, so patientCharges must already hold a number or the whole insert is abandoned
        ' with an exception.
        cmd.Parameters.Add(StringLookup.xm(1624650886), SqlDbType.Decimal).Value = CDec(patientCharges)
        cmd.Parameters.Add(StringLookup.xm(1624650602), SqlDbType.Decimal).Value = Val(orthoCost)
        cmd.Parameters.Add(StringLookup.xm(1624650586), SqlDbType.Decimal).Value = Val(medicalExpenditure)
        cmd.Parameters.Add(StringLookup.xm(1624650570), SqlDbType.Decimal).Value = Val(manualCodingCost)
        cmd.Parameters.Add(StringLookup.xm(1624650553), SqlDbType.Decimal).Value = Val(repairsCost)
        cmd.Parameters.Add(StringLookup.xm(1624650542), SqlDbType.Decimal).Value = Val(technicianCost)
        cmd.Parameters.Add(StringLookup.xm(1624650525), SqlDbType.Decimal).Value = Val(limitValue)
        cmd.Parameters.Add(StringLookup.xm(1624650499), SqlDbType.Decimal).Value = Val(stagingPayment)
        If Len(companyPaymentPlanId) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650743), SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650743), SqlDbType.UniqueIdentifier).Value = Guid.Parse(companyPaymentPlanId)
        End If
        If Len(dentalChart) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650715), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650715), SqlDbType.VarChar).Value = dentalChart
        End If
        ' An empty accountNo is sent as the number 0 rather than NULL, and approvalNo below
        ' follows the same rule. Both otherwise go through as text.
        If Len(accountNo) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650709), SqlDbType.VarChar).Value = 0
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650709), SqlDbType.VarChar).Value = accountNo
        End If
        If Len(approvalNo) = 0 Then
            cmd.Parameters.Add(StringLookup.xm(1624650686), SqlDbType.VarChar).Value = 0
        Else
            cmd.Parameters.Add(StringLookup.xm(1624650686), SqlDbType.VarChar).Value = approvalNo
        End If
        ' Only opening the connection and executing are guarded here; the value ExecuteScalar
        ' returns is not used.
        Try
            conn.Open()
            cmd.ExecuteScalar()
            conn.Close()
        Catch ex As Exception
            ' The failure is not rethrown. Callers learn of it only through the shared
            ' DatabaseHelper.HadError flag, which this method sets on failure and never resets on
            ' success.
            DatabaseHelper.HadError = True
            conn.Close()
            ' The log entry records the current time, the CRITICAL level, a fixed lookup string
            ' and the exception message.
            Dim l As New ActivityLogger
            Dim le As New ActivityLogger.LogEntry
            le.SetValue(Now)
            le.SetValue(MiriLor.LogLevel.CRITICAL)
            le.SetValue(StringLookup.xm(1624650660))
            le.SetMessage(ex.Message)
            l.WriteEntry(le)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole string if no stop character is accepted, and an empty string for empty
    ''' input. Each KeySeparator character costs two database round trips.
    ''' </summary>
    Public Function TrimToDelimiter(ByVal data As String) As String
        ' Len treats Nothing as length 0, so a null data returns an empty string, just as "" does.
        Dim countstring As Integer = Len(data)
        Dim Start As Integer = 0
        Dim thischar As String = String.Empty
        Dim returnString As String = String.Empty
        ' Mid positions are 1-based, so this loop visits every character from the first to the
        ' last.
        For Start = 1 To countstring
            thischar = Mid(data, Start, 1)
            If thischar <> DatabaseHelper.KeySeparator Then
                returnString = returnString & thischar
            Else
                ' VB's And does not short-circuit, so both lookups run at every stop character. If
                ' either lookup fails, the stop character is kept in the text and scanning goes
                ' on, so the cut happens only at the first point where both accept the text so
                ' far. For "ab", KeySeparator, "cd", the result is "ab" if both accept "ab", otherwise the
                ' whole input.
                If DatabaseHelper.HasRecordWithRetry(returnString) And DatabaseHelper.HasEntryWithRetry(returnString) Then
                    Exit For
                Else
                    returnString = returnString & thischar
                End If
            End If
        Next
        ' When the loop stops early, the accepted separator is not part of the result; only the
        ' text before it is returned.
        Return returnString
    End Function


    ''' <summary>
    ''' Skips the first Len(str1) characters of str2 and collects the text that follows. It stops at
    ''' the first KeySeparator character where RecordExists finds str1, str3 and the collected text together.
    ''' </summary>
    Public Function ExtractSegment(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As String
        Dim Count1 As Integer = Len(str1)
        Dim Count2 As Integer = Len(str2)
        Dim Start As Integer = 0
        Dim thischar As String = String.Empty
        Dim returnString As String = String.Empty
        ' Scanning starts right after the skipped prefix, whose characters are counted but never
        ' compared with str1. With str1 "Ann" and str2 made of "Ann", a separator, "Jo" and
        ' another separator, position 4 is the first separator and triggers a lookup with empty
        ' text. After "Jo" is collected, the next separator calls RecordExists("Ann", str3, "Jo"),
        ' and "Jo" is returned if that finds a match.
        For Start = Count1 + 1 To Count2
            thischar = Mid(str2, Start, 1) 'extract 1 char at the time 
            If thischar <> DatabaseHelper.KeySeparator Then
                returnString = returnString & thischar
            Else
                ' This runs even when nothing has been collected yet, as at a separator directly
                ' after the prefix, and every call is a separate database query.
                If RecordExists(str1, str3, returnString) = True Then
                    Exit For
                Else
                    ' On a miss the stop character is kept, as in TrimToDelimiter, so later pieces
                    ' stay separated; the one right after str1 only starts the segment.
                    If Len(returnString) > 0 Then
                        returnString = returnString & thischar
                    End If
                End If
            End If
        Next
        Return returnString
    End Function
    ''' <summary>
    ''' Returns True only when the count query's scalar result is positive. forename fills the
    ''' parameter named like pol in InsertImportedOrder, and middlename the one named like sai.
    ''' AddWithValue infers the types from .NET strings. Any failure while opening, executing or
    ''' converting the result is logged at CRITICAL and returns False, so a database error looks the
    ''' same as no match.
    ''' </summary>
    Public Function RecordExists(ByVal forename As String, ByVal surname As String, ByVal middlename As String) As Boolean
        Dim conn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand
        command.Connection = conn
        command.Parameters.AddWithValue(StringLookup.xm(1624680623), surname)      'lastname
        command.Parameters.AddWithValue(StringLookup.xm(1624680636), forename)     'firstname
        command.Parameters.AddWithValue(StringLookup.xm(1624680601), middlename)
        command.CommandText = StringLookup.xm(1624690608) & DatabaseHelper.Config.bac() & StringLookup.xm(1624650637)
        Dim count As Integer
        Try
            conn.Open()
            ' ExecuteScalar returns Nothing when the query gives no rows, and converting Nothing
            ' to Integer gives 0, which leads to False. A DBNull result fails the conversion, is
            ' caught, and also leads to False.
            count = command.ExecuteScalar()
            conn.Close()  ' Always close data connection after reading data
        Catch ex As Exception
            conn.Close()
            count = 0
            Dim l As New ActivityLogger
            Dim le As New ActivityLogger.LogEntry
            le.SetValue(Now)
            le.SetValue(MiriLor.LogLevel.CRITICAL)
            le.SetValue(StringLookup.xm(1624650278))
            le.SetMessage(ex.Message)
            l.WriteEntry(le)
        End Try
        If count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs a count query that starts with the same fragment as RecordExists, keyed on title, first
    ''' name, surgery id and date of birth, all passed as strings. It returns True only for a
    ''' positive count. Zero, no rows or any error return False, and errors are logged at CRITICAL.
    ''' </summary>
    Public Function SaveRecordFlag(ByVal PatientTitle As String, ByVal PatientFirstName As String, ByVal DentistSurgeryID As String, ByVal PatientDOB As String) As Boolean
        Dim Conn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand
        command.Connection = Conn
        command.CommandText = StringLookup.xm(1624690608) & DatabaseHelper.Config.bac() & StringLookup.xm(1624650249)
        command.Parameters.AddWithValue(StringLookup.xm(1624741760), PatientTitle)
        command.Parameters.AddWithValue(StringLookup.xm(1624680842), PatientFirstName)
        command.Parameters.AddWithValue(StringLookup.xm(1624650399), DentistSurgeryID)
        command.Parameters.AddWithValue(StringLookup.xm(1624650379), PatientDOB)
        Dim count As Integer
        Try
            Conn.Open()
            count = command.ExecuteScalar()
            Conn.Close()
        Catch ex As Exception
            Conn.Close()
            count = 0
            Dim l As New ActivityLogger
            Dim le As New ActivityLogger.LogEntry
            le.SetValue(Now)
            le.SetValue(MiriLor.LogLevel.CRITICAL)
            le.SetValue(StringLookup.xm(1624650375))
            le.SetMessage(ex.Message)
            l.WriteEntry(le)
        End Try
        If count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads one separator-bounded piece at a fixed offset in str2. Only the lengths of str1 and
    ''' str3 are used, not their content. If str2 is too short to reach the start position, the loop
    ''' never runs and the fallback lookup string is returned.
    ''' </summary>
    Public Function ExtractField(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As String
        Dim Count1 As Integer = Len(str1)
        Dim Count2 As Integer = Len(str2)
        Dim Count3 As Integer = Len(str3)
        Dim Start As Integer = 0
        Dim thischar As String = String.Empty
        Dim returnString As String = String.Empty
        ' Reading starts after Len(str1) + Len(str3) + 2 characters, which allows for one
        ' separator character after each. With str1 = "Ann" and str3 = "Lee", it starts at
        ' position 9 and stops before the next KeySeparator character.
        For Start = Count1 + Count3 + 3 To Count2
            thischar = Mid(str2, Start, 1)
            If thischar = DatabaseHelper.KeySeparator Then
                Exit For
            End If
            returnString = returnString & thischar
        Next
        ' Trim is used only for this test, so a value such as " Jo " is returned with its spaces
        ' kept. Only an empty or all-space piece is replaced by the fallback.
        If Len(Trim(returnString)) = 0 Then
            returnString = StringLookup.xm(1624675020)
        End If
        Return returnString
    End Function
    ''' <summary>
    ''' Returns everything in str2 after an offset set by the lengths of str1, str3 and str4, with
    ''' all separator characters dropped. Only the lengths of those three arguments matter, and an
    ''' empty or all-space result becomes the fallback lookup string.
    ''' </summary>
    Public Function ExtractTail(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String) As String
        Dim Count1 As Integer = Len(str1)
        Dim Count2 As Integer = Len(str2)
        Dim Count3 As Integer = Len(str3)
        Dim Count4 As Integer = Len(str4)
        Dim Start As Integer = 0
        Dim thischar As String = String.Empty
        Dim returnString As String = String.Empty
        ' Reading starts after three lengths plus three separator characters. With lengths 3, 3
        ' and 2, it starts at position 12 and runs to the end of str2. Every KeySeparator character is
        ' removed along the way instead of ending the read.
        For Start = Count1 + Count3 + Count4 + 4 To Count2
            thischar = Mid(str2, Start, 1) 'extract 1 char at the time 
            If thischar <> DatabaseHelper.KeySeparator Then
                returnString = returnString & thischar
            End If
        Next
        If Len(Trim(returnString)) = 0 Then
            returnString = StringLookup.xm(1624675020)
        End If
        Return returnString
    End Function
    ''' <summary>
    ''' Reads one rate for the patient title and first name through a query that includes
    ''' Config.LinkedDatabasePrefix, then multiplies it by FeeValue. A rate of 12.50 with FeeValue 3
    ''' gives 37.50. A failure is logged at the ERRORS level, not CRITICAL, and gives 0, so a failed
    ''' lookup cannot be told apart from a zero rate.
    ''' </summary>
    Public Function GetScaledValue(ByVal PatientTitle As String, ByVal PatientFirstName As String, ByVal FeeValue As Integer) As Decimal
        Dim Conn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Command As New SqlClient.SqlCommand
        Command.Connection = Conn
        Command.CommandText = StringLookup.xm(1624680300) & DatabaseHelper.Config.LinkedDatabasePrefix() & StringLookup.xm(1624650094) & DatabaseHelper.Config.bac() & StringLookup.xm(1624650073)
        Command.Parameters.AddWithValue(StringLookup.xm(1624741760), PatientTitle)
        Command.Parameters.AddWithValue(StringLookup.xm(1624680842), PatientFirstName)
        Dim FeeCost As Decimal
        Try
            Conn.Open()
            ' A missing row gives Nothing, which converts to 0. A DBNull result fails the
            ' conversion, is caught and also gives 0.
            FeeCost = Command.ExecuteScalar()
            Conn.Close()
        Catch ex As Exception
            Conn.Close()
            FeeCost = 0
            Dim l As New ActivityLogger
            Dim le As New ActivityLogger.LogEntry
            le.SetValue(Now)
            le.SetValue(MiriLor.LogLevel.ERRORS)
            le.SetValue(StringLookup.xm(1624650013))
            le.SetMessage(ex.Message)
            l.WriteEntry(le)
        End Try
        Return FeeCost * FeeValue
    End Function
    ''' <summary>
    ''' Treats the looked-up value as a percentage of FeeValue. A rate of 20 with FeeValue 150 gives
    ''' 20 × 150 / 100 = 30. As in GetScaledValue, any failure is logged at the ERRORS level and
    ''' returns 0.
    ''' </summary>
    Public Function GetPercentOfValue(ByVal PatientTitle As String, ByVal PatientFirstName As String, ByVal FeeValue As Decimal) As Decimal
        Dim Conn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Command As New SqlClient.SqlCommand
        Dim FeeCost As Decimal = 0
        Command.Connection = Conn
        ' Uses the same final query fragment as GetScaledValue but without its Config.LinkedDatabasePrefix() part.
        Command.CommandText = StringLookup.xm(1624649985) & DatabaseHelper.Config.bac() & StringLookup.xm(1624650073)
        Command.Parameters.AddWithValue(StringLookup.xm(1624741760), PatientTitle)
        Command.Parameters.AddWithValue(StringLookup.xm(1624680842), PatientFirstName)
        Try
            Conn.Open()
            FeeCost = Command.ExecuteScalar()
            Conn.Close()
        Catch ex As Exception
            Conn.Close()
            FeeCost = 0
            Dim l As New ActivityLogger
            Dim le As New ActivityLogger.LogEntry
            le.SetValue(Now)
            le.SetValue(MiriLor.LogLevel.ERRORS)
            le.SetValue(StringLookup.xm(1624650202))
            le.SetMessage(ex.Message)
            l.WriteEntry(le)
        End Try
        ' The multiplication happens before the division. With Decimal operands, / keeps the
        ' fraction, so a rate of 12.5 on a FeeValue of 10 returns 1.25.
        Return FeeCost * FeeValue / 100
    End Function
End Module
