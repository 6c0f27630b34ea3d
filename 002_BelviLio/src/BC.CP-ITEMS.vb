Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml.Serialization
Imports Newtonsoft.Json

''' <summary>
''' The module keeps no fields, so every routine builds its own connection, command, SOAP client and
''' log entries on each call, and nothing carries over between calls. SyncProductAttributes,
''' SyncProductAttributesWithPrices and PushSingleAttribute all hand a ProductAttribute array to
''' SendProductAttributes. PushSingleAttribute first gets its single value from LoadAttributeValues.
''' </summary>
Module ProductAttributeSync
    ''' <summary>
    ''' Sends every non-empty attribute of itemNo, tagged with itemIntegrationId, in one
    ''' UpdateProductAttributes call. Nothing is sent when the query returns no rows, or when every
    ''' attribute is null, empty or unreadable. Any exception raised inside the Try, including those
    ''' after the read, ends in the CRITICAL log entry at the bottom.
    ''' </summary>
    Public Sub SyncProductAttributes(ByVal itemIntegrationId As String, ByVal itemNo As String)
        ' ***************************************************************************************
        ' This routine attempts to read returned SQL data into memory
        ' initialize update working fields
        '
        Dim attributeIndex As Integer
        ' The array stays unallocated until the count is known. The ReDim below sizes it.
        Dim updatedProductAttributes() As ProductTasks.ProductAttribute
        ' Only ExecuteReader inside the Try assigns it, and every read goes through it after that
        ' call returns. When Open or ExecuteReader throws, the Catch runs without the reader ever
        ' being touched.
        Dim reader As SqlDataReader
        ' All the attribute blocks share this variable. Each block sets it from GetOrdinal before
        ' IsDBNull or GetDateTime uses it, so an index left from the previous block is never read.
        ' A failed GetOrdinal jumps to the Catch before any stale index could be used.
        Dim ordinal As Integer
        ' attributeCount sizes the array built below. It must count exactly the attributes that
        ' the build section adds. If a counting test and its matching build test are changed
        ' differently, the array is too short or ends with unset entries.
        Dim attributeCount As Integer
        ' The 28 String variables from here down to itemEnergyRating each hold the text of one
        ' column of the joined row. Each column name is later sent as that entry's AttributeName.
        ' With all 28 present, the array below gets 28 slots, indices 0 to 27.
        Dim refurbished As String
        Dim displayOnWebsite As String
        Dim comingSoon As String
        Dim displayInCategory As String
        Dim personalizedProduct As String
        Dim exclusiveLine As String
        Dim comServPlan As String
        Dim planType As String
        Dim establishedDate As String
        Dim freeShippingGroundUsa As String
        ' GetDateTime fills installation and the four variables after it, down to dateLastCosted,
        ' so they hold short date text. Every other variable here holds the column's ToString
        ' text.
        Dim installation As String
        Dim packageDate As String
        Dim energyGuideDate As String
        Dim dateFirstReceived As String
        Dim dateLastCosted As String
        Dim summerSale As String
        Dim leaseToOwn As String
        Dim upsShipping As String
        Dim freeShipping As String
        Dim freeFinancing As String
        Dim shipsInOriginalContainer As String
        Dim shipsInAttachedBox As String
        Dim factoryBundleMount As String
        Dim installationServiceOffered As String
        Dim installationServiceOow As String
        Dim substituteReplacement As String
        Dim lookingForSmallBusiness As String
        ' Its read block and its build block both come last, so when it is present it is the final
        ' entry of the array in this routine.
        Dim itemEnergyRating As String
        ' A scratch holder shared by all the date columns.
        Dim dateValue As Date
        ' This is built outside the Try. An exception from BuildConnectionString or from the
        ' SqlConnection constructor, such as for a malformed connection string, leaves the routine
        ' without the CRITICAL entry at the bottom.
        Dim sqlcon As New SqlConnection(DataAccess2.BuildConnectionString())
        ' The command gets its connection, text and single @p1 parameter before the Try. Nothing
        ' reaches the server until ExecuteReader runs inside it.
        Dim cmd As New SqlCommand
        Dim result As New ProductTasks.UpdateProductAttributesResponse
        ' SELECT ITEM ATTRIBUTES
        refurbished = Nothing
        ' Nothing marks an attribute as absent. Every variable stays Nothing when no row is read,
        ' and the send step is then skipped.
        displayOnWebsite = Nothing
        comingSoon = Nothing
        displayInCategory = Nothing
        personalizedProduct = Nothing
        exclusiveLine = Nothing
        comServPlan = Nothing
        planType = Nothing
        establishedDate = Nothing
        freeShippingGroundUsa = Nothing
        installation = Nothing
        packageDate = Nothing
        energyGuideDate = Nothing
        dateFirstReceived = Nothing
        dateLastCosted = Nothing
        summerSale = Nothing
        leaseToOwn = Nothing
        upsShipping = Nothing
        freeShipping = Nothing
        freeFinancing = Nothing
        ' Nothing for a Date is its default value, DateTime.MinValue. Each date block assigns it
        ' from GetDateTime before reading it, so this starting value never reaches the output.
        dateValue = Nothing
        shipsInOriginalContainer = Nothing
        shipsInAttachedBox = Nothing
        factoryBundleMount = Nothing
        installationServiceOffered = Nothing
        installationServiceOow = Nothing
        substituteReplacement = Nothing
        lookingForSmallBusiness = Nothing
        itemEnergyRating = Nothing
        ' Local Integer variables already start at 0 in Visual Basic, so these three assignments
        ' leave their values unchanged.
        ordinal = 0
        attributeCount = 0
        ' This 0 is never used as an index, because the send step sets the value to -1 before the
        ' first increment.
        attributeIndex = 0
        ' The command must have its connection before ExecuteReader runs. sqlcon is opened only
        ' inside the Try, so a failed Open is logged by the Catch.
        cmd.Connection = sqlcon
        ' SELECT ITEM NEW AND UPDATE DATA
        cmd.CommandText = "SELECT * FROM cp_ItemWork INNER JOIN " & DataAccess2.Config.bwo() & ".ci_ItemAttributes ON cp_ItemWork.ITEMNO = ci_ItemAttributes.ITEM WHERE cp_ItemWork.ITEMNO = @p1"
        ' The item number goes in as a parameter. The qualifier from DataAccess2.Config.bwo() is
        ' built into the text because SQL Server does not accept identifiers as parameters. With
        ' SELECT *, columns are found by name below, so column order in either table does not
        ' matter.
        cmd.Parameters.AddWithValue("@p1", itemNo)
        ' Open, the read loop, the array build, the send and the debug entry all share this single
        ' Try. The first exception therefore skips every later step, including the send when it
        ' comes before it.
        Try
            ' A server that cannot be reached, or a login it refuses, throws SqlException here.
            ' That ends in the CRITICAL entry, with no attributes sent.
            sqlcon.Open()
            ' If itemNo is Nothing, @p1 has a null Value, which SqlClient treats as a parameter
            ' that was not supplied, so the server rejects the query here and the Catch logs it.
            ' An item number with no matching row gives an empty reader: the loop body never runs
            ' and every variable stays Nothing.
            reader = cmd.ExecuteReader
            ' Inside the With block, .GetDateTime and reader.IsDBNull act on the same reader
            ' object, so the date reads and the other reads all see the same current row.
            With reader
                ' Each row overwrites the attribute variables. If the join returns several rows,
                ' the values sent are those of the last row.
                While .Read
                    ' Add product attributes
                    ' **********************
                    '
                    ' Refurbished
                    Try
                        ' GetOrdinal throws when the column is not in the result set. The Catch
                        ' turns that into Nothing, so a missing column drops the attribute instead
                        ' of stopping the sync. Every attribute below follows the same pattern.
                        ordinal = reader.GetOrdinal("attrRefurbished")  ' check for null value
                        ' For a SQL NULL, Item returns DBNull.Value, and DBNull.ToString gives an
                        ' empty string. This test turns that case into Nothing directly instead of
                        ' relying on the later blank checks.
                        If reader.IsDBNull(ordinal) Then
                            ' Each row overwrites the variable, so a NULL on a later row clears a
                            ' value read from an earlier row. With two rows holding Yes and then
                            ' NULL, nothing is sent for this attribute.
                            refurbished = Nothing
                        Else
                            ' Columns that are not strings arrive in their ToString form. For
                            ' example, a bit column is sent as True or False.
                            refurbished = reader.Item("attrRefurbished").ToString
                        End If
                    Catch
                        ' The bare Catch takes every exception type, not only a missing column.
                        ' Any failure while reading this column also clears whatever an earlier
                        ' row had put here.
                        refurbished = Nothing
                    End Try
                    ' Len and Trim from the Visual Basic runtime accept Nothing and return 0 and
                    ' an empty string. Because of that, the non-short-circuit And cannot throw
                    ' here. A value made only of spaces is not counted.
                    If Not IsNothing(refurbished) And Len(Trim(refurbished)) > 0 Then
                        ' This running count adds one per row for every present value. With two
                        ' joined rows that both hold a refurbished value, it reaches 2 for this
                        ' column alone. The recount before the ReDim replaces it with the number
                        ' of values actually present at the end.
                        attributeCount += 1
                    End If
                    ' Display on Website
                    Try
                        ' GetOrdinal tries a case-sensitive match first and then a
                        ' case-insensitive one. A column spelled attrDisplayOnWebsite in the table
                        ' is therefore still found under this name.
                        ordinal = reader.GetOrdinal("attrDisplayonWebsite")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            displayOnWebsite = Nothing
                        Else
                            ' Item looks the column up by name a second time. Only the NULL test
                            ' uses the ordinal found above.
                            displayOnWebsite = reader.Item("attrDisplayonWebsite").ToString
                        End If
                    Catch
                        displayOnWebsite = Nothing
                    End Try
                    If Not IsNothing(displayOnWebsite) And Len(Trim(displayOnWebsite)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Coming Soon
                    Try
                        ' As in every block, a missing attrComingSoon column does not stop the
                        ' routine. The value stays Nothing and is not counted, and the other
                        ' attributes are still sent.
                        ordinal = reader.GetOrdinal("attrComingSoon")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            comingSoon = Nothing
                        Else
                            comingSoon = reader.Item("attrComingSoon").ToString
                        End If
                    Catch
                        comingSoon = Nothing
                    End Try
                    If Not IsNothing(comingSoon) And Len(Trim(comingSoon)) > 0 Then
                        attributeCount += 1
                    End If
                    ' DisplayinCategory
                    Try
                        ordinal = reader.GetOrdinal("attrDisplayinCategory")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            displayInCategory = Nothing
                        Else
                            displayInCategory = reader.Item("attrDisplayinCategory").ToString
                        End If
                    Catch
                        displayInCategory = Nothing
                    End Try
                    If Not IsNothing(displayInCategory) And Len(Trim(displayInCategory)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Personalized Product
                    Try
                        ordinal = reader.GetOrdinal("attrPersonalizedProduct")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            personalizedProduct = Nothing
                        Else
                            personalizedProduct = reader.Item("attrPersonalizedProduct").ToString
                        End If
                    Catch
                        personalizedProduct = Nothing
                    End Try
                    If Not IsNothing(personalizedProduct) And Len(Trim(personalizedProduct)) > 0 Then
                        attributeCount += 1
                    End If
                    ' ExclusiveLine
                    Try
                        ordinal = reader.GetOrdinal("attrExclusiveLine")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            exclusiveLine = Nothing
                        Else
                            exclusiveLine = reader.Item("attrExclusiveLine").ToString
                        End If
                    Catch
                        exclusiveLine = Nothing
                    End Try
                    If Not IsNothing(exclusiveLine) And Len(Trim(exclusiveLine)) > 0 Then
                        attributeCount += 1
                    End If
                    ' ComServPlan
                    Try
                        ordinal = reader.GetOrdinal("attrComServPlan")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            comServPlan = Nothing
                        Else
                            comServPlan = reader.Item("attrComServPlan").ToString
                        End If
                    Catch
                        comServPlan = Nothing
                    End Try
                    If Not IsNothing(comServPlan) And Len(Trim(comServPlan)) > 0 Then
                        attributeCount += 1
                    End If
                    ' PlanType
                    Try
                        ordinal = reader.GetOrdinal("attrPlanType")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            planType = Nothing
                        Else
                            planType = reader.Item("attrPlanType").ToString
                        End If
                    Catch
                        planType = Nothing
                    End Try
                    If Not IsNothing(planType) And Len(Trim(planType)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute EstablishedDate
                    Try
                        ordinal = reader.GetOrdinal("attrEstablishedDate")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            establishedDate = Nothing
                        Else
                            ' This column is read with ToString, unlike the date columns that
                            ' follow. A datetime value here keeps its time part and uses the
                            ' culture's general format.
                            establishedDate = reader.Item("attrEstablishedDate").ToString
                        End If
                    Catch
                        establishedDate = Nothing
                    End Try
                    ' Unlike the five GetDateTime columns that follow, this block never rejects a
                    ' text or numeric value. Whatever ToString gives is counted when it is not
                    ' blank.
                    If Not IsNothing(establishedDate) And Len(Trim(establishedDate)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute FreeShippingGroundUSA
                    Try
                        ordinal = reader.GetOrdinal("attrFreeShippingGroundUSA")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            freeShippingGroundUsa = Nothing
                        Else
                            freeShippingGroundUsa = reader.Item("attrFreeShippingGroundUSA").ToString
                        End If
                    Catch
                        freeShippingGroundUsa = Nothing
                    End Try
                    If Not IsNothing(freeShippingGroundUsa) And Len(Trim(freeShippingGroundUsa)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute Installation datetime
                    Try
                        ' The date blocks keep the same GetOrdinal and IsDBNull steps. A NULL date
                        ' is therefore simply absent, while a value of another type in the column
                        ' is dropped through the Catch.
                        ordinal = reader.GetOrdinal("attrInstallation")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            installation = Nothing
                        Else
                            ' GetDateTime throws InvalidCastException unless the column holds a
                            ' date/time type. The Catch handles that, and the attribute is then
                            ' left out.
                            dateValue = .GetDateTime(ordinal)
                            ' Only the date part is sent, in the current culture's short date
                            ' pattern. The text therefore differs between machines with different
                            ' regional settings. The other date columns below work the same way.
                            installation = dateValue.ToShortDateString
                        End If
                    Catch
                        ' Landing here also clears a date taken from an earlier row. On the last
                        ' row, a value that cannot be read as a date therefore wins over a valid
                        ' date from an earlier row, and the attribute is left out.
                        installation = Nothing
                    End Try
                    If Not IsNothing(installation) And Len(Trim(installation)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute PackageDate datetime
                    Try
                        ordinal = reader.GetOrdinal("attrPackageDate")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            packageDate = Nothing
                        Else
                            ' dateValue is overwritten by every date read, so it only holds the
                            ' column just read. The string variable keeps the result after
                            ' dateValue moves on to the next column.
                            dateValue = .GetDateTime(ordinal)
                            packageDate = dateValue.ToShortDateString
                        End If
                    Catch
                        packageDate = Nothing
                    End Try
                    If Not IsNothing(packageDate) And Len(Trim(packageDate)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute EnergyGuideDate datetime
                    Try
                        ' A NULL date is caught by IsDBNull before GetDateTime is called.
                        ' GetDateTime on a NULL would throw SqlNullValueException, and the Catch
                        ' would then give the same Nothing.
                        ordinal = reader.GetOrdinal("attrEnergyGuideDate")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            energyGuideDate = Nothing
                        Else
                            ' ToShortDateString uses the current thread culture at the moment of
                            ' the call. Changing CurrentCulture before calling this routine
                            ' changes the text sent for every date attribute.
                            dateValue = .GetDateTime(ordinal)
                            energyGuideDate = dateValue.ToShortDateString
                        End If
                    Catch
                        energyGuideDate = Nothing
                    End Try
                    If Not IsNothing(energyGuideDate) And Len(Trim(energyGuideDate)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute DateFirstReceived datetime
                    Try
                        ordinal = reader.GetOrdinal("attrDateFirstReceived")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            dateFirstReceived = Nothing
                        Else
                            dateValue = .GetDateTime(ordinal)
                            dateFirstReceived = dateValue.ToShortDateString
                        End If
                    Catch
                        dateFirstReceived = Nothing
                    End Try
                    If Not IsNothing(dateFirstReceived) And Len(Trim(dateFirstReceived)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute DateLastCosted datetime
                    Try
                        ordinal = reader.GetOrdinal("attrDateLastCosted")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            dateLastCosted = Nothing
                        Else
                            dateValue = .GetDateTime(ordinal)
                            dateLastCosted = dateValue.ToShortDateString
                        End If
                    Catch
                        dateLastCosted = Nothing
                    End Try
                    If Not IsNothing(dateLastCosted) And Len(Trim(dateLastCosted)) > 0 Then
                        attributeCount += 1
                    End If
                    ' summersale
                    Try
                        ordinal = reader.GetOrdinal("attrSummerSale")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            summerSale = Nothing
                        Else
                            ' A bit column holding 0 reads as False, which is a non-empty string,
                            ' so it is counted and sent rather than treated as absent. Only NULL,
                            ' a read failure or blank text drop a value.
                            summerSale = reader.Item("attrSummerSale").ToString
                        End If
                    Catch
                        summerSale = Nothing
                    End Try
                    If Not IsNothing(summerSale) And Len(Trim(summerSale)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Lease to Own
                    Try
                        ordinal = reader.GetOrdinal("attrLeasetoOwn")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            leaseToOwn = Nothing
                        Else
                            leaseToOwn = reader.Item("attrLeasetoOwn").ToString
                        End If
                    Catch
                        leaseToOwn = Nothing
                    End Try
                    If Not IsNothing(leaseToOwn) And Len(Trim(leaseToOwn)) > 0 Then
                        attributeCount += 1
                    End If
                    ' UPS Shipping
                    Try
                        ordinal = reader.GetOrdinal("attrUPSShipping")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            upsShipping = Nothing
                        Else
                            upsShipping = reader.Item("attrUPSShipping").ToString
                        End If
                    Catch
                        upsShipping = Nothing
                    End Try
                    If Not IsNothing(upsShipping) And Len(Trim(upsShipping)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Free Shipping
                    Try
                        ordinal = reader.GetOrdinal("attrFreeShipping")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            freeShipping = Nothing
                        Else
                            freeShipping = reader.Item("attrFreeShipping").ToString
                        End If
                    Catch
                        freeShipping = Nothing
                    End Try
                    If Not IsNothing(freeShipping) And Len(Trim(freeShipping)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Free Financing
                    Try
                        ordinal = reader.GetOrdinal("attrFreeFinancing")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            freeFinancing = Nothing
                        Else
                            freeFinancing = reader.Item("attrFreeFinancing").ToString
                        End If
                    Catch
                        freeFinancing = Nothing
                    End Try
                    If Not IsNothing(freeFinancing) And Len(Trim(freeFinancing)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Ships in Original Container
                    Try
                        ' The name sent later is this literal, not the table's own spelling. A
                        ' column matched through the case-insensitive lookup still goes out as
                        ' attrShipsinOriginalContainer.
                        ordinal = reader.GetOrdinal("attrShipsinOriginalContainer")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            shipsInOriginalContainer = Nothing
                        Else
                            shipsInOriginalContainer = reader.Item("attrShipsinOriginalContainer").ToString
                        End If
                    Catch
                        shipsInOriginalContainer = Nothing
                    End Try
                    If Not IsNothing(shipsInOriginalContainer) And Len(Trim(shipsInOriginalContainer)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Ships in Attached Box
                    Try
                        ordinal = reader.GetOrdinal("attrShipsinAttachedBox")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            shipsInAttachedBox = Nothing
                        Else
                            shipsInAttachedBox = reader.Item("attrShipsinAttachedBox").ToString
                        End If
                    Catch
                        shipsInAttachedBox = Nothing
                    End Try
                    If Not IsNothing(shipsInAttachedBox) And Len(Trim(shipsInAttachedBox)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Factory Bundle Mount
                    Try
                        ordinal = reader.GetOrdinal("attrFactoryBundleMount")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            factoryBundleMount = Nothing
                        Else
                            factoryBundleMount = reader.Item("attrFactoryBundleMount").ToString
                        End If
                    Catch
                        factoryBundleMount = Nothing
                    End Try
                    If Not IsNothing(factoryBundleMount) And Len(Trim(factoryBundleMount)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Installation Service Offered
                    Try
                        ordinal = reader.GetOrdinal("attrInstallationServiceOffered")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            installationServiceOffered = Nothing
                        Else
                            installationServiceOffered = reader.Item("attrInstallationServiceOffered").ToString
                        End If
                    Catch
                        installationServiceOffered = Nothing
                    End Try
                    If Not IsNothing(installationServiceOffered) And Len(Trim(installationServiceOffered)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Installation Service OOW
                    Try
                        ordinal = reader.GetOrdinal("attrInstallationServiceOOW")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            installationServiceOow = Nothing
                        Else
                            installationServiceOow = reader.Item("attrInstallationServiceOOW").ToString
                        End If
                    Catch
                        installationServiceOow = Nothing
                    End Try
                    If Not IsNothing(installationServiceOow) And Len(Trim(installationServiceOow)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Substitute Replacement
                    Try
                        ordinal = reader.GetOrdinal("attrSubstituteReplacement")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            substituteReplacement = Nothing
                        Else
                            substituteReplacement = reader.Item("attrSubstituteReplacement").ToString
                        End If
                    Catch
                        substituteReplacement = Nothing
                    End Try
                    If Not IsNothing(substituteReplacement) And Len(Trim(substituteReplacement)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Looking for Small Business
                    Try
                        ordinal = reader.GetOrdinal("attrLookingforSmallBusiness")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            lookingForSmallBusiness = Nothing
                        Else
                            lookingForSmallBusiness = reader.Item("attrLookingforSmallBusiness").ToString
                        End If
                    Catch
                        lookingForSmallBusiness = Nothing
                    End Try
                    If Not IsNothing(lookingForSmallBusiness) And Len(Trim(lookingForSmallBusiness)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Item Energy Rating
                    Try
                        ' This is the last column of the row. The loop then reads the next row, if
                        ' any, and every block runs again from the top, overwriting the values.
                        ordinal = reader.GetOrdinal("attrItemEnergyRating")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            itemEnergyRating = Nothing
                        Else
                            itemEnergyRating = reader.Item("attrItemEnergyRating").ToString
                        End If
                    Catch
                        itemEnergyRating = Nothing
                    End Try
                    ' When the loop ends, attributeCount holds the per-row sum across all rows
                    ' read. With a single row and no blank-only values it already equals the
                    ' recount below.
                    If Not IsNothing(itemEnergyRating) And Len(Trim(itemEnergyRating)) > 0 Then
                        attributeCount += 1
                    End If
                End While
            End With
            ' The connection is closed before the web service call, so it is not held open during
            ' the SOAP round trip.
            sqlcon.Close()
            ' create attribute update array and send it.
            '
            If refurbished <> Nothing Or displayOnWebsite <> Nothing Or comingSoon <> Nothing Or displayInCategory <> Nothing Or personalizedProduct <> Nothing _
                Or exclusiveLine <> Nothing Or comServPlan <> Nothing Or planType <> Nothing Or establishedDate <> Nothing Or freeShippingGroundUsa <> Nothing _
                Or installation <> Nothing Or packageDate <> Nothing Or energyGuideDate <> Nothing Or dateFirstReceived <> Nothing Or dateLastCosted <> Nothing _
                Or summerSale <> Nothing Or leaseToOwn <> Nothing Or upsShipping <> Nothing Or freeShipping <> Nothing Or freeFinancing <> Nothing _
                Or shipsInOriginalContainer <> Nothing Or shipsInAttachedBox <> Nothing Or factoryBundleMount <> Nothing Or installationServiceOffered <> Nothing _
                Or installationServiceOow <> Nothing Or substituteReplacement <> Nothing Or lookingForSmallBusiness <> Nothing Or itemEnergyRating <> Nothing Then
                ' In Visual Basic, String <> Nothing compares against the empty string. An empty
                ' value therefore counts as absent, both in the test above and in each test below.
                ' The count is taken again from the final values with the same test the blocks
                ' below use, so each block that adds an attribute has a slot.
                attributeCount = Array.FindAll(New String() {refurbished, displayOnWebsite, comingSoon, displayInCategory, personalizedProduct, exclusiveLine, comServPlan, planType, establishedDate, freeShippingGroundUsa, installation, packageDate, energyGuideDate, dateFirstReceived, dateLastCosted, summerSale, leaseToOwn, upsShipping, freeShipping, freeFinancing, shipsInOriginalContainer, shipsInAttachedBox, factoryBundleMount, installationServiceOffered, installationServiceOow, substituteReplacement, lookingForSmallBusiness, itemEnergyRating}, Function(v) v <> Nothing).Length
                ' ReDim x(n - 1) gives n slots, so with 3 counted attributes the indices run from
                ' 0 to 2.
                ReDim updatedProductAttributes(attributeCount - 1)
                ' Starts at -1 because each block increments before it writes, so the first
                ' attribute lands at index 0.
                attributeIndex = -1
                ' The blocks run in the same order as the reads above. The array reaches the
                ' service in this order.
                If refurbished <> Nothing Then
                    ' When refurbished is present it takes index 0. Every passing block moves the
                    ' index up by one and uses the same <> Nothing test as the recount. After the
                    ' last block the index therefore equals attributeCount - 1, and no slot is
                    ' left Nothing. Because the If condition above is built from the same tests,
                    ' whenever this code runs attributeCount is at least 1 and the ReDim bound is
                    ' 0 or more.
                    attributeIndex += 1
                    ' ReDim leaves every element Nothing, so each slot needs its own New
                    ' ProductAttribute before its fields are set. Setting a field on a Nothing
                    ' element throws NullReferenceException.
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    ' Every entry carries the same itemIntegrationId, so one call updates a single
                    ' item.
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    ' The name sent is this literal, the same text passed to GetOrdinal when
                    ' reading.
                    updatedProductAttributes(attributeIndex).AttributeName = "attrRefurbished"
                    ' The string goes out as read, with no trimming, so leading or trailing spaces
                    ' from the column are sent too.
                    updatedProductAttributes(attributeIndex).AttributeValue = refurbished
                End If
                ' A value of one blank passes this test, because a blank differs from the empty
                ' string. It is sent as a blank even though the loop's count skipped it, and the
                ' recount gave it a slot.
                If displayOnWebsite <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDisplayonWebsite"
                    updatedProductAttributes(attributeIndex).AttributeValue = displayOnWebsite
                End If
                ' A new attribute needs all of these together: a variable, a read block, a term in
                ' the If condition, an entry in the recount array and a build block. If the build
                ' block is missing from the recount, the array is one short and the write throws
                ' IndexOutOfRangeException. If it is missing from the If, an item whose only value
                ' is that attribute sends nothing.
                If comingSoon <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrComingSoon"
                    updatedProductAttributes(attributeIndex).AttributeValue = comingSoon
                End If
                If displayInCategory <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDisplayinCategory"
                    updatedProductAttributes(attributeIndex).AttributeValue = displayInCategory
                End If
                ' The blocks do not depend on one another. A missing personalizedProduct simply
                ' moves every later present entry down one index.
                If personalizedProduct <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrPersonalizedProduct"
                    updatedProductAttributes(attributeIndex).AttributeValue = personalizedProduct
                End If
                If exclusiveLine <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrExclusiveLine"
                    updatedProductAttributes(attributeIndex).AttributeValue = exclusiveLine
                End If
                If comServPlan <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrComServPlan"
                    updatedProductAttributes(attributeIndex).AttributeValue = comServPlan
                End If
                If planType <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrPlanType"
                    updatedProductAttributes(attributeIndex).AttributeValue = planType
                End If
                ' A datetime column read this way keeps its time part. In an en-US culture, a
                ' value at 2:30 PM ends in 2:30:00 PM, unlike the date-only text of the blocks
                ' that follow.
                If establishedDate <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrEstablishedDate"
                    updatedProductAttributes(attributeIndex).AttributeValue = establishedDate
                End If
                If freeShippingGroundUsa <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFreeShippingGroundUSA"
                    updatedProductAttributes(attributeIndex).AttributeValue = freeShippingGroundUsa
                End If
                ' Only the date part is sent here, so two source values on the same day at
                ' different times send identical text.
                If installation <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrInstallation"
                    updatedProductAttributes(attributeIndex).AttributeValue = installation
                End If
                If packageDate <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrPackageDate"
                    updatedProductAttributes(attributeIndex).AttributeValue = packageDate
                End If
                If energyGuideDate <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrEnergyGuideDate"
                    updatedProductAttributes(attributeIndex).AttributeValue = energyGuideDate
                End If
                If dateFirstReceived <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDateFirstReceived"
                    updatedProductAttributes(attributeIndex).AttributeValue = dateFirstReceived
                End If
                If dateLastCosted <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDateLastCosted"
                    updatedProductAttributes(attributeIndex).AttributeValue = dateLastCosted
                End If
                If summerSale <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrSummerSale"
                    updatedProductAttributes(attributeIndex).AttributeValue = summerSale
                End If
                If leaseToOwn <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrLeasetoOwn"
                    updatedProductAttributes(attributeIndex).AttributeValue = leaseToOwn
                End If
                If upsShipping <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrUPSShipping"
                    updatedProductAttributes(attributeIndex).AttributeValue = upsShipping
                End If
                If freeShipping <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFreeShipping"
                    updatedProductAttributes(attributeIndex).AttributeValue = freeShipping
                End If
                If freeFinancing <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFreeFinancing"
                    updatedProductAttributes(attributeIndex).AttributeValue = freeFinancing
                End If
                If shipsInOriginalContainer <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrShipsinOriginalContainer"
                    updatedProductAttributes(attributeIndex).AttributeValue = shipsInOriginalContainer
                End If
                If shipsInAttachedBox <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrShipsinAttachedBox"
                    updatedProductAttributes(attributeIndex).AttributeValue = shipsInAttachedBox
                End If
                If factoryBundleMount <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFactoryBundleMount"
                    updatedProductAttributes(attributeIndex).AttributeValue = factoryBundleMount
                End If
                If installationServiceOffered <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrInstallationServiceOffered"
                    updatedProductAttributes(attributeIndex).AttributeValue = installationServiceOffered
                End If
                If installationServiceOow <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrInstallationServiceOOW"
                    updatedProductAttributes(attributeIndex).AttributeValue = installationServiceOow
                End If
                If substituteReplacement <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrSubstituteReplacement"
                    updatedProductAttributes(attributeIndex).AttributeValue = substituteReplacement
                End If
                If lookingForSmallBusiness <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrLookingforSmallBusiness"
                    updatedProductAttributes(attributeIndex).AttributeValue = lookingForSmallBusiness
                End If
                ' As the final block, this is where attributeIndex can reach 27, when all 28
                ' values are present.
                If itemEnergyRating <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrItemEnergyRating"
                    updatedProductAttributes(attributeIndex).AttributeValue = itemEnergyRating
                End If
                ' SendProductAttributes catches and logs its own failures. The debug entry below
                ' is written whether or not the call succeeded.
                SendProductAttributes(updatedProductAttributes)
                ' This Logger exists only inside the If block, so the Catch below declares its
                ' own.
                Dim logger As New Logger
                Dim entry As New Logger.LogEntry
                ' Now is read after SendProductAttributes has returned, so this entry's time comes
                ' after the service round trip and after the entries SendProductAttributes writes
                ' itself.
                entry.SetValue(Now)
                entry.SetValue(LogLevel.DEBUGGING)
                entry.SetValue("Sending Product Update Request")
                ' ReferenceLoopHandling.Serialize makes Json.NET write a reference it has already
                ' visited instead of raising its default self-referencing loop error.
                Dim settings2 As New JsonSerializerSettings()
                settings2.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
                ' Formatting.None keeps the JSON on one line in the log.
                settings2.Formatting = Formatting.None
                settings2.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
                ' The logged JSON is the array exactly as it was passed to the service, in the
                ' same order.
                Dim logResult As String = JsonConvert.SerializeObject(updatedProductAttributes, settings2)
                ' The message holds the whole array, one JSON object per entry, in index order.
                entry.SetMessage(logResult)
                ' This is reached only when SendProductAttributes returns normally. An exception
                ' escaping it, for example from closing the client in its Finally, skips this
                ' entry and goes to the Catch instead.
                logger.Log(entry)
            End If
        Catch ex As Exception
            ' This handler covers any exception in the Try, not only the read. A failure while
            ' building, sending or serializing is also logged with the SQL READER text.
            sqlcon.Close()
            ' The Logger declared in the Try is scoped to the If block, so it is not visible here
            ' and the Catch needs its own.
            Dim logger As New Logger
            Dim entry As New Logger.LogEntry

            ' Now here is the time the failure is handled. When the failure came from the send,
            ' that can be well after the read started.
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            ' The title matches the DEBUGGING entry's title, so the CRITICAL level and the SQL
            ' READER text are what mark this entry as a failure.
            entry.SetValue("Sending Product Update Request")
            ' The message starts with itemIntegrationId so the failing item can be found in the
            ' log.
            entry.SetMessage(itemIntegrationId & " SQL READER METHOD - MESSAGE: " & ex.Message)
            ' An exception thrown by Log here leaves SyncProductAttributes, since nothing catches
            ' inside this Catch block.
            logger.Log(entry)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same read and send as SyncProductAttributes, with two price values added. A price
    ''' greater than -1 is sent, and that includes 0. A price of -1 or lower is left out. The
    ''' attrLookingforSmallBusiness column is not read here, because that attribute name carries
    ''' secondPrice instead.
    ''' </summary>
    Public Sub SyncProductAttributesWithPrices(ByVal itemIntegrationId As String, ByVal itemNo As String, ByVal firstPrice As Decimal, ByVal secondPrice As Decimal)
        ' ***************************************************************************************
        ' This routine attempts to read returned SQL data into memory
        ' initialize update working fields
        '
        Dim attributeIndex As Integer
        ' ReDim sizes this later from the present column values plus one slot for each price above
        ' -1. That is up to 27 strings plus 2 prices: 29 slots, indices 0 to 28.
        Dim updatedProductAttributes() As ProductTasks.ProductAttribute
        Dim reader As SqlDataReader
        Dim ordinal As Integer
        ' On every row the loop adds one for each price above -1. With two rows and both prices at
        ' 0, the prices alone add 4, while the recount adds at most 2 for them.
        Dim attributeCount As Integer
        Dim refurbished As String
        Dim displayOnWebsite As String
        Dim comingSoon As String
        Dim displayInCategory As String
        Dim personalizedProduct As String
        Dim exclusiveLine As String
        Dim comServPlan As String
        Dim planType As String
        Dim establishedDate As String
        Dim freeShippingGroundUsa As String
        Dim installation As String
        Dim packageDate As String
        Dim energyGuideDate As String
        Dim dateFirstReceived As String
        Dim dateLastCosted As String
        Dim summerSale As String
        Dim leaseToOwn As String
        Dim upsShipping As String
        Dim freeShipping As String
        Dim freeFinancing As String
        Dim shipsInOriginalContainer As String
        Dim shipsInAttachedBox As String
        Dim factoryBundleMount As String
        Dim installationServiceOffered As String
        Dim installationServiceOow As String
        Dim substituteReplacement As String
        ' This routine keeps no variable for attrLookingforSmallBusiness, so its strings number
        ' 27, one fewer than in SyncProductAttributes.
        Dim itemEnergyRating As String
        Dim dateValue As Date
        ' As in SyncProductAttributes, this is created before the Try. A connection string failure
        ' therefore reaches the caller without this routine's CRITICAL entry.
        Dim sqlcon As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        Dim result As New ProductTasks.UpdateProductAttributesResponse
        ' SELECT ITEM ATTRIBUTES
        refurbished = Nothing
        displayOnWebsite = Nothing
        comingSoon = Nothing
        displayInCategory = Nothing
        personalizedProduct = Nothing
        exclusiveLine = Nothing
        comServPlan = Nothing
        planType = Nothing
        establishedDate = Nothing
        freeShippingGroundUsa = Nothing
        installation = Nothing
        packageDate = Nothing
        energyGuideDate = Nothing
        dateFirstReceived = Nothing
        dateLastCosted = Nothing
        summerSale = Nothing
        leaseToOwn = Nothing
        upsShipping = Nothing
        freeShipping = Nothing
        freeFinancing = Nothing
        dateValue = Nothing
        shipsInOriginalContainer = Nothing
        shipsInAttachedBox = Nothing
        factoryBundleMount = Nothing
        installationServiceOffered = Nothing
        installationServiceOow = Nothing
        substituteReplacement = Nothing
        itemEnergyRating = Nothing
        ordinal = 0
        attributeCount = 0
        attributeIndex = 0
        cmd.Connection = sqlcon
        ' SELECT ITEM NEW AND UPDATE DATA
        cmd.CommandText = "SELECT * FROM cp_ItemWork INNER JOIN " & DataAccess2.Config.bwo() & ".ci_ItemAttributes ON cp_ItemWork.ITEMNO = ci_ItemAttributes.ITEM WHERE cp_ItemWork.ITEMNO = @p1"
        ' AddWithValue infers the parameter type from the String, so @p1 goes to the server as
        ' nvarchar sized to the value. A Nothing itemNo fails at ExecuteReader, as in
        ' SyncProductAttributes.
        cmd.Parameters.AddWithValue("@p1", itemNo)
        ' As in SyncProductAttributes, one Try covers everything. The prices are counted and added
        ' only inside it, so a failed read means neither price is sent.
        Try
            sqlcon.Open()
            ' An empty reader still reaches the send step when a price is above -1. The loop adds
            ' nothing, but the If below passes on the price test alone, and the array then holds
            ' only the price entries.
            reader = cmd.ExecuteReader
            With reader
                ' Each row overwrites the values, as in SyncProductAttributes, and the prices are
                ' counted again on every row.
                While .Read
                    ' Add product attributes
                    ' **********************
                    '
                    ' Refurbished
                    Try
                        ' The column blocks here match those of SyncProductAttributes one for one,
                        ' except attrLookingforSmallBusiness, which is not read.
                        ordinal = reader.GetOrdinal("attrRefurbished")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            refurbished = Nothing
                        Else
                            refurbished = reader.Item("attrRefurbished").ToString
                        End If
                    Catch
                        refurbished = Nothing
                    End Try
                    If Not IsNothing(refurbished) And Len(Trim(refurbished)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Display on Website
                    Try
                        ordinal = reader.GetOrdinal("attrDisplayonWebsite")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            displayOnWebsite = Nothing
                        Else
                            displayOnWebsite = reader.Item("attrDisplayonWebsite").ToString
                        End If
                    Catch
                        displayOnWebsite = Nothing
                    End Try
                    If Not IsNothing(displayOnWebsite) And Len(Trim(displayOnWebsite)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Coming Soon
                    Try
                        ordinal = reader.GetOrdinal("attrComingSoon")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            comingSoon = Nothing
                        Else
                            comingSoon = reader.Item("attrComingSoon").ToString
                        End If
                    Catch
                        comingSoon = Nothing
                    End Try
                    If Not IsNothing(comingSoon) And Len(Trim(comingSoon)) > 0 Then
                        attributeCount += 1
                    End If
                    ' DisplayinCategory
                    Try
                        ordinal = reader.GetOrdinal("attrDisplayinCategory")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            displayInCategory = Nothing
                        Else
                            displayInCategory = reader.Item("attrDisplayinCategory").ToString
                        End If
                    Catch
                        displayInCategory = Nothing
                    End Try
                    If Not IsNothing(displayInCategory) And Len(Trim(displayInCategory)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Personalized Product
                    Try
                        ordinal = reader.GetOrdinal("attrPersonalizedProduct")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            personalizedProduct = Nothing
                        Else
                            personalizedProduct = reader.Item("attrPersonalizedProduct").ToString
                        End If
                    Catch
                        personalizedProduct = Nothing
                    End Try
                    If Not IsNothing(personalizedProduct) And Len(Trim(personalizedProduct)) > 0 Then
                        attributeCount += 1
                    End If
                    ' ExclusiveLine
                    Try
                        ordinal = reader.GetOrdinal("attrExclusiveLine")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            exclusiveLine = Nothing
                        Else
                            exclusiveLine = reader.Item("attrExclusiveLine").ToString
                        End If
                    Catch
                        exclusiveLine = Nothing
                    End Try
                    If Not IsNothing(exclusiveLine) And Len(Trim(exclusiveLine)) > 0 Then
                        attributeCount += 1
                    End If
                    ' ComServPlan
                    Try
                        ordinal = reader.GetOrdinal("attrComServPlan")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            comServPlan = Nothing
                        Else
                            comServPlan = reader.Item("attrComServPlan").ToString
                        End If
                    Catch
                        comServPlan = Nothing
                    End Try
                    If Not IsNothing(comServPlan) And Len(Trim(comServPlan)) > 0 Then
                        attributeCount += 1
                    End If
                    ' PlanType
                    Try
                        ordinal = reader.GetOrdinal("attrPlanType")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            planType = Nothing
                        Else
                            planType = reader.Item("attrPlanType").ToString
                        End If
                    Catch
                        planType = Nothing
                    End Try
                    If Not IsNothing(planType) And Len(Trim(planType)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute EstablishedDate
                    Try
                        ordinal = reader.GetOrdinal("attrEstablishedDate")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            establishedDate = Nothing
                        Else
                            ' This column is read with ToString here too, so this routine and
                            ' SyncProductAttributes send the same text for it from the same row.
                            establishedDate = reader.Item("attrEstablishedDate").ToString
                        End If
                    Catch
                        establishedDate = Nothing
                    End Try
                    If Not IsNothing(establishedDate) And Len(Trim(establishedDate)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute FreeShippingGroundUSA
                    Try
                        ordinal = reader.GetOrdinal("attrFreeShippingGroundUSA")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            freeShippingGroundUsa = Nothing
                        Else
                            freeShippingGroundUsa = reader.Item("attrFreeShippingGroundUSA").ToString
                        End If
                    Catch
                        freeShippingGroundUsa = Nothing
                    End Try
                    If Not IsNothing(freeShippingGroundUsa) And Len(Trim(freeShippingGroundUsa)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute Installation datetime
                    Try
                        ordinal = reader.GetOrdinal("attrInstallation")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            installation = Nothing
                        Else
                            ' Under the same culture, the date attributes sent here have the same
                            ' text as those SyncProductAttributes sends for the same row.
                            dateValue = .GetDateTime(ordinal)
                            installation = dateValue.ToShortDateString
                        End If
                    Catch
                        installation = Nothing
                    End Try
                    If Not IsNothing(installation) And Len(Trim(installation)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute PackageDate datetime
                    Try
                        ordinal = reader.GetOrdinal("attrPackageDate")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            packageDate = Nothing
                        Else
                            dateValue = .GetDateTime(ordinal)
                            packageDate = dateValue.ToShortDateString
                        End If
                    Catch
                        packageDate = Nothing
                    End Try
                    If Not IsNothing(packageDate) And Len(Trim(packageDate)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute EnergyGuideDate datetime
                    Try
                        ordinal = reader.GetOrdinal("attrEnergyGuideDate")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            energyGuideDate = Nothing
                        Else
                            dateValue = .GetDateTime(ordinal)
                            energyGuideDate = dateValue.ToShortDateString
                        End If
                    Catch
                        energyGuideDate = Nothing
                    End Try
                    If Not IsNothing(energyGuideDate) And Len(Trim(energyGuideDate)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute DateFirstReceived datetime
                    Try
                        ordinal = reader.GetOrdinal("attrDateFirstReceived")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            dateFirstReceived = Nothing
                        Else
                            dateValue = .GetDateTime(ordinal)
                            dateFirstReceived = dateValue.ToShortDateString
                        End If
                    Catch
                        dateFirstReceived = Nothing
                    End Try
                    If Not IsNothing(dateFirstReceived) And Len(Trim(dateFirstReceived)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Attribute DateLastCosted datetime
                    Try
                        ordinal = reader.GetOrdinal("attrDateLastCosted")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            dateLastCosted = Nothing
                        Else
                            dateValue = .GetDateTime(ordinal)
                            dateLastCosted = dateValue.ToShortDateString
                        End If
                    Catch
                        dateLastCosted = Nothing
                    End Try
                    If Not IsNothing(dateLastCosted) And Len(Trim(dateLastCosted)) > 0 Then
                        attributeCount += 1
                    End If
                    ' summersale
                    Try
                        ordinal = reader.GetOrdinal("attrSummerSale")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            summerSale = Nothing
                        Else
                            summerSale = reader.Item("attrSummerSale").ToString
                        End If
                    Catch
                        summerSale = Nothing
                    End Try
                    If Not IsNothing(summerSale) And Len(Trim(summerSale)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Lease to Own
                    Try
                        ordinal = reader.GetOrdinal("attrLeasetoOwn")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            leaseToOwn = Nothing
                        Else
                            leaseToOwn = reader.Item("attrLeasetoOwn").ToString
                        End If
                    Catch
                        leaseToOwn = Nothing
                    End Try
                    If Not IsNothing(leaseToOwn) And Len(Trim(leaseToOwn)) > 0 Then
                        attributeCount += 1
                    End If
                    ' UPS Shipping
                    Try
                        ordinal = reader.GetOrdinal("attrUPSShipping")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            upsShipping = Nothing
                        Else
                            upsShipping = reader.Item("attrUPSShipping").ToString
                        End If
                    Catch
                        upsShipping = Nothing
                    End Try
                    If Not IsNothing(upsShipping) And Len(Trim(upsShipping)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Free Shipping
                    Try
                        ordinal = reader.GetOrdinal("attrFreeShipping")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            freeShipping = Nothing
                        Else
                            freeShipping = reader.Item("attrFreeShipping").ToString
                        End If
                    Catch
                        freeShipping = Nothing
                    End Try
                    If Not IsNothing(freeShipping) And Len(Trim(freeShipping)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Free Financing
                    Try
                        ordinal = reader.GetOrdinal("attrFreeFinancing")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            freeFinancing = Nothing
                        Else
                            freeFinancing = reader.Item("attrFreeFinancing").ToString
                        End If
                    Catch
                        freeFinancing = Nothing
                    End Try
                    If Not IsNothing(freeFinancing) And Len(Trim(freeFinancing)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Ships in Original Container
                    Try
                        ordinal = reader.GetOrdinal("attrShipsinOriginalContainer")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            shipsInOriginalContainer = Nothing
                        Else
                            shipsInOriginalContainer = reader.Item("attrShipsinOriginalContainer").ToString
                        End If
                    Catch
                        shipsInOriginalContainer = Nothing
                    End Try
                    If Not IsNothing(shipsInOriginalContainer) And Len(Trim(shipsInOriginalContainer)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Ships in Attached Box
                    Try
                        ordinal = reader.GetOrdinal("attrShipsinAttachedBox")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            shipsInAttachedBox = Nothing
                        Else
                            shipsInAttachedBox = reader.Item("attrShipsinAttachedBox").ToString
                        End If
                    Catch
                        shipsInAttachedBox = Nothing
                    End Try
                    If Not IsNothing(shipsInAttachedBox) And Len(Trim(shipsInAttachedBox)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Factory Bundle Mount
                    Try
                        ordinal = reader.GetOrdinal("attrFactoryBundleMount")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            factoryBundleMount = Nothing
                        Else
                            factoryBundleMount = reader.Item("attrFactoryBundleMount").ToString
                        End If
                    Catch
                        factoryBundleMount = Nothing
                    End Try
                    If Not IsNothing(factoryBundleMount) And Len(Trim(factoryBundleMount)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Installation Service Offered
                    Try
                        ordinal = reader.GetOrdinal("attrInstallationServiceOffered")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            installationServiceOffered = Nothing
                        Else
                            installationServiceOffered = reader.Item("attrInstallationServiceOffered").ToString
                        End If
                    Catch
                        installationServiceOffered = Nothing
                    End Try
                    If Not IsNothing(installationServiceOffered) And Len(Trim(installationServiceOffered)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Installation Service OOW
                    Try
                        ordinal = reader.GetOrdinal("attrInstallationServiceOOW")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            installationServiceOow = Nothing
                        Else
                            installationServiceOow = reader.Item("attrInstallationServiceOOW").ToString
                        End If
                    Catch
                        installationServiceOow = Nothing
                    End Try
                    If Not IsNothing(installationServiceOow) And Len(Trim(installationServiceOow)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Substitute Replacement
                    Try
                        ordinal = reader.GetOrdinal("attrSubstituteReplacement")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            substituteReplacement = Nothing
                        Else
                            substituteReplacement = reader.Item("attrSubstituteReplacement").ToString
                        End If
                    Catch
                        substituteReplacement = Nothing
                    End Try
                    If Not IsNothing(substituteReplacement) And Len(Trim(substituteReplacement)) > 0 Then
                        attributeCount += 1
                    End If
                    ' Item Energy Rating
                    Try
                        ordinal = reader.GetOrdinal("attrItemEnergyRating")  ' check for null value
                        If reader.IsDBNull(ordinal) Then
                            itemEnergyRating = Nothing
                        Else
                            itemEnergyRating = reader.Item("attrItemEnergyRating").ToString
                        End If
                    Catch
                        itemEnergyRating = Nothing
                    End Try
                    ' After this block the column reads for the row are done, and only the two
                    ' price checks remain.
                    If Not IsNothing(itemEnergyRating) And Len(Trim(itemEnergyRating)) > 0 Then
                        attributeCount += 1
                    End If
                    ' if decimal fields have a value then increment attribute counter
                    If firstPrice > -1 Then
                        attributeCount += 1
                    End If
                    ' This test is independent of firstPrice. With firstPrice at -1 and
                    ' secondPrice at 0, only the second price is counted and sent.
                    If secondPrice > -1 Then
                        attributeCount += 1
                    End If
                End While
            End With
            ' Closed before the web service call, as in SyncProductAttributes.
            sqlcon.Close()
            ' create attribute update array and send it.
            '
            If refurbished <> Nothing Or displayOnWebsite <> Nothing Or comingSoon <> Nothing Or displayInCategory <> Nothing Or personalizedProduct <> Nothing _
                Or exclusiveLine <> Nothing Or comServPlan <> Nothing Or planType <> Nothing Or establishedDate <> Nothing Or freeShippingGroundUsa <> Nothing _
                Or installation <> Nothing Or packageDate <> Nothing Or energyGuideDate <> Nothing Or dateFirstReceived <> Nothing Or dateLastCosted <> Nothing _
                Or summerSale <> Nothing Or leaseToOwn <> Nothing Or upsShipping <> Nothing Or freeShipping <> Nothing Or freeFinancing <> Nothing _
                Or shipsInOriginalContainer <> Nothing Or shipsInAttachedBox <> Nothing Or factoryBundleMount <> Nothing Or installationServiceOffered <> Nothing _
                Or installationServiceOow <> Nothing Or substituteReplacement <> Nothing Or firstPrice > -1 Or secondPrice > -1 _
                Or itemEnergyRating <> Nothing Then
                ' Besides the column values, the test above also passes when either price is
                ' greater than -1. The array size still comes only from attributeCount.
                attributeCount = Array.FindAll(New String() {refurbished, displayOnWebsite, comingSoon, displayInCategory, personalizedProduct, exclusiveLine, comServPlan, planType, establishedDate, freeShippingGroundUsa, installation, packageDate, energyGuideDate, dateFirstReceived, dateLastCosted, summerSale, leaseToOwn, upsShipping, freeShipping, freeFinancing, shipsInOriginalContainer, shipsInAttachedBox, factoryBundleMount, installationServiceOffered, installationServiceOow, substituteReplacement, itemEnergyRating}, Function(v) v <> Nothing).Length _
                    + If(firstPrice > -1, 1, 0) + If(secondPrice > -1, 1, 0)
                ' The If above and the recount use the same tests, so whenever this line runs
                ' attributeCount is at least 1 and the bound is 0 or more. With three present
                ' values, firstPrice 0 and secondPrice -1, the count is 3 + 1 + 0 = 4, and the
                ' indices run from 0 to 3.
                ReDim updatedProductAttributes(attributeCount - 1)
                ' As in SyncProductAttributes, this starts one below 0 because each block
                ' increments before it writes.
                attributeIndex = -1
                If refurbished <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrRefurbished"
                    updatedProductAttributes(attributeIndex).AttributeValue = refurbished
                End If
                If displayOnWebsite <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDisplayonWebsite"
                    updatedProductAttributes(attributeIndex).AttributeValue = displayOnWebsite
                End If
                If comingSoon <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrComingSoon"
                    updatedProductAttributes(attributeIndex).AttributeValue = comingSoon
                End If
                If displayInCategory <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDisplayinCategory"
                    updatedProductAttributes(attributeIndex).AttributeValue = displayInCategory
                End If
                If personalizedProduct <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrPersonalizedProduct"
                    updatedProductAttributes(attributeIndex).AttributeValue = personalizedProduct
                End If
                If exclusiveLine <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrExclusiveLine"
                    updatedProductAttributes(attributeIndex).AttributeValue = exclusiveLine
                End If
                If comServPlan <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrComServPlan"
                    updatedProductAttributes(attributeIndex).AttributeValue = comServPlan
                End If
                If planType <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrPlanType"
                    updatedProductAttributes(attributeIndex).AttributeValue = planType
                End If
                If establishedDate <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrEstablishedDate"
                    updatedProductAttributes(attributeIndex).AttributeValue = establishedDate
                End If
                If freeShippingGroundUsa <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFreeShippingGroundUSA"
                    updatedProductAttributes(attributeIndex).AttributeValue = freeShippingGroundUsa
                End If
                If installation <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrInstallation"
                    updatedProductAttributes(attributeIndex).AttributeValue = installation
                End If
                If packageDate <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrPackageDate"
                    updatedProductAttributes(attributeIndex).AttributeValue = packageDate
                End If
                If energyGuideDate <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrEnergyGuideDate"
                    updatedProductAttributes(attributeIndex).AttributeValue = energyGuideDate
                End If
                If dateFirstReceived <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDateFirstReceived"
                    updatedProductAttributes(attributeIndex).AttributeValue = dateFirstReceived
                End If
                If dateLastCosted <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrDateLastCosted"
                    updatedProductAttributes(attributeIndex).AttributeValue = dateLastCosted
                End If
                If summerSale <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrSummerSale"
                    updatedProductAttributes(attributeIndex).AttributeValue = summerSale
                End If
                If leaseToOwn <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrLeasetoOwn"
                    updatedProductAttributes(attributeIndex).AttributeValue = leaseToOwn
                End If
                If upsShipping <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrUPSShipping"
                    updatedProductAttributes(attributeIndex).AttributeValue = upsShipping
                End If
                If freeShipping <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFreeShipping"
                    updatedProductAttributes(attributeIndex).AttributeValue = freeShipping
                End If
                If freeFinancing <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFreeFinancing"
                    updatedProductAttributes(attributeIndex).AttributeValue = freeFinancing
                End If
                If shipsInOriginalContainer <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrShipsinOriginalContainer"
                    updatedProductAttributes(attributeIndex).AttributeValue = shipsInOriginalContainer
                End If
                If shipsInAttachedBox <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrShipsinAttachedBox"
                    updatedProductAttributes(attributeIndex).AttributeValue = shipsInAttachedBox
                End If
                If factoryBundleMount <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrFactoryBundleMount"
                    updatedProductAttributes(attributeIndex).AttributeValue = factoryBundleMount
                End If
                If installationServiceOffered <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrInstallationServiceOffered"
                    updatedProductAttributes(attributeIndex).AttributeValue = installationServiceOffered
                End If
                If installationServiceOow <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrInstallationServiceOOW"
                    updatedProductAttributes(attributeIndex).AttributeValue = installationServiceOow
                End If
                ' substituteReplacement is the last column value placed before the prices. The
                ' energy rating is the only column value that can follow them.
                If substituteReplacement <> Nothing Then
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrSubstituteReplacement"
                    updatedProductAttributes(attributeIndex).AttributeValue = substituteReplacement
                End If
                ' firstPrice is sent under the name attrItemSEO as Decimal.ToString in the current
                ' culture. The decimal keeps its scale, so 12.50 goes out as 12.50, or as 12,50
                ' under a culture that uses a comma for the decimal separator.
                If firstPrice > -1 Then
                    ' The price entry comes right after the last present column value other than
                    ' the energy rating. With three such values it lands at index 3.
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrItemSEO"
                    ' A price of exactly 0 passes the test and goes out as 0, so a zero price is
                    ' sent, not skipped.
                    updatedProductAttributes(attributeIndex).AttributeValue = firstPrice.ToString
                End If
                ' secondPrice is sent under the attrLookingforSmallBusiness name and formatted the
                ' same way as firstPrice. This routine never reads that column from the database,
                ' so the name appears at most once in the array.
                If secondPrice > -1 Then
                    ' This follows firstPrice whether or not firstPrice was added. With firstPrice
                    ' at -1, it takes the index firstPrice would have used.
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrLookingforSmallBusiness"
                    updatedProductAttributes(attributeIndex).AttributeValue = secondPrice.ToString
                End If
                ' Placed after the prices, so in this routine the energy rating is the last entry.
                If itemEnergyRating <> Nothing Then
                    ' Using the recount, this block reaches at most index 28, when all 27 strings
                    ' and both prices are present.
                    attributeIndex += 1
                    updatedProductAttributes(attributeIndex) = New ProductTasks.ProductAttribute
                    updatedProductAttributes(attributeIndex).ItemIntegrationId = itemIntegrationId
                    updatedProductAttributes(attributeIndex).AttributeName = "attrItemEnergyRating"
                    updatedProductAttributes(attributeIndex).AttributeValue = itemEnergyRating
                End If
                ' When no column value is present but a price is above -1, only the price entries
                ' go out.
                SendProductAttributes(updatedProductAttributes)
                ' As in SyncProductAttributes, this Logger is declared inside the If block, and
                ' the Catch declares its own.
                Dim logger As New Logger
                Dim entry As New Logger.LogEntry
                ' The entry is stamped after the send returns, so its time follows the service
                ' round trip.
                entry.SetValue(Now)
                entry.SetValue(LogLevel.DEBUGGING)
                entry.SetValue("Sending Product Update Request")
                ' These are the same serializer settings as in SyncProductAttributes, so both
                ' routines log in the same one-line, ASCII-escaped form.
                Dim settings2 As New JsonSerializerSettings()
                settings2.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
                settings2.Formatting = Formatting.None
                settings2.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
                ' The JSON shows the prices as strings, because AttributeValue received
                ' firstPrice.ToString and secondPrice.ToString.
                Dim logResult As String = JsonConvert.SerializeObject(updatedProductAttributes, settings2)
                entry.SetMessage(logResult)
                ' This is skipped when the send throws, for example from closing the client, and
                ' the Catch logs that exception instead.
                logger.Log(entry)
            End If
        Catch ex As Exception
            ' Any exception in the Try lands here, including those raised after the read, and is
            ' logged with the SQL READER text.
            sqlcon.Close()
            Dim logger As New Logger
            Dim entry As New Logger.LogEntry

            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue("Sending Product Update Request")
            ' The message layout is the same as in SyncProductAttributes: the id, the SQL READER
            ' label, and ex.Message.
            entry.SetMessage(itemIntegrationId & " SQL READER METHOD - MESSAGE: " & ex.Message)
            ' An exception from Log itself leaves the routine, since nothing catches inside this
            ' Catch.
            logger.Log(entry)
        End Try
    End Sub
    ''' <summary>
    ''' Makes one UpdateProductAttributes call with the given array, building a new SOAP client and
    ''' authentication header on every call. Exceptions from the call are not rethrown. The error
    ''' message is logged at ERRORS first, then the payload itself as XML.
    ''' </summary>
    Public Sub SendProductAttributes(ByVal attributes() As ProductTasks.ProductAttribute)
        ' ***************************************************************************************
        ' this function adds product attributes to CP 
        Dim auth As New ProductTasks.AuthenticationHeader
        ' The client is created outside the Try. An exception from this constructor reaches the
        ' caller before anything is logged, and the Finally that closes the client does not run
        ' for it.
        Dim proxy As New ProductTasks.ProductTasksSoapClient
        ' This is only a holder: the service's return value is stored in its
        ' UpdateProductAttributesResult so that InnerXml can be logged.
        Dim result As New ProductTasks.UpdateProductAttributesResponse

        ' LOG 
        Dim logger As New Logger
        ' The same entry object is passed to Log for the success entry and for both failure
        ' entries.
        Dim entry As New Logger.LogEntry
        '
        entry.SetValue(Now)
        ' The title is set once here for the success path. The failure path sets it again before
        ' the payload entry.
        entry.SetValue("Sending Product Update Request")
        ' 
        ' authentication - use current store and CP login
        auth.StoreLogin = DataAccess2.Config.StoreLogin()    'User Login
        auth.StorePassword = DataAccess2.Config.StorePassword()   'User Password
        auth.WebServiceKey = DataAccess2.Config.WebServiceKey()  ' API Name 
        '
        ' call CP
        Try
            ' The result is kept only so its InnerXml can be logged. If the service returns no
            ' result, reading InnerXml throws, and the catch branch logs that failure.
            result.UpdateProductAttributesResult = proxy.UpdateProductAttributes(auth, attributes)
            '
            ' log success
            entry.SetValue(Now)
            ' This is reached only when the call returned and its result could be stored. An
            ' exception in either step goes to the Catch.
            entry.SetValue(LogLevel.INFORMATIONAL)
            ' InnerXml holds the markup of the result's child nodes, without the result element's
            ' own tags.
            entry.SetMessage(result.UpdateProductAttributesResult.InnerXml)
            ' On success, this single INFORMATIONAL entry is the only one this method writes.
            logger.Log(entry)
        Catch ex As Exception
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            ' Only ex.Message is logged, so this entry records neither the exception type nor the
            ' stack trace.
            entry.SetMessage(ex.Message)
            ' This first failure entry holds just the message. The payload follows in a second
            ' entry.
            logger.Log(entry)
            ' log XML of transmission
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            ' The title is set again for the payload entry, which reuses the entry object just
            ' logged with the message.
            entry.SetValue("Sending Product Update Request")
            ' The serializer type must be the array type, matching what is passed to Serialize;
            ' otherwise Serialize throws InvalidOperationException. This puts the failed payload
            ' into the log.
            Dim xmlAttr As New XmlSerializer(GetType(ProductTasks.ProductAttribute()))
            ' StringWriter collects the XML in memory. Its encoding is UTF-16, which the XML
            ' declaration written by Serialize reports.
            Dim writerA As New StringWriter()
            ' Serialize runs inside the Catch with no handler of its own. An exception here leaves
            ' the method after the Finally has run.
            xmlAttr.Serialize(writerA, attributes)
            ' ToString still returns the written text after Close.
            writerA.Close()
            ' The full payload XML becomes the message of the second ERRORS entry.
            entry.SetMessage(writerA.ToString)
            logger.Log(entry)
        Finally
            ' Close on a faulted channel throws, so a client left faulted by the call is aborted
            ' instead, which releases it without raising.
            If proxy.State = System.ServiceModel.CommunicationState.Faulted Then
                proxy.Abort()
            Else
                ' An exception from Close is not caught here. The two sync routines then log it as
                ' CRITICAL, and PushSingleAttribute passes it on to its own caller.
                proxy.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the ItemNo values of the cp_ItemWork rows that match itemNo as one comma-separated
    ''' string in ItemNo order. For example, two matching rows A1 give "A1, A1". Returns Nothing
    ''' when there are no rows or the query fails.
    ''' </summary>
    Public Function LoadAttributeValues(ByVal itemNo As String) As String
        '
        '***************************************************************************************************
        ' function  reads the items updates table and returns any pending updates
        ' 1=setup standard query statement
        Dim sqlText As String
        ' Counts the rows seen so far. Only whether it is 0 or not matters.
        Dim intLoop As Integer
        Dim mySQLConnection As SqlConnection
        Dim adpRS As SqlDataAdapter
        Dim ds As DataSet
        Dim row As DataRow

        ' Unlike the join query in the sync routines, this query qualifies cp_ItemWork with
        ' DataAccess2.Config.bwo(). The item number is still passed as @p1.
        sqlText = "SELECT ItemNo, LastUpdate FROM " & DataAccess2.Config.bwo() & ".cp_ItemWork WHERE ItemNo = @p1 ORDER BY ItemNo"
        ' The connection is created before the Try. An exception from BuildConnectionString or the
        ' constructor reaches the caller instead of producing a Nothing result.
        mySQLConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        ' The adapter builds its SelectCommand from the text and the connection, and that command
        ' receives @p1 just below.
        adpRS = New SqlDataAdapter(sqlText, mySQLConnection)
        ds = New DataSet()
        ' A Nothing itemNo leaves @p1 without a value, so Fill fails and the Catch returns
        ' Nothing.
        adpRS.SelectCommand.Parameters.AddWithValue("@p1", itemNo)
        '2=setup return string field
        LoadAttributeValues = Nothing
        intLoop = 0

        Try
            ' Fill opens and closes a closed connection by itself. Opening the connection first
            ' keeps it open until the explicit Close below.
            mySQLConnection.Open()
            ' 3=open the table, fill the data set, close our connection to this datatable
            adpRS.Fill(ds, "cp_ItemWork")
            ' The DataSet keeps its own copy of the rows, so the loop below runs with the
            ' connection already closed.
            mySQLConnection.Close()

            ' 4=now fill table with values.
            For Each row In ds.Tables("cp_ItemWork").Rows
                ' intLoop only tells the first row apart from the rest, so no separator comes
                ' before the first value.
                If intLoop = 0 Then
                    ' The first row replaces the Nothing set before the Try, so from here on the
                    ' result is a String.
                    LoadAttributeValues = row("ItemNo").ToString
                Else
                    ' Each later row adds a comma, a space and its value. Three rows of A1 grow
                    ' the result from A1 to A1, A1 and then to A1, A1, A1.
                    LoadAttributeValues = LoadAttributeValues & ", " & row("ItemNo").ToString
                End If
                intLoop += 1
            Next
        Catch ex As Exception
            ' Close on a connection that is already closed raises no error, so this line also
            ' works when Open itself failed.
            mySQLConnection.Close()
            ' On any failure the caller gets Nothing, even if some rows were already joined.
            LoadAttributeValues = Nothing
            Dim logger As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            ' This title differs from the one the send routines use, so these entries can be told
            ' apart in the log.
            entry.SetValue("BUILD ITEM COMMA LIST")
            entry.SetMessage(ex.Message)
            logger.Log(entry)
        End Try
    End Function
    ''' <summary>
    ''' Sends one attribute named ItemNo, whose value is the comma list from LoadAttributeValues.
    ''' Nothing is sent when that list is Nothing or blank.
    ''' </summary>
    Public Sub PushSingleAttribute(ByVal itemIntegrationId As String, ByVal itemNo As String)
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        Dim result As New ProductTasks.UpdateProductAttributesResponse
        '
        ' handle attributes.
        Dim updatedProductAttributes(0) As ProductTasks.ProductAttribute
        ' The (0) declaration gives a one-slot array whose element starts as Nothing, so the slot
        ' must be filled before its fields are set.
        updatedProductAttributes(0) = New ProductTasks.ProductAttribute
        ' The caller's itemIntegrationId tags the entry, while itemNo is used only for the lookup.
        updatedProductAttributes(0).ItemIntegrationId = itemIntegrationId
        ' The name is the literal ItemNo, not one of the attr column names the sync routines send.
        updatedProductAttributes(0).AttributeName = "ItemNo"
        ' LoadAttributeValues runs its own query and returns Nothing on failure or when there are
        ' no rows. That Nothing is stored as the value and checked just below.
        updatedProductAttributes(0).AttributeValue = LoadAttributeValues(itemNo)

        ' Len(Trim(Nothing)) is 0, so a Nothing result from LoadAttributeValues skips the send
        ' without a separate null check.
        If Len(Trim(updatedProductAttributes(0).AttributeValue)) > 0 Then
            ' SendProductAttributes logs its own failures, so the debug entry below is written
            ' either way.
            SendProductAttributes(updatedProductAttributes)
            ' This entry is logged after the send whether or not the call succeeded, since
            ' SendProductAttributes does not rethrow call failures. An exception from closing the
            ' client still skips it and leaves this routine, which has no Try.
            Dim logger As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.DEBUGGING)
            entry.SetValue("Sending Product Update Request")
            ' These are the same settings as in the sync routines, so this one-element array is
            ' logged in the same one-line, ASCII-escaped form.
            Dim settings2 As New JsonSerializerSettings()
            settings2.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
            settings2.Formatting = Formatting.None
            settings2.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
            Dim logResult As String = JsonConvert.SerializeObject(updatedProductAttributes, settings2)

            entry.SetMessage(logResult)
            logger.Log(entry)
        End If
    End Sub
End Module
