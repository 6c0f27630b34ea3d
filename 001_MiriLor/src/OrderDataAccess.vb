' Files quote request rows for an order and reads their pricing back, and separately walks
' customers' items to add, update or remove PermissionGranter overrides by comparing amounts with
' CreditLimits results. On the quote path, BuildRecord picks a route from the order type,
' CreateRecord or CreateRecordDetailed mint a GUID pair, each row of a reader procedure is
' inserted under that pair, and LoadRecord reads the pair's outputs and deletes its lock. Load,
' row-reading and insert failures go through FlagQuoteFailure, which sets DatabaseHelper.HadError
' instead of throwing. ProcessAllItems and ProcessAllRows send each customer to a plain or
' segmented handler chosen by HasEntryWithRetry.
Imports System.Data.SqlClient

Module OrderDataAccess
    ''' <summary>
    ''' Quote path for a plain order number. The GUID pair made below keys every row that
    ''' ProcessRecordRows files, and the same pair is then handed unchanged to LoadRecord, so the
    ''' load is keyed to the rows filed by this call. FrontGuid goes out as the detail ID and
    ''' BackGuid as the quote ID in both steps. Whether the returned BalanceInfo is complete shows
    ''' only in DatabaseHelper.HadError, since neither step throws on a database failure.
    ''' </summary>
    Public Function CreateRecord(ByVal CustomerCode As String, ByVal Prefix As String, ByVal ONumber As String, ByVal Quantity As Decimal,
                                 ByVal ForService As String, ByVal OLineID As String, ByVal ForDelivery As Date, ByVal QueuedStatus As String) As BalanceInfo
        Dim FrontGuid As Guid = Guid.NewGuid
        Dim BackGuid As Guid = Guid.NewGuid
        Dim OInfo As New BalanceInfo
        ' Insert errors only set HadError, so the load below runs even when no row was filed.
        ProcessRecordRows(FrontGuid, BackGuid, CustomerCode, Prefix, ONumber, Quantity.ToString(), ForService, OLineID, ForDelivery, QueuedStatus)
        OInfo = LoadRecord(FrontGuid, BackGuid, False)
        ' SetConnectionType runs after the load, so the order number is stored on OInfo even when
        ' the load failed and the other fields hold defaults or only a partial set.
        OInfo.SetConnectionType(ONumber)
        Return OInfo
    End Function

    ''' <summary>
    ''' Quote path for segmented orders. BuildRecord calls it with the base part of the order number
    ''' as ONumber and with the width, height and fold type it split from the full number. The flow
    ''' matches CreateRecord step for step: a fresh GUID pair, row filing under that pair, then a
    ''' load that removes the pair's lock. The differences are that rows are filed through
    ''' SaveRecordRow, which hands the three split values to its row query, and that LoadRecord is
    ''' passed True.
    ''' </summary>
    Public Function CreateRecordDetailed(ByVal CustomerCode As String, ByVal Prefix As String, ByVal ONumber As String, ByVal Quantity As Decimal,
                                         ByVal ForService As String, ByVal OLineID As String, ByVal ForDelivery As Date, ByVal Width As String,
                                         ByVal Height As String, ByVal FoldType As String, ByVal QueuedStatus As String) As BalanceInfo
        Dim FrontGuid As Guid = Guid.NewGuid
        Dim BackGuid As Guid = Guid.NewGuid
        Dim OInfo As New BalanceInfo
        ' SaveRecordRow reports its failures only through HadError, so LoadRecord on the next line
        ' is reached whatever happened while filing, and the pair's lock is removed there.
        SaveRecordRow(FrontGuid, BackGuid, CustomerCode, Prefix, ONumber, Quantity.ToString(), ForService, OLineID, ForDelivery, Width, Height, FoldType, QueuedStatus)
        OInfo = LoadRecord(FrontGuid, BackGuid, True)
        OInfo.SetConnectionType(ONumber)
        Return OInfo
    End Function

    ''' <summary>
    ''' Runs the lookup procedure for the GUID pair, copies its 25 output parameters into a
    ''' BalanceInfo and then removes the lock for the same pair. The lock removal runs on the
    ''' success path and on the failure path. A failure is logged and sets HadError.
    ''' </summary>
    Public Function LoadRecord(ByVal FrontGuid As Guid, ByVal BackGuid As Guid, ByVal LockRecord As Boolean) As BalanceInfo
        ' OInfo starts with BalanceInfo defaults and each setter below overwrites one field. On a
        ' failure, the fields set before the failing read keep their values and every later field
        ' stays at its default, so a caller that ignores HadError can receive real prices
        ' alongside unset fields.
        Dim OInfo As New BalanceInfo
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        ' The command is a stored procedure keyed by the GUID pair that CreateRecord or
        ' CreateRecordDetailed just used to file the request rows; three inputs go in and every
        ' other parameter is an output read back after execution.
        Dim cmd As New SqlCommand("spSelectNORRIFENInfoFromDB", cn)
        cmd.CommandType = Data.CommandType.StoredProcedure

        ' AddWithValue would infer the type from the Guid anyway; setting SqlDbType afterwards
        ' fixes it as uniqueidentifier, and the Direction line restates the default of Input. The
        ' quote ID parameter below is built the same way.
        Dim FrontParam As SqlParameter = cmd.Parameters.AddWithValue("@QuoteDetailID", FrontGuid)
        FrontParam.Direction = Data.ParameterDirection.Input
        FrontParam.SqlDbType = Data.SqlDbType.UniqueIdentifier

        Dim BackParam As SqlParameter = cmd.Parameters.AddWithValue("@QuoteID", BackGuid)
        BackParam.Direction = Data.ParameterDirection.Input
        BackParam.SqlDbType = Data.SqlDbType.UniqueIdentifier

        Dim LockRecordParam As SqlParameter =
            cmd.Parameters.AddWithValue("@LockQuoteRecord", 1)
        LockRecordParam.Direction = Data.ParameterDirection.Input
        LockRecordParam.SqlDbType = Data.SqlDbType.Bit

        ' Output parameters need no value before the call; SqlClient writes each Value once the
        ' procedure finishes. SmallMoney keeps four decimal places within about plus or minus
        ' 214,748, so every price, dimension and page value read back through these parameters as
        ' Decimal lies in that range.
        cmd.Parameters.Add("@DB_FrontPrice", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_FrontPrice").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_BackPrice", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_BackPrice").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_InitialFrontPrice", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_InitialFrontPrice").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_InitialBackPrice", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_InitialBackPrice").Direction = Data.ParameterDirection.Output

        ' A variable-length output parameter must declare a size or SqlClient refuses to run the
        ' command; the sizes here, from 8000 down to 1, bound how many characters the procedure
        ' can hand back in each text output.
        cmd.Parameters.Add("@DB_FrontSku", SqlDbType.VarChar, 8000)
        cmd.Parameters.Item("@DB_FrontSku").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_FrontColors", SqlDbType.Int)
        cmd.Parameters.Item("@DB_FrontColors").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_BackColors", SqlDbType.Int)
        cmd.Parameters.Item("@DB_BackColors").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_Width", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_Width").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_Height", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_Height").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_MinPages", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_MinPages").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_MaxPages", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_MaxPages").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_ProductCode", SqlDbType.VarChar, 10)
        cmd.Parameters.Item("@DB_ProductCode").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_MasterItemName", SqlDbType.VarChar, 30)
        cmd.Parameters.Item("@DB_MasterItemName").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_ProductTypeID", SqlDbType.Int)
        cmd.Parameters.Item("@DB_ProductTypeID").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_NonPressName", SqlDbType.VarChar, 30)
        cmd.Parameters.Item("@DB_NonPressName").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_NonPressID", SqlDbType.Int)
        cmd.Parameters.Item("@DB_NonPressID").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_DefaultSideName", SqlDbType.VarChar, 100)
        cmd.Parameters.Item("@DB_DefaultSideName").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_SetupPrice", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_SetupPrice").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_PagePrice", SqlDbType.SmallMoney)
        cmd.Parameters.Item("@DB_PagePrice").Direction = Data.ParameterDirection.Output

        ' The three range flags come back as one-character text and are stored on OInfo as
        ' strings, with no conversion to Boolean anywhere in this method.
        cmd.Parameters.Add("@DB_IsRangePrice", SqlDbType.VarChar, 1)
        cmd.Parameters.Item("@DB_IsRangePrice").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_IsRangeCoverage", SqlDbType.VarChar, 1)
        cmd.Parameters.Item("@DB_IsRangeCoverage").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_IsRangeNonPress", SqlDbType.VarChar, 1)
        cmd.Parameters.Item("@DB_IsRangeNonPress").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_QtyBreakNumber", SqlDbType.Int)
        cmd.Parameters.Item("@DB_QtyBreakNumber").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_COEngineName", SqlDbType.VarChar, 30)
        cmd.Parameters.Item("@DB_COEngineName").Direction = Data.ParameterDirection.Output

        cmd.Parameters.Add("@DB_COEngineID", SqlDbType.Int)
        cmd.Parameters.Item("@DB_COEngineID").Direction = Data.ParameterDirection.Output

        Try
            cn.Open()
            ' Output values are filled in only once ExecuteNonQuery returns, which is why every
            ' read of a Value follows this call; read any earlier, each would still be Nothing.
            cmd.ExecuteNonQuery()
            ' Each CType below throws InvalidCastException when its output comes back as DBNull.
            ' The first one to do so ends the load in the Catch, which logs it and sets HadError.
            OInfo.SetFrontPrice(CType(cmd.Parameters.Item("@DB_FrontPrice").Value, Decimal))
            OInfo.SetBackPrice(CType(cmd.Parameters.Item("@DB_BackPrice").Value, Decimal))
            OInfo.SetInitialFrontPrice(CType(cmd.Parameters.Item("@DB_InitialFrontPrice").Value, Decimal))
            OInfo.SetInitialBackPrice(CType(cmd.Parameters.Item("@DB_InitialBackPrice").Value, Decimal))
            ' ToString turns a DBNull output into an empty string, so a NULL SKU, product code or
            ' other text output is stored as empty text and does not end the load the way a NULL
            ' number does.
            OInfo.SetFrontSku(cmd.Parameters.Item("@DB_FrontSku").Value.ToString())
            OInfo.SetFrontColors(CType(cmd.Parameters.Item("@DB_FrontColors").Value, Integer))
            OInfo.SetBackColors(CType(cmd.Parameters.Item("@DB_BackColors").Value, Integer))
            OInfo.SetWidth(CType(cmd.Parameters.Item("@DB_Width").Value, Decimal))
            OInfo.SetHeight(CType(cmd.Parameters.Item("@DB_Height").Value, Decimal))
            OInfo.SetMinPages(CType(cmd.Parameters.Item("@DB_MinPages").Value, Decimal))
            OInfo.SetMaxPages(CType(cmd.Parameters.Item("@DB_MaxPages").Value, Decimal))
            OInfo.SetProductCode(cmd.Parameters.Item("@DB_ProductCode").Value.ToString())
            OInfo.SetMasterItemName(cmd.Parameters.Item("@DB_MasterItemName").Value.ToString())
            OInfo.SetProductTypeID(CType(cmd.Parameters("@DB_ProductTypeID").Value, Integer))
            OInfo.SetNonPressName(cmd.Parameters("@DB_NonPressName").Value.ToString())
            OInfo.SetNonPressID(CType(cmd.Parameters("@DB_NonPressID").Value, Integer))
            Try
                ' This read has its own Try, so a failure here sets the side name to Nothing and
                ' lets the later setters run, instead of ending the whole load in the outer Catch.
                OInfo.SetDefaultSideName(cmd.Parameters("@DB_DefaultSideName").Value.ToString())
            Catch
                OInfo.SetDefaultSideName(Nothing)
            End Try
            OInfo.SetSetupPrice(CType(cmd.Parameters("@DB_SetupPrice").Value, Decimal))
            OInfo.SetPagePrice(CType(cmd.Parameters("@DB_PagePrice").Value, Decimal))
            OInfo.SetIsRangePrice(cmd.Parameters("@DB_IsRangePrice").Value.ToString())
            OInfo.SetIsRangeCoverage(cmd.Parameters("@DB_IsRangeCoverage").Value.ToString())
            OInfo.SetIsRangeNonPress(cmd.Parameters("@DB_IsRangeNonPress").Value.ToString())
            OInfo.SetQtyBreakNumber(CType(cmd.Parameters("@DB_QtyBreakNumber").Value, Integer))
            OInfo.SetCOEngineName(cmd.Parameters("@DB_COEngineName").Value.ToString())
            ' When COEngineName returns a String, VB's = treats Nothing and an empty string as
            ' equal, so this test is true for both and String.Empty is stored either way; a name
            ' with any characters in it is left as read.
            If OInfo.COEngineName() = Nothing Then
                OInfo.SetCOEngineName(String.Empty)
            End If
            OInfo.SetCOEngineID(CType(cmd.Parameters("@DB_COEngineID").Value, Integer))

            cn.Close()
        Catch ex As Exception
            ' Closing in both branches keeps the connection from staying open when a read throws;
            ' Close on a connection that is already closed, or was never opened because Open
            ' itself failed, does not throw.
            cn.Close()
            FlagQuoteFailure(ex)
        End Try
        'Now whether this call was successful or not, delete the lock
        RemoveRecord(FrontGuid, BackGuid)

        ' No exception leaves the load itself, so a caller that needs to know whether OInfo is
        ' complete must look at DatabaseHelper.HadError, which this method can set but never
        ' clears.
        Return OInfo
    End Function

    ''' <summary>
    ''' Reads the rows a stored procedure returns for the order number and line ID, and files one
    ''' quote request per row under the given GUID pair. The customer code, prefix, quantity,
    ''' delivery date and queued status are copied onto every row unchanged. With no rows the loop
    ''' body never runs, nothing is filed and nothing is flagged. Reads are by position, so the
    ''' procedure's columns 0 to 34 must stay in the order this method expects; a shifted column of
    ''' another type mostly falls back to a default rather than failing.
    ''' </summary>
    Public Sub ProcessRecordRows(ByVal FrontGuid As Guid, ByVal BackGuid As Guid, ByVal CustomerCode As String, ByVal Prefix As String,
                                 ByVal ONumber As String, ByVal Quantity As String, ByVal ForService As String, ByVal OLineID As String,
                                 ByVal ForDelivery As DateTime, ByVal QueuedStatus As String)
        Dim TempReader As SqlDataReader
        Dim TempCmd As SqlCommand
        ' Every method in the module builds its own connection from
        ' DatabaseHelper.BuildConnectionString, so this reader shares no connection with the
        ' inserts and lookups it triggers.
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        TempCmd = New SqlCommand
        ' The VarChar parameters are added without a size, so SqlClient sizes each one from the
        ' length of the value it is given.
        TempCmd.Parameters.Add("@ONumber", SqlDbType.VarChar).Value = ONumber
        TempCmd.Parameters.Add("@OLineID", SqlDbType.VarChar).Value = OLineID
        TempCmd.Connection = cn
        TempCmd.CommandType = Data.CommandType.StoredProcedure
        TempCmd.CommandText = "spSelectOrderJobHoldersForTrait"
        Try
            cn.Open()
            ' The reader holds this connection open for the whole loop while InsertQuoteRequest
            ' opens its own and QueryCalendarDate and QueryCalendarDateAlt open theirs, so filing
            ' one row opens four further connections one after another; three rows mean twelve.
            TempReader = TempCmd.ExecuteReader
            While TempReader.Read
                ' Column 0 is the one read with no fallback of its own: a NULL or non-string value
                ' throws here and goes straight to the method's Catch.
                Dim AAOJournalID As String = TempReader.GetString(0)
                Dim AAOType As String
                ' GetString throws both for a NULL column and for a column that does not hold
                ' character data, so either case falls back to String.Empty here with no record of
                ' which one happened. The text columns below follow the same pattern with their
                ' own fallback values.
                Try
                    AAOType = TempReader.GetString(1)
                Catch
                    AAOType = String.Empty
                End Try
                Dim AAOStatus As String
                Try
                    AAOStatus = TempReader.GetString(2)
                Catch
                    AAOStatus = String.Empty
                End Try
                Dim AAOFrontBack As String
                Try
                    AAOFrontBack = TempReader.GetString(3)
                Catch
                    AAOFrontBack = String.Empty
                End Try
                Dim AAODescription As String
                Try
                    AAODescription = TempReader.GetString(4)
                Catch
                    AAODescription = String.Empty
                End Try
                Dim AAOProdCode As String
                Try
                    AAOProdCode = TempReader.GetString(5)
                Catch
                    AAOProdCode = String.Empty
                End Try
                Dim AAORework As String
                Try
                    AAORework = TempReader.GetString(6)
                Catch
                    AAORework = String.Empty
                End Try
                Dim AAOServices As String
                Try
                    AAOServices = TempReader.GetString(7)
                Catch
                    AAOServices = String.Empty
                End Try
                Dim AAOSpecialInst As String
                Try
                    AAOSpecialInst = TempReader.GetString(8)
                Catch
                    AAOSpecialInst = String.Empty
                End Try
                Dim AAOGroupglID As String
                Try
                    AAOGroupglID = TempReader.GetString(9)
                Catch
                    AAOGroupglID = String.Empty
                End Try
                Dim AAOID As String
                Try
                    AAOID = TempReader.GetString(10)
                Catch
                    AAOID = String.Empty
                End Try
                ' A Decimal cannot hold Nothing, so this fallback stores 0, and a NULL height
                ' reaches InsertQuoteRequest exactly like a real height of 0. GetDecimal does not
                ' convert other types either, so an int column in this position also lands here
                ' and becomes 0.
                Dim AAOOutsideHeight As Decimal
                Try
                    AAOOutsideHeight = TempReader.GetDecimal(11)
                Catch
                    AAOOutsideHeight = Nothing
                End Try
                Dim AAOInsideHeight As Decimal
                Try
                    AAOInsideHeight = TempReader.GetDecimal(12)
                Catch
                    AAOInsideHeight = Nothing
                End Try
                Dim AAOOutsideWidth As Decimal
                Try
                    AAOOutsideWidth = TempReader.GetDecimal(13)
                Catch
                    AAOOutsideWidth = Nothing
                End Try
                Dim AAOInsideWidth As Decimal
                Try
                    AAOInsideWidth = TempReader.GetDecimal(14)
                Catch
                    AAOInsideWidth = Nothing
                End Try
                Dim AAOQty As Decimal
                Try
                    AAOQty = TempReader.GetDecimal(15)
                Catch
                    AAOQty = Nothing
                End Try
                Dim AAOInkColorName As String
                Try
                    AAOInkColorName = TempReader.GetString(16)
                Catch
                    AAOInkColorName = String.Empty
                End Try
                Dim AAOColorsFront As Decimal
                Try
                    AAOColorsFront = TempReader.GetDecimal(17)
                Catch
                    AAOColorsFront = Nothing
                End Try
                Dim AAOColorsBack As Decimal
                Try
                    AAOColorsBack = TempReader.GetDecimal(18)
                Catch
                    AAOColorsBack = Nothing
                End Try
                Dim AAOPagecountInside As Decimal
                Try
                    AAOPagecountInside = TempReader.GetDecimal(19)
                Catch
                    AAOPagecountInside = Nothing
                End Try
                Dim AAOPagecountOutside As Decimal
                Try
                    AAOPagecountOutside = TempReader.GetDecimal(20)
                Catch
                    AAOPagecountOutside = Nothing
                End Try
                ' Columns 21 to 24 fall back to the literal N/A rather than String.Empty, so a
                ' NULL in any of them is filed as that text.
                Dim AAOPrinterddo As String
                Try
                    AAOPrinterddo = TempReader.GetString(21)
                Catch
                    AAOPrinterddo = "N/A"
                End Try
                Dim AAOPacesetterddo As String
                Try
                    AAOPacesetterddo = TempReader.GetString(22)
                Catch
                    AAOPacesetterddo = "N/A"
                End Try
                Dim AAOFoldddo As String
                Try
                    AAOFoldddo = TempReader.GetString(23)
                Catch
                    AAOFoldddo = "N/A"
                End Try
                Dim AAOBinderyddo As String
                Try
                    AAOBinderyddo = TempReader.GetString(24)
                Catch
                    AAOBinderyddo = "N/A"
                End Try
                Dim AAOSoOutsideHeight As Decimal
                Try
                    AAOSoOutsideHeight = TempReader.GetDecimal(25)
                Catch
                    AAOSoOutsideHeight = Nothing
                End Try
                Dim AAOSoInsideHeight As Decimal
                Try
                    AAOSoInsideHeight = TempReader.GetDecimal(26)
                Catch
                    AAOSoInsideHeight = Nothing
                End Try
                Dim AAOSoOutsideWidth As Decimal
                Try
                    AAOSoOutsideWidth = TempReader.GetDecimal(27)
                Catch
                    AAOSoOutsideWidth = Nothing
                End Try
                Dim AAOSoInsideWidth As Decimal
                Try
                    AAOSoInsideWidth = TempReader.GetDecimal(28)
                Catch
                    AAOSoInsideWidth = Nothing
                End Try
                Dim AAOSoPagecountInside As Decimal
                Try
                    AAOSoPagecountInside = TempReader.GetDecimal(29)
                Catch
                    AAOSoPagecountInside = Nothing
                End Try
                Dim AAOSoPagecountOutside As Decimal
                Try
                    AAOSoPagecountOutside = TempReader.GetDecimal(30)
                Catch
                    AAOSoPagecountOutside = Nothing
                End Try
                Dim AAONote As String
                Try
                    AAONote = TempReader.GetString(31)
                Catch
                    AAONote = String.Empty
                End Try
                Dim AAOPriceMultiplier As Decimal
                Try
                    AAOPriceMultiplier = TempReader.GetDecimal(32)
                Catch
                    AAOPriceMultiplier = Nothing
                End Try
                Dim AAOPriceMultipliedBy As Decimal
                Try
                    AAOPriceMultipliedBy = TempReader.GetDecimal(33)
                Catch
                    AAOPriceMultipliedBy = Nothing
                End Try
                ' Paper choice is the only column whose fallback comes from StringLookup rather
                ' than a literal, so a NULL here is filed with that looked-up text.
                Dim AAOPaperChoice As String
                Try
                    AAOPaperChoice = TempReader.GetString(34)
                Catch
                    AAOPaperChoice = StringLookup.Lookup(1624750895)
                End Try
                ' An exception thrown from this call itself, such as the Quantity parse
                ' InsertQuoteRequest does before its own Try, lands in this method's Catch and
                ' ends the loop. A failed insert inside its Try is flagged there and returns
                ' normally, so the loop then goes on to the next row.
                InsertQuoteRequest(FrontGuid, BackGuid, CustomerCode, Prefix, Quantity, ForDelivery, AAOJournalID, AAOType,
                                   AAOStatus, AAOFrontBack, AAODescription, AAOProdCode, AAORework, AAOServices, AAOSpecialInst, AAOGroupglID,
                                   AAOID, AAOOutsideHeight, AAOInsideHeight, AAOOutsideWidth, AAOInsideWidth, AAOQty, AAOInkColorName,
                                   AAOColorsFront, AAOColorsBack, AAOPagecountInside, AAOPagecountOutside, AAOPrinterddo, AAOPacesetterddo,
                                   AAOFoldddo, AAOBinderyddo, AAOSoOutsideHeight, AAOSoInsideHeight, AAOSoOutsideWidth, AAOSoInsideWidth,
                                   AAOSoPagecountInside, AAOSoPagecountOutside, AAONote, AAOPriceMultiplier, AAOPriceMultipliedBy, AAOPaperChoice, QueuedStatus)
            End While
            TempReader = Nothing
            cn.Close()
        Catch ex As Exception
            ' Failures end the loop; closing the connection also closes the reader. The failure is
            ' logged and sets HadError, so the order fails instead of going on with the rows filed
            ' so far; CreateRecord still loads and unlocks the pair.
            cn.Close()
            FlagQuoteFailure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same row-by-row filing as ProcessRecordRows, but the row query also receives the width,
    ''' height and fold type split from a segmented order number. Its three extra parameter names
    ''' come from the same StringLookup entries that InsertQuoteRequest uses for its first three
    ''' N/A-defaulted text parameters, so a change to those entries affects both commands.
    ''' </summary>
    Public Sub SaveRecordRow(ByVal FrontGuid As Guid, ByVal BackGuid As Guid, ByVal CustomerCode As String, ByVal Prefix As String,
                             ByVal ONumber As String, ByVal Quantity As String, ByVal ForService As String, ByVal OLineID As String,
                             ByVal ForDelivery As DateTime, ByVal Width As String, ByVal Height As String, ByVal FoldType As String,
                             ByVal QueuedStatus As String)
        Dim TempReader As SqlDataReader
        Dim TempCmd As SqlCommand
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        TempCmd = New SqlCommand
        TempCmd.Parameters.Add("@ONumber", SqlDbType.VarChar).Value = ONumber
        TempCmd.Parameters.Add("@OLineID", SqlDbType.VarChar).Value = DatabaseHelper.Config.LineIdentifier()
        TempCmd.Parameters.Add(StringLookup.Lookup(1624680601), SqlDbType.VarChar).Value = Width
        TempCmd.Parameters.Add(StringLookup.Lookup(1624680590), SqlDbType.VarChar).Value = Height
        TempCmd.Parameters.Add(StringLookup.Lookup(1624680319), SqlDbType.VarChar).Value = FoldType
        TempCmd.Connection = cn
        TempCmd.CommandText = StringLookup.Lookup(1624621574)
        Try
            cn.Open()
            ' As in ProcessRecordRows, the reader keeps this connection open while each filed row
            ' opens four more in turn through InsertQuoteRequest and the two calendar lookups.
            TempReader = TempCmd.ExecuteReader
            While TempReader.Read
                ' A NULL or non-string column 0 throws on this read and ends the loop in the
                ' Catch, exactly as in ProcessRecordRows.
                TempReader.GetString(0)
                Dim AAOType As String
                Try
                    AAOType = TempReader.GetString(1)
                Catch
                    AAOType = String.Empty
                End Try
                Dim AAOStatus As String
                Try
                    AAOStatus = TempReader.GetString(2)
                Catch
                    AAOStatus = String.Empty
                End Try
                Dim AAOFrontBack As String
                Try
                    AAOFrontBack = TempReader.GetString(3)
                Catch
                    AAOFrontBack = String.Empty
                End Try
                Dim AAODescription As String
                Try
                    AAODescription = TempReader.GetString(4)
                Catch
                    AAODescription = String.Empty
                End Try
                Dim AAOProdCode As String
                Try
                    AAOProdCode = TempReader.GetString(5)
                Catch
                    AAOProdCode = String.Empty
                End Try
                Dim AAORework As String
                Try
                    AAORework = TempReader.GetString(6)
                Catch
                    AAORework = String.Empty
                End Try
                Dim AAOServices As String
                Try
                    AAOServices = TempReader.GetString(7)
                Catch
                    AAOServices = String.Empty
                End Try
                Dim AAOSpecialInst As String
                Try
                    AAOSpecialInst = TempReader.GetString(8)
                Catch
                    AAOSpecialInst = String.Empty
                End Try
                Dim AAOGroupglID As String
                Try
                    AAOGroupglID = TempReader.GetString(9)
                Catch
                    AAOGroupglID = String.Empty
                End Try
                Dim AAOID As String
                Try
                    AAOID = TempReader.GetString(10)
                Catch
                    AAOID = String.Empty
                End Try
                ' Fallbacks match ProcessRecordRows column for column: numeric columns give 0, so
                ' NULL and zero are filed alike; text columns give String.Empty, except N/A for
                ' columns 21 to 24 and a StringLookup value for paper choice.
                Dim AAOOutsideHeight As Decimal
                Try
                    AAOOutsideHeight = TempReader.GetDecimal(11)
                Catch
                    AAOOutsideHeight = Nothing
                End Try
                Dim AAOInsideHeight As Decimal
                Try
                    AAOInsideHeight = TempReader.GetDecimal(12)
                Catch
                    AAOInsideHeight = Nothing
                End Try
                Dim AAOOutsideWidth As Decimal
                Try
                    AAOOutsideWidth = TempReader.GetDecimal(13)
                Catch
                    AAOOutsideWidth = Nothing
                End Try
                Dim AAOInsideWidth As Decimal
                Try
                    AAOInsideWidth = TempReader.GetDecimal(14)
                Catch
                    AAOInsideWidth = Nothing
                End Try
                Dim AAOQty As Decimal
                Try
                    AAOQty = TempReader.GetDecimal(15)
                Catch
                    AAOQty = Nothing
                End Try
                Dim AAOInkColorName As String
                Try
                    AAOInkColorName = TempReader.GetString(16)
                Catch
                    AAOInkColorName = String.Empty
                End Try
                Dim AAOColorsFront As Decimal
                Try
                    AAOColorsFront = TempReader.GetDecimal(17)
                Catch
                    AAOColorsFront = Nothing
                End Try
                Dim AAOColorsBack As Decimal
                Try
                    AAOColorsBack = TempReader.GetDecimal(18)
                Catch
                    AAOColorsBack = Nothing
                End Try
                Dim AAOPagecountInside As Decimal
                Try
                    AAOPagecountInside = TempReader.GetDecimal(19)
                Catch
                    AAOPagecountInside = Nothing
                End Try
                Dim AAOPagecountOutside As Decimal
                Try
                    AAOPagecountOutside = TempReader.GetDecimal(20)
                Catch
                    AAOPagecountOutside = Nothing
                End Try
                Dim AAOPrinterddo As String
                Try
                    AAOPrinterddo = TempReader.GetString(21)
                Catch
                    AAOPrinterddo = "N/A"
                End Try
                Dim AAOPacesetterddo As String
                Try
                    AAOPacesetterddo = TempReader.GetString(22)
                Catch
                    AAOPacesetterddo = "N/A"
                End Try
                Dim AAOFoldddo As String
                Try
                    AAOFoldddo = TempReader.GetString(23)
                Catch
                    AAOFoldddo = "N/A"
                End Try
                Dim AAOBinderyddo As String
                Try
                    AAOBinderyddo = TempReader.GetString(24)
                Catch
                    AAOBinderyddo = "N/A"
                End Try
                Dim AAOSoOutsideHeight As Decimal
                Try
                    AAOSoOutsideHeight = TempReader.GetDecimal(25)
                Catch
                    AAOSoOutsideHeight = Nothing
                End Try
                Dim AAOSoInsideHeight As Decimal
                Try
                    AAOSoInsideHeight = TempReader.GetDecimal(26)
                Catch
                    AAOSoInsideHeight = Nothing
                End Try
                Dim AAOSoOutsideWidth As Decimal
                Try
                    AAOSoOutsideWidth = TempReader.GetDecimal(27)
                Catch
                    AAOSoOutsideWidth = Nothing
                End Try
                Dim AAOSoInsideWidth As Decimal
                Try
                    AAOSoInsideWidth = TempReader.GetDecimal(28)
                Catch
                    AAOSoInsideWidth = Nothing
                End Try
                Dim AAOSoPagecountInside As Decimal
                Try
                    AAOSoPagecountInside = TempReader.GetDecimal(29)
                Catch
                    AAOSoPagecountInside = Nothing
                End Try
                Dim AAOSoPagecountOutside As Decimal
                Try
                    AAOSoPagecountOutside = TempReader.GetDecimal(30)
                Catch
                    AAOSoPagecountOutside = Nothing
                End Try
                Dim AAONote As String
                Try
                    AAONote = TempReader.GetString(31)
                Catch
                    AAONote = String.Empty
                End Try
                Dim AAOPriceMultiplier As Decimal
                Try
                    AAOPriceMultiplier = TempReader.GetDecimal(32)
                Catch
                    AAOPriceMultiplier = Nothing
                End Try
                Dim AAOPriceMultipliedBy As Decimal
                Try
                    AAOPriceMultipliedBy = TempReader.GetDecimal(33)
                Catch
                    AAOPriceMultipliedBy = Nothing
                End Try
                Dim AAOPaperChoice As String
                Try
                    AAOPaperChoice = TempReader.GetString(34)
                Catch
                    AAOPaperChoice = StringLookup.Lookup(1624750895)
                End Try
                ' Every row of this loop is filed under the same FrontGuid and BackGuid, the pair
                ' that CreateRecordDetailed then passes to LoadRecord; an insert that fails inside
                ' InsertQuoteRequest is flagged there and the loop moves on to the next row.
                InsertQuoteRequest(FrontGuid, BackGuid, CustomerCode, Prefix, Quantity, ForDelivery, ForService, AAOType,
                                   AAOStatus, AAOFrontBack, AAODescription, AAOProdCode, AAORework, AAOServices, AAOSpecialInst, AAOGroupglID,
                                   AAOID, AAOOutsideHeight, AAOInsideHeight, AAOOutsideWidth, AAOInsideWidth, AAOQty, AAOInkColorName,
                                   AAOColorsFront, AAOColorsBack, AAOPagecountInside, AAOPagecountOutside, AAOPrinterddo, AAOPacesetterddo,
                                   AAOFoldddo, AAOBinderyddo, AAOSoOutsideHeight, AAOSoInsideHeight, AAOSoOutsideWidth, AAOSoInsideWidth,
                                   AAOSoPagecountInside, AAOSoPagecountOutside, AAONote, AAOPriceMultiplier, AAOPriceMultipliedBy, AAOPaperChoice, QueuedStatus)
            End While
            TempReader = Nothing
            cn.Close()
        Catch ex As Exception
            cn.Close()
            FlagQuoteFailure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Files one quote request row keyed by FrontGuid and BackGuid. Only the Quantity parse before
    ''' the Try can throw to the caller; the calendar lookups swallow their own errors, and a failed
    ''' insert is logged and sets HadError.
    ''' </summary>
    Public Sub InsertQuoteRequest(ByVal FrontGuid As Guid, ByVal BackGuid As Guid, ByVal CustomerCode As String, ByVal Prefix As String,
                                  ByVal Quantity As String, ByVal ForDelivery As DateTime, ByVal AAOJournalID As String, ByVal AAOType As String,
                                  ByVal AAOStatus As String, ByVal AAOFrontBack As String, ByVal AAODescription As String, ByVal AAOProdCode As String,
                                  ByVal AAORework As String, ByVal AAOServices As String, ByVal AAOSpecialInst As String, ByVal AAOGroupglID As String,
                                  ByVal AAOID As String, ByVal AAOOutsideHeight As Decimal, ByVal AAOInsideHeight As Decimal, ByVal AAOOutsideWidth As Decimal,
                                  ByVal AAOInsideWidth As Decimal, ByVal AAOQty As Decimal, ByVal AAOInkColorName As String, ByVal AAOColorsFront As Decimal,
                                  ByVal AAOColorsBack As Decimal, ByVal AAOPagecountInside As Decimal, ByVal AAOPagecountOutside As Decimal,
                                  ByVal AAOPrinterddo As String, ByVal AAOPacesetterddo As String, ByVal AAOFoldddo As String, ByVal AAOBinderyddo As String,
                                  ByVal AAOSoOutsideHeight As Decimal, ByVal AAOSoInsideHeight As Decimal, ByVal AAOSoOutsideWidth As Decimal,
                                  ByVal AAOSoInsideWidth As Decimal, ByVal AAOSoPagecountInside As Decimal, ByVal AAOSoPagecountOutside As Decimal,
                                  ByVal AAONote As String, ByVal AAOPriceMultiplier As Decimal, ByVal AAOPriceMultipliedBy As Decimal,
                                  ByVal AAOPaperChoice As String, ByVal QueuedStatus As String)
        'Inserts a quote request.
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        ' CommandType and CommandText are assigned only after all parameters are added; SqlCommand
        ' reads them when it executes, so the order of these assignments has no effect.
        Dim cmd As New SqlCommand
        cmd.Parameters.Add("@QuoteDetailID", SqlDbType.UniqueIdentifier).Value = FrontGuid
        cmd.Parameters.Add("@QuoteID", SqlDbType.UniqueIdentifier).Value = BackGuid
        cmd.Parameters.Add("@RequestCustomerNumber", SqlDbType.VarChar).Value = AAOPaperChoice
        cmd.Parameters.Add("@RequestCustomerParentNumber", SqlDbType.VarChar).Value = AAOPaperChoice
        cmd.Parameters.Add("@UseRequestCustomer", SqlDbType.VarChar).Value = CustomerCode
        cmd.Parameters.Add("@UseRequestCustomerParent", SqlDbType.VarChar).Value = String.Empty
        ' QueryCalendarDate is called once for the start date and again for the end date with the
        ' same input; each call opens its own connection and reads the server clock on its own,
        ' and both finish before this insert opens its connection.
        cmd.Parameters.Add("@ServiceRequestedForStartDate", SqlDbType.DateTime).Value = QueryCalendarDate(ForDelivery)
        cmd.Parameters.Add("@ServiceRequestedForEndDate", SqlDbType.DateTime).Value = QueryCalendarDate(ForDelivery)
        cmd.Parameters.Add("@ServiceRequestedForStartDay", SqlDbType.DateTime).Value = QueryCalendarDateAlt(ForDelivery)
        ' DayOfWeek counts Sunday as 0, so adding 1 gives 1 for Sunday through 7 for Saturday,
        ' sent as text. For example, a Wednesday delivery date gives 3 + 1, filed as the string 4.
        cmd.Parameters.Add("@ServiceRequestedForLastDayOfWeek", SqlDbType.VarChar).Value = (CInt(ForDelivery.DayOfWeek) + 1).ToString()
        ' Quantity arrives as text made by Decimal.ToString in CreateRecord and is parsed back
        ' here with the current culture. The round trip holds as long as the culture does not
        ' change between the two calls. This line sits outside the Try, so a value that does not
        ' parse throws FormatException to the caller instead of being logged with the insert
        ' errors.
        cmd.Parameters.Add("@MasterItemID", SqlDbType.Decimal).Value = Convert.ToDecimal(Quantity)
        cmd.Parameters.Add(StringLookup.Lookup(1624621290), SqlDbType.VarChar).Value = QueuedStatus
        cmd.Parameters.Add(StringLookup.Lookup(1624621274), SqlDbType.VarChar).Value = AAOJournalID
        cmd.Parameters.Add(StringLookup.Lookup(1624756002), SqlDbType.VarChar).Value = AAOType
        cmd.Parameters.Add(StringLookup.Lookup(1624755990), SqlDbType.VarChar).Value = AAOStatus
        cmd.Parameters.Add(StringLookup.Lookup(1624756218), SqlDbType.VarChar).Value = AAOFrontBack
        cmd.Parameters.Add(StringLookup.Lookup(1624756206), SqlDbType.VarChar).Value = AAODescription
        cmd.Parameters.Add(StringLookup.Lookup(1624756178), SqlDbType.VarChar).Value = AAOProdCode
        cmd.Parameters.Add(StringLookup.Lookup(1624756166), SqlDbType.VarChar).Value = AAORework
        cmd.Parameters.Add(StringLookup.Lookup(1624756148), SqlDbType.VarChar).Value = AAOServices
        cmd.Parameters.Add(StringLookup.Lookup(1624756122), SqlDbType.VarChar).Value = AAOSpecialInst
        cmd.Parameters.Add(StringLookup.Lookup(1624756104), SqlDbType.VarChar).Value = AAOGroupglID
        cmd.Parameters.Add(StringLookup.Lookup(1624755838), SqlDbType.VarChar).Value = AAOID
        ' The five completion dates are filed as SQL NULL on every insert; none of them depends on
        ' the row read or on the caller's arguments.
        cmd.Parameters.Add("@PricingCompleteDate", SqlDbType.DateTime).Value = System.DBNull.Value
        cmd.Parameters.Add("@EstimatingCompleteDate", SqlDbType.DateTime).Value = System.DBNull.Value
        cmd.Parameters.Add("@PlantCompleteDate", SqlDbType.DateTime).Value = System.DBNull.Value
        cmd.Parameters.Add("@CompleteDate", SqlDbType.DateTime).Value = System.DBNull.Value
        cmd.Parameters.Add("@IsCompleteDate", SqlDbType.DateTime).Value = System.DBNull.Value
        ' These Decimal values are whatever the row reader produced, including 0 wherever it fell
        ' back from a NULL or mistyped column, so the procedure never receives NULL for any of
        ' them.
        cmd.Parameters.Add(StringLookup.Lookup(1624755748), SqlDbType.Decimal).Value = AAOOutsideHeight
        cmd.Parameters.Add(StringLookup.Lookup(1624755733), SqlDbType.Decimal).Value = AAOInsideHeight
        cmd.Parameters.Add(StringLookup.Lookup(1624755962), SqlDbType.Decimal).Value = AAOOutsideWidth
        cmd.Parameters.Add(StringLookup.Lookup(1624755947), SqlDbType.Decimal).Value = AAOInsideWidth
        cmd.Parameters.Add(StringLookup.Lookup(1624755928), SqlDbType.Decimal).Value = AAOQty
        cmd.Parameters.Add(StringLookup.Lookup(1624651652), SqlDbType.VarChar).Value = AAOInkColorName
        cmd.Parameters.Add(StringLookup.Lookup(1624621258), SqlDbType.Decimal).Value = AAOColorsFront
        cmd.Parameters.Add(StringLookup.Lookup(1624655099), SqlDbType.Decimal).Value = AAOColorsFront
        cmd.Parameters.Add(StringLookup.Lookup(1624655087), SqlDbType.Decimal).Value = AAOColorsBack
        cmd.Parameters.Add(StringLookup.Lookup(1624655071), SqlDbType.Decimal).Value = AAOPagecountInside
        cmd.Parameters.Add(StringLookup.Lookup(1624651642), SqlDbType.Decimal).Value = AAOPagecountOutside
        cmd.Parameters.Add(StringLookup.Lookup(1624680601), SqlDbType.VarChar).Value = AAOPrinterddo
        cmd.Parameters.Add(StringLookup.Lookup(1624680590), SqlDbType.VarChar).Value = AAOPacesetterddo
        cmd.Parameters.Add(StringLookup.Lookup(1624680319), SqlDbType.VarChar).Value = AAOFoldddo
        cmd.Parameters.Add(StringLookup.Lookup(1624680636), SqlDbType.VarChar).Value = AAOBinderyddo
        cmd.Parameters.Add(StringLookup.Lookup(1624756532), SqlDbType.VarChar).Value = Prefix
        cmd.Parameters.Add(StringLookup.Lookup(1624651691), SqlDbType.Decimal).Value = AAOSoOutsideHeight
        cmd.Parameters.Add(StringLookup.Lookup(1624621242), SqlDbType.Decimal).Value = AAOSoInsideHeight
        cmd.Parameters.Add(StringLookup.Lookup(1624621239), SqlDbType.Decimal).Value = AAOSoOutsideWidth
        cmd.Parameters.Add(StringLookup.Lookup(1624621216), SqlDbType.Decimal).Value = AAOSoInsideWidth
        cmd.Parameters.Add(StringLookup.Lookup(1624621213), SqlDbType.Decimal).Value = AAOSoPagecountInside
        cmd.Parameters.Add(StringLookup.Lookup(1624621198), SqlDbType.Decimal).Value = AAOSoPagecountOutside
        cmd.Parameters.Add(StringLookup.Lookup(1624651982), SqlDbType.Decimal).Value = AAOSoOutsideHeight
        ' This parameter gets the same looked-up text on every insert, whatever the row held.
        cmd.Parameters.Add(StringLookup.Lookup(1624637307), SqlDbType.VarChar).Value = StringLookup.Lookup(1624699722)
        ' VB's Trim returns an empty string for Nothing, so a Nothing note, an empty one and one
        ' made only of spaces are all filed as SQL NULL. Any other note is sent as given,
        ' untrimmed: three spaces become NULL, while a note with a space before and after a word
        ' keeps both spaces.
        If Len(Trim(AAONote)) = 0 Then
            cmd.Parameters.Add(StringLookup.Lookup(1624650773), SqlDbType.VarChar).Value = System.DBNull.Value
        Else
            cmd.Parameters.Add(StringLookup.Lookup(1624650773), SqlDbType.VarChar).Value = AAONote
        End If
        cmd.Parameters.Add(StringLookup.Lookup(1624637288), SqlDbType.Decimal).Value = AAOPriceMultiplier
        cmd.Parameters.Add(StringLookup.Lookup(1624637278), SqlDbType.Decimal).Value = AAOPriceMultipliedBy
        ' These five Decimal parameters are sent as 0 on every insert, independent of the row read
        ' and of the caller's arguments.
        cmd.Parameters.Add(StringLookup.Lookup(1624637262), SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringLookup.Lookup(1624637224), SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringLookup.Lookup(1624637201), SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringLookup.Lookup(1624637417), SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringLookup.Lookup(1624637388), SqlDbType.Decimal).Value = 0
        cmd.Connection = cn
        cmd.CommandType = Data.CommandType.StoredProcedure
        cmd.CommandText = "spInsertQuoteRequest"
        ' Only opening the connection and running the insert sit inside this Try; the parameter
        ' setup above, including the three calendar lookups and the Quantity parse, has already
        ' completed or thrown by the time it starts.
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch ex As Exception
            ' A failed insert is logged and sets HadError, as a failed load does, so the order
            ' fails instead of going on with a quote that lacks the row.
            cn.Close()
            FlagQuoteFailure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the lock held for the GUID pair through a stored procedure. Any failure, in opening
    ''' the connection or in the procedure, is swallowed without logging and without setting
    ''' HadError, so a lock left behind leaves no trace here and LoadRecord returns as if the
    ''' removal had worked.
    ''' </summary>
    Public Sub RemoveRecord(ByVal FrontGuid As Guid, ByVal BackGuid As Guid)
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlCommand

        cmd.Parameters.Add("@QuoteDetailID", SqlDbType.UniqueIdentifier).Value = FrontGuid
        cmd.Parameters.Add("@QuoteID", SqlDbType.UniqueIdentifier).Value = BackGuid
        cmd.Connection = cn
        cmd.CommandType = Data.CommandType.StoredProcedure
        cmd.CommandText = "spDeleteNORRIFENInfoLock"
        Try
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Asks a scalar SQL function for a date computed from SelectedDate and the server's getdate().
    ''' Because getdate() is evaluated on the database server, the result follows the server clock,
    ''' not the clock of the machine running this code. CommandType stays at its default, Text,
    ''' since the command is a SELECT with one bound DateTime parameter.
    ''' </summary>
    Public Function QueryCalendarDate(ByVal SelectedDate As DateTime) As DateTime
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "select dbo.fnGetFirstDayOfWeek(@SelectedDate, getdate())"
        cmd.Parameters.Add("@SelectedDate", SqlDbType.DateTime).Value = SelectedDate
        Dim GetFirstDayOutput As DateTime
        Try
            cn.Open()
            ' ExecuteScalar returns Object and the assignment converts it implicitly to DateTime;
            ' that conversion, like a failed open or query, throws into the Catch below.
            GetFirstDayOutput = cmd.ExecuteScalar
            cn.Close()
        Catch
            cn.Close()
        End Try
        ' On any failure, including a NULL result that cannot convert to DateTime, this returns
        ' DateTime's default value. SqlDbType.DateTime cannot hold that value, so the insert that
        ' receives it fails and is logged in InsertQuoteRequest.
        Return GetFirstDayOutput
    End Function

    ''' <summary>
    ''' Same pattern as QueryCalendarDate against a different scalar function, again passing the
    ''' server's getdate() next to SelectedDate. A failed open, query or conversion leaves
    ''' GetServiceStartOutput at DateTime's default value, with the same effect on the insert that
    ''' receives it.
    ''' </summary>
    Public Function QueryCalendarDateAlt(ByVal SelectedDate As DateTime) As DateTime
        Dim cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "select dbo.fnGetServiceStartDay(@SelectedDate, getdate())"
        cmd.Parameters.Add("@SelectedDate", SqlDbType.DateTime).Value = SelectedDate
        Dim GetServiceStartOutput As DateTime
        Try
            cn.Open()
            GetServiceStartOutput = cmd.ExecuteScalar
            cn.Close()
        Catch
            cn.Close()
        End Try
        Return GetServiceStartOutput
    End Function

    ''' <summary>
    ''' Builds one quote: it classifies ONumber, runs the existence checks and files a quote only on
    ''' a route they allow; on every other route it returns a fresh BalanceInfo that carries just
    ''' the connection type, and no GUID pair is made. Quantity arrives as text and is converted
    ''' with CDec, which throws to the caller on text that is not a number under the current
    ''' culture; nothing here catches it. Later failures show only through HadError.
    ''' </summary>
    Public Function BuildRecord(ByVal CustomerCode As String, ByVal OLineID As String, ByVal Prefix As String, ByVal ONumber As String,
                                ByVal Quantity As String, ByVal ForService As String, ByVal ForDelivery As Date, ByVal QueuedStatus As String) As BalanceInfo
        Dim Result As BalanceInfo
        Dim BaseNumber, Width, Height As String
        Dim ItemType As OrderDataAccess2.OrderType = OrderDataAccess2.ClassifyOrderType(ONumber)
        Result = New BalanceInfo
        Dim FoldType As String
        ' Both checks run for the full number on every order type, before the type is even tested;
        ' the GRIDDED route ignores these two results and runs its own two checks on the trimmed
        ' number.
        Dim HasRecord As Boolean = DatabaseHelper.HasRecordWithRetry(ONumber)
        Dim HasEntry As Boolean = DatabaseHelper.HasEntryWithRetry(ONumber)
        ' VB's And evaluates every operand, and here all three are already computed values. A
        ' NORMAL order is quoted only when HasRecordWithRetry is true and HasEntryWithRetry is
        ' false for the full number; a NORMAL number with both true, for example, falls through to
        ' the final Else and gets no quote.
        If ItemType = OrderDataAccess2.OrderType.NORMAL And Not HasEntry And HasRecord Then
            Result = CreateRecord(CustomerCode, Prefix, ONumber, CDec(Quantity), ForService, OLineID, ForDelivery, QueuedStatus)
            Result.SetConnectionType(ONumber)
        ElseIf ItemType = OrderDataAccess2.OrderType.GRIDDED And DatabaseHelper.HasEntryWithRetry(OrderDataAccess2.TrimToDelimiter(ONumber)) And DatabaseHelper.HasRecordWithRetry(OrderDataAccess2.TrimToDelimiter(ONumber)) Then
            BaseNumber = OrderDataAccess2.TrimToDelimiter(ONumber)
            ' The segment extractions depend on each other in order: the height extraction takes
            ' the width, and the fold type extraction takes both, so reordering these lines
            ' changes what each one receives.
            Width = OrderDataAccess2.ExtractSegment(BaseNumber, ONumber, OLineID)
            Height = OrderDataAccess2.ExtractField(BaseNumber, ONumber, Width)
            FoldType = OrderDataAccess2.ExtractTail(BaseNumber, ONumber, Width, Height)
            ' The quote is filed only when TryInsertRecord reports success; on False the result
            ' stays the fresh BalanceInfo with just the connection type, and no GUID pair is
            ' created.
            If DatabaseHelper.TryInsertRecord(OLineID, BaseNumber, Width, Height, FoldType) Then
                ' CreateRecordDetailed receives BaseNumber rather than the full ONumber, so the
                ' SetConnectionType call inside it sees the base number; the call on the next line
                ' runs after it and passes the full number.
                Result = CreateRecordDetailed(CustomerCode, Prefix, BaseNumber, CDec(Quantity), ForService, OLineID, ForDelivery, Width, Height, FoldType, QueuedStatus)
                Result.SetConnectionType(ONumber)
            Else
                Result.SetConnectionType(ONumber)
            End If
        Else
            ' Every route ends with SetConnectionType given the full ONumber, so the returned
            ' object carries it whether or not a quote was filed.
            Result.SetConnectionType(ONumber)
        End If
        Return Result
    End Function

    ''' <summary>
    ''' For one customer, reads the customer's items through a query assembled from StringLookup
    ''' pieces and the configured schema name, then for each item compares a looked-up amount with a
    ''' limit from CreditLimits and adds an override through PermissionGranter where the amount is
    ''' higher. With IncludeAlternates on, the same comparison runs for up to five alternate keys
    ''' loaded for the item. Failures from opening the connection onward are caught and logged here
    ''' rather than thrown to ProcessAllItems.
    ''' </summary>
    Public Sub ProcessItem(ByVal CustomerNumber As String)
        Dim Amount As Decimal
        Dim CreditCode, LevelCode, ItemNumber As String
        Dim Limit As Decimal
        Dim Record As DataRecord
        Dim Entry As LogEntry
        Dim Changed As Boolean = False
        Dim Conn As SqlConnection
        Dim Cmd As SqlCommand
        Dim Reader As SqlDataReader
        Dim Sql As String
        Dim Logger As New ActivityLogger
        Entry = New LogEntry
        ' One LogEntry is created up front with its source set once, and reused by both log paths
        ' below; each path resets the timestamp and level before writing.
        Entry.SetTimestamp(Now)
        Entry.SetSource(StringLookup.Lookup(1624636396))
        Sql = Nothing
        Conn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Cmd = New SqlCommand
        ' The schema name from configuration is concatenated into the SQL text, while the customer
        ' number and a looked-up value go in as parameters bound by SqlClient.
        Sql = StringLookup.Lookup(1624636373) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624636030)
        Cmd.CommandText = Sql
        Cmd.Connection = Conn
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624689603), CustomerNumber)
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624689263), StringLookup.Lookup(1624736810))
        ItemNumber = Nothing
        Limit = Nothing
        Dim Helper As New LegacyHelper
        Dim PriceCode As String
        Dim AltKey1 As String = Nothing
        Dim AltKey2 As String = Nothing
        Dim AltKey3 As String = Nothing
        Dim AltKey4 As String = Nothing
        Dim AltKey5 As String = Nothing
        CreditCode = Nothing
        LevelCode = Nothing
        Try
            Conn.Open()
            Reader = Cmd.ExecuteReader()
            ' An empty result is logged at informational level together with the complete SQL
            ' text, and the read loop then simply runs zero times.
            If Not Reader.HasRows Then
                Entry.SetTimestamp(Now)
                Entry.SetLevel(MiriLor.LogLevel.INFORMATIONAL)
                Entry.SetMessage(StringLookup.Lookup(1624635956) + Sql)
                Logger.WriteEntry(Entry)
            End If
            With Reader
                While .Read()
                    ' Changed is reset for every item, so ReadIntegerValue at the bottom of the
                    ' loop runs once for each item that gained at least one override, from its own
                    ' check or from any alternate.
                    Changed = False
                    Try
                        ' Reading by column name throws only when the column is missing; a NULL
                        ' value turns into an empty string through ToString, so an item with a
                        ' NULL number is processed with an empty ItemNumber.
                        ItemNumber = Reader(StringLookup.Lookup(1624739144)).ToString()
                    Catch
                        ItemNumber = String.Empty
                    End Try
                    Try
                        PriceCode = Reader(StringLookup.Lookup(1624657116)).ToString()
                    Catch
                        PriceCode = StringLookup.Lookup(1624635934)
                    End Try
                    ' A failed amount lookup falls back to 0, the value Nothing gives a Decimal,
                    ' and processing of the item goes on with that amount.
                    Try
                        Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", DatabaseHelper.Config.PriceLevel())
                    Catch
                        Amount = Nothing
                    End Try
                    ' Math.Round with a digit count sends a midpoint to the even neighbour, so
                    ' 2.345 becomes 2.34 while 2.355 becomes 2.36.
                    Amount = Math.Round(Amount, 2)
                    Dim Price As New PriceResult
                    Price = CreditLimits.GetCreditLimit(ItemNumber, Amount, PriceCode, DatabaseHelper.Config.CreditLevel(), "N/A", "N/A", "N/A", StringLookup.Lookup(1624750895))
                    Limit = Price.Amount()
                    Price.Code()
                    Price.Note()
                    ' A limit of 0 is treated as equal to the amount, so the comparison below
                    ' cannot be true for it. For example, amount 120.00 with limit 100.00 adds an
                    ' override, while amount 120.00 with limit 0 adds none.
                    If Limit = 0 Then
                        Limit = Amount
                    End If
                    If Limit < Amount Then
                        Changed = True
                        ' For the item's own check both key arguments are ItemNumber; the
                        ' alternate checks below pass the alternate key first and ItemNumber
                        ' second.
                        PermissionGranter.AddOverride(ItemNumber, ItemNumber, Amount, Limit)
                    End If
                    If DatabaseHelper.Config.IncludeAlternates() Then
                        Record = New DataRecord
                        Record = DatabaseHelper.LoadRecordsByKey(ItemNumber)
                        ' When the key accessors return String, VB's <> Nothing is false for an
                        ' empty string as well as for Nothing, so empty alternate keys are skipped
                        ' just like missing ones.
                        If Record.FirstKey() <> Nothing Or Record.SecondKey() <> Nothing Or Record.ThirdKey() <> Nothing Or Record.FourthKey() <> Nothing Or Record.FifthKey() <> Nothing Then
                            If Record.FirstKey() <> Nothing Then
                                ' An alternate key joins the item number, a StringLookup separator
                                ' and the record's key, so each alternate gets an override entry
                                ' of its own, apart from the item's.
                                AltKey1 = ItemNumber + StringLookup.Lookup(1624734633) + Record.FirstKey()
                                ' The configured price level picks this slot's level code from
                                ' seven cases. If it matches none, LevelCode keeps whatever an
                                ' earlier slot or row left in it, or Nothing on first use, and the
                                ' lookup below runs with that value.
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624636113)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624636101)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624636075)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624636057)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624636047)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635773)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635747)
                                End Select
                                ' Unlike the item's own amount lookup, this call has no Try around
                                ' it, so a throw here ends the loop for all remaining items of the
                                ' customer in the Catch below. A lookup that returns 0 falls back
                                ' to Record.FirstPrice for this slot.
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.FirstPrice()
                                End If
                                ' The credit level is mapped with the same seven case values and
                                ' the same results as the price level in this slot, so equal
                                ' PriceLevel and CreditLevel settings give equal LevelCode and
                                ' CreditCode; an unmatched credit level keeps the previous
                                ' CreditCode in the same way.
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624636113)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624636101)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624636075)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624636057)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624636047)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635773)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635747)
                                End Select
                                Dim FirstResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.FirstKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624736810))
                                Limit = FirstResult.Amount()
                                FirstResult.Code()
                                FirstResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Changed = True
                                    PermissionGranter.AddOverride(AltKey1, ItemNumber, Amount, Limit)
                                End If
                            End If
                            ' The second to fifth slots follow the first exactly, each with its
                            ' own key accessor, alternate key variable, level codes, record price
                            ' fallback and last GetCreditLimit argument; a change to the rule has
                            ' to be repeated in all five, and again in ApplyPriceChanges, which
                            ' uses the same slots.
                            If Record.SecondKey() <> Nothing Then
                                AltKey2 = ItemNumber + StringLookup.Lookup(1624734633) + Record.SecondKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635729)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635717)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635691)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635673)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635663)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635901)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635875)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.SecondPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635729)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635717)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635691)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635673)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635663)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635901)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635875)
                                End Select
                                Dim SecondResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.SecondKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624750887))
                                Limit = SecondResult.Amount()
                                SecondResult.Code()
                                SecondResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Changed = True
                                    PermissionGranter.AddOverride(AltKey2, ItemNumber, Amount, Limit)
                                End If
                            End If
                            If Record.ThirdKey() <> Nothing Then
                                AltKey3 = ItemNumber + StringLookup.Lookup(1624734633) + Record.ThirdKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635857)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635845)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635819)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635801)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635791)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635517)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635491)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.ThirdPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635857)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635845)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635819)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635801)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635791)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635517)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635491)
                                End Select
                                Dim ThirdResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.ThirdKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624736320))
                                Limit = ThirdResult.Amount()
                                ThirdResult.Code()
                                ThirdResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Changed = True
                                    PermissionGranter.AddOverride(AltKey3, ItemNumber, Amount, Limit)
                                End If
                            End If
                            If Record.FourthKey() <> Nothing Then
                                AltKey4 = ItemNumber + StringLookup.Lookup(1624734633) + Record.FourthKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635473)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635461)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635435)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635417)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635407)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635645)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635619)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.FourthPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635473)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635461)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635435)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635417)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635407)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635645)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635619)
                                End Select
                                Dim FourthResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.FourthKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624750879))
                                Limit = FourthResult.Amount()
                                FourthResult.Code()
                                FourthResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Changed = True
                                    PermissionGranter.AddOverride(AltKey4, ItemNumber, Amount, Limit)
                                End If
                            End If
                            If Record.FifthKey() <> Nothing Then
                                AltKey5 = ItemNumber + StringLookup.Lookup(1624734633) + Record.FifthKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635601)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635589)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635563)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635545)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635535)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635261)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635235)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.FifthPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635601)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635589)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635563)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635545)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635535)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635261)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635235)
                                End Select
                                Dim FifthResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.FifthKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624750871))
                                Limit = FifthResult.Amount()
                                FifthResult.Code()
                                FifthResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Changed = True
                                    PermissionGranter.AddOverride(AltKey5, ItemNumber, Amount, Limit)
                                End If
                            End If
                        End If
                    End If
                    If Changed Then
                        DatabaseHelper.ReadIntegerValue(ItemNumber)
                    End If
                End While
            End With
            Conn.Close()
        Catch ex As Exception
            ' The Catch logs at critical level with the last ItemNumber read, which is Nothing
            ' when the failure came before the first row, and calls ReadIntegerValue for that
            ' number whether or not any override was added.
            Conn.Close()
            Entry.SetTimestamp(Now)
            Entry.SetLevel(MiriLor.LogLevel.CRITICAL)
            Entry.SetMessage(ItemNumber + StringLookup.Lookup(1624755181) + ex.Message)
            Logger.WriteEntry(Entry)
            DatabaseHelper.ReadIntegerValue(ItemNumber)
        End Try
        ' The connection is disposed and a full garbage collection is forced after every customer,
        ' on the success and failure paths alike.
        Conn.Dispose()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Segmented counterpart of ProcessItem: each row carries up to three segment values that feed
    ''' the amount lookup, the limit lookup and a composite override key, and there is no
    ''' alternate-key pass. The query text joins StringLookup pieces with the schema name, used
    ''' three times, and DatabaseHelper.CompanyCode, while the customer number and DefaultCode are
    ''' bound as parameters.
    ''' </summary>
    Public Sub ProcessGriddedItem(ByVal CustomerNumber As String)
        Dim ItemNumber As String
        Dim Reader As SqlDataReader
        Dim Entry As LogEntry
        Dim Amount As Decimal
        Dim SecondSegment, CompositeKey As String
        Dim Conn As SqlConnection
        Dim Cmd As SqlCommand
        Dim FirstSegment, ThirdSegment As String
        Dim Limit As Decimal
        Dim Changed As Boolean
        Dim Sql, PriceCode As String
        Dim BasePrice As Decimal
        Dim Logger As New ActivityLogger
        Entry = New LogEntry
        Entry.SetTimestamp(Now)
        Entry.SetSource(StringLookup.Lookup(1624635217))
        Sql = Nothing
        Conn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Cmd = New SqlCommand
        Sql = StringLookup.Lookup(1624635197) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624675319) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624688822) + DatabaseHelper.CompanyCode + StringLookup.Lookup(1624688464) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624635324)
        Cmd.Connection = Conn
        Cmd.CommandText = Sql
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624675061), CustomerNumber)
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624634892), DatabaseHelper.DefaultCode)
        ItemNumber = String.Empty
        FirstSegment = String.Empty
        SecondSegment = String.Empty
        ThirdSegment = String.Empty
        Limit = Nothing
        Dim Helper As New LegacyHelper
        Changed = False
        Try
            Conn.Open()
            Reader = Cmd.ExecuteReader()
            With Reader
                Changed = False
                While .Read()
                    Try
                        ItemNumber = Reader(StringLookup.Lookup(1624739144)).ToString()
                    Catch
                        ItemNumber = String.Empty
                    End Try
                    Try
                        ' A failed segment read calls ReportReadError and leaves the variable as
                        ' it was, so the row goes on with the previous row's segment, or
                        ' String.Empty on the first row. Since ToString turns NULL into empty
                        ' text, only a missing column reaches this Catch.
                        FirstSegment = Reader(StringLookup.Lookup(1624726138)).ToString()
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Try
                        SecondSegment = Reader(StringLookup.Lookup(1624726122)).ToString()
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Try
                        ThirdSegment = Reader(StringLookup.Lookup(1624726106)).ToString()
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Try
                        PriceCode = Reader(StringLookup.Lookup(1624657116)).ToString()
                    Catch
                        PriceCode = StringLookup.Lookup(1624635934)
                    End Try
                    Try
                        ' All three segments go into the amount lookup here, where ProcessItem
                        ' passes N/A for each of them.
                        Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, FirstSegment, SecondSegment, ThirdSegment, DatabaseHelper.Config.PriceLevel())
                    Catch
                        Amount = Nothing
                    End Try
                    Amount = Math.Round(Amount, 2)
                    Try
                        BasePrice = CDec(Reader(StringLookup.Lookup(1624726303)))
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Dim Price As New PriceResult
                    ' The limit lookup receives the same three segments as the amount lookup, so
                    ' both values for a row come from the same segment combination.
                    Price = CreditLimits.GetCreditLimit(ItemNumber, Amount, PriceCode, DatabaseHelper.Config.CreditLevel(), FirstSegment, SecondSegment, ThirdSegment, StringLookup.Lookup(1624750895))
                    Limit = Price.Amount()
                    Price.Code()
                    Price.Note()
                    ' With CompactKeys off, the key always holds the item and the first and second
                    ' segments; with it on, a second segment of N/A is left out. A third segment
                    ' is added in either mode unless it is N/A. Writing the separator as <sep>,
                    ' item A1 with segments 10, N/A and X gives A1<sep>10<sep>N/A<sep>X with
                    ' CompactKeys off and A1<sep>10<sep>X with it on.
                    If Not DatabaseHelper.Config.CompactKeys() Then
                        CompositeKey = ItemNumber & DatabaseHelper.KeySeparator & FirstSegment & DatabaseHelper.KeySeparator & SecondSegment
                    Else
                        CompositeKey = ItemNumber & DatabaseHelper.KeySeparator & FirstSegment
                        If SecondSegment <> "N/A" Then
                            CompositeKey = CompositeKey & DatabaseHelper.KeySeparator & SecondSegment
                        End If
                    End If
                    If ThirdSegment <> "N/A" Then
                        CompositeKey = CompositeKey & DatabaseHelper.KeySeparator & ThirdSegment
                    End If
                    ' The same limit rule as ProcessItem applies, but the override goes under
                    ' CompositeKey, so each segment combination of an item keeps an entry of its
                    ' own.
                    If Limit = 0 Then
                        Limit = Amount
                    End If
                    If Limit < Amount Then
                        Changed = True
                        PermissionGranter.AddOverride(CompositeKey, ItemNumber, Amount, Limit)
                    End If
                End While
                ' Changed is cleared once before the loop and never per row, so here it tells
                ' whether any row added an override, and ReadIntegerValue runs a single time, with
                ' the last row's ItemNumber.
                If Changed Then
                    DatabaseHelper.ReadIntegerValue(ItemNumber)
                End If
            End With
            Conn.Close()
        Catch ex As Exception
            Conn.Close()
            ' The Catch calls ReadIntegerValue for the last ItemNumber before logging, whether or
            ' not any row changed; ItemNumber starts as String.Empty, so a failure before the
            ' first row passes an empty string.
            DatabaseHelper.ReadIntegerValue(ItemNumber)
            Entry.SetTimestamp(Now)
            Entry.SetLevel(MiriLor.LogLevel.CRITICAL)
            Entry.SetMessage(ItemNumber + StringLookup.Lookup(1624755181) + ex.Message)
            Logger.WriteEntry(Entry)
        End Try
        Conn.Dispose()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Runs the override pass for every customer in the item set, but only when
    ''' DatabaseHelper.ServiceAvailable is true at the start. A customer for which HasEntryWithRetry
    ''' is true goes to ProcessGriddedItem; any other goes to ProcessItem.
    ''' </summary>
    Public Sub ProcessAllItems()
        Dim CustomerNumber As String
        Dim ECIDS As DataSet = New OrderDataSet
        If DatabaseHelper.ServiceAvailable Then
            ' The DataSet from LoadItemSet replaces the empty OrderDataSet created above, and the
            ' loop needs it to hold a Customers table with an ACT_NO column; without that table
            ' the Rows access below throws before any customer is handled.
            ECIDS = DataProvider.LoadItemSet()
            Dim i1 As Integer
            ' The handlers catch their own failures from opening their connection onward, so one
            ' failing customer does not stop the rest; a throw outside those Trys, including in
            ' the assignment on the next line, ends the loop and skips the Clear after it.
            For i1 = 0 To ECIDS.Tables("Customers").Rows.Count - 1
                ' Assigning the ACT_NO value to a String converts it implicitly; a DBNull there
                ' throws InvalidCastException, which nothing in this method catches.
                CustomerNumber = ECIDS.Tables("Customers").Rows(i1)("ACT_NO")
                If Not DatabaseHelper.HasEntryWithRetry(CustomerNumber) Then
                    ProcessItem(CustomerNumber)
                Else
                    ProcessGriddedItem(CustomerNumber)
                End If
            Next i1
            ECIDS.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Walks the order rows and, for each one, sends its customer to ApplyPriceChanges or
    ''' ApplyPriceChangesFromReader, chosen by HasEntryWithRetry the same way ProcessAllItems
    ''' chooses its handlers, and only when DatabaseHelper.ServiceAvailable is true.
    ''' </summary>
    Public Sub ProcessAllRows()
        Dim Orders As OrderTable = DataProvider.LoadOrderTable()
        If DatabaseHelper.ServiceAvailable Then
            Orders = DataProvider.LoadOrderTable()
            For Each OrderRow As DataRow In Orders.Rows
                Dim CustomerNumber As String
                ' The key and customer number are trimmed before use, and ToString turns a NULL in
                ' either into empty text rather than throwing.
                Dim OrderKey As String = Trim(OrderRow(StringLookup.Lookup(1624743004)).ToString())
                CustomerNumber = Trim(OrderRow("ACT_NO").ToString())
                ' CDec throws on a NULL or non-numeric price, and nothing in this loop catches it,
                ' so one bad row ends the pass for every later row and skips the Clear.
                Dim OldPrice As Decimal = CDec(OrderRow(StringLookup.Lookup(1624742980)))
                Dim NewPrice As Decimal = CDec(OrderRow(StringLookup.Lookup(1624742960)))
                If Not DatabaseHelper.HasEntryWithRetry(CustomerNumber) Then
                    ApplyPriceChanges(OrderKey, CustomerNumber, OldPrice, NewPrice)
                Else
                    ApplyPriceChangesFromReader(OrderKey, CustomerNumber, OldPrice, NewPrice)
                End If
            Next
            Orders.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Re-checks every item of one customer like ProcessItem, but brings existing overrides up to
    ''' date instead of only adding them: a check within its limit removes the override under its
    ''' key, and a check over its limit rewrites the override only when GetOverrideAmount differs
    ''' from the new limit. Query, amount lookup, limit rule and alternate slots are the same as in
    ''' ProcessItem.
    ''' </summary>
    Public Sub ApplyPriceChanges(ByVal OrderKey As String, ByVal CustomerNumber As String, ByVal OldPrice As Decimal, ByVal NewPrice As Decimal)
        Dim Amount As Decimal
        Dim CreditCode, LevelCode As String
        Dim Limit As Decimal
        Dim ItemNumber As String
        Dim Record As DataRecord
        Dim Exceeded As Boolean
        Dim Changed As Boolean = False
        Dim Entry As LogEntry
        Dim Conn As SqlConnection
        Dim Cmd As SqlCommand
        Dim Reader As SqlDataReader
        Dim AltKey1, AltKey2, AltKey3, AltKey4, AltKey5, Sql As String
        Dim Logger As New ActivityLogger
        Entry = New LogEntry
        Entry.SetTimestamp(Now)
        Entry.SetSource(StringLookup.Lookup(1624636396))
        Sql = Nothing
        Conn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Cmd = New SqlCommand
        Sql = StringLookup.Lookup(1624636373) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624636030)
        Cmd.CommandText = Sql
        Cmd.Connection = Conn
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624689603), CustomerNumber)
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624689263), StringLookup.Lookup(1624736810))
        ItemNumber = Nothing
        Limit = Nothing
        Dim Helper As New LegacyHelper
        AltKey1 = Nothing
        AltKey2 = Nothing
        AltKey3 = Nothing
        AltKey4 = Nothing
        AltKey5 = Nothing
        CreditCode = Nothing
        LevelCode = Nothing
        Exceeded = False
        Dim PriceCode As String
        Try
            Conn.Open()
            Reader = Cmd.ExecuteReader()
            If Not Reader.HasRows Then
                Entry.SetTimestamp(Now)
                Entry.SetLevel(MiriLor.LogLevel.INFORMATIONAL)
                Entry.SetMessage(StringLookup.Lookup(1624635956) + Sql)
                Logger.WriteEntry(Entry)
            End If
            With Reader
                While .Read()
                    Changed = False
                    Exceeded = False
                    Try
                        ItemNumber = Reader(StringLookup.Lookup(1624739144)).ToString()
                    Catch
                        ItemNumber = String.Empty
                    End Try
                    Try
                        PriceCode = Reader(StringLookup.Lookup(1624657116)).ToString()
                    Catch
                        PriceCode = StringLookup.Lookup(1624635934)
                    End Try
                    Try
                        Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", DatabaseHelper.Config.PriceLevel())
                    Catch
                        Amount = Nothing
                    End Try
                    Amount = Math.Round(Amount, 2)
                    Dim Price As New PriceResult
                    Price = CreditLimits.GetCreditLimit(ItemNumber, Amount, PriceCode, DatabaseHelper.Config.CreditLevel(), "N/A", "N/A", "N/A", StringLookup.Lookup(1624750895))
                    Limit = Price.Amount()
                    Price.Code()
                    Price.Note()
                    If Limit = 0 Then
                        Limit = Amount
                    End If
                    If Limit < Amount Then
                        Exceeded = True
                    Else
                        Exceeded = False
                    End If
                    ' Worked cases when GetOverrideAmount returns 100: amount 120 with limit 100
                    ' changes nothing; amount 120 with a new limit of 90 updates the override;
                    ' amount 80 clears it. A within-limit check sets Changed even when no override
                    ' existed, so ReadIntegerValue runs for every item whose own check is within
                    ' its limit.
                    If Not Exceeded Then
                        ' The item's own override is cleared with ClearOverride, while the
                        ' alternate keys below go through RemoveOverride.
                        PermissionGranter.ClearOverride(ItemNumber)
                        Changed = True
                    ElseIf Limit <> PermissionGranter.GetOverrideAmount(ItemNumber) Then
                        PermissionGranter.UpdateOverride(ItemNumber, ItemNumber, Amount, Limit)
                        Changed = True
                    End If
                    If DatabaseHelper.Config.IncludeAlternates() Then
                        Record = New DataRecord
                        Record = DatabaseHelper.LoadRecordsByKey(ItemNumber)
                        If Record.FirstKey() <> Nothing Or Record.SecondKey() <> Nothing Or Record.ThirdKey() <> Nothing Or Record.FourthKey() <> Nothing Or Record.FifthKey() <> Nothing Then
                            ' The five alternate slots repeat ProcessItem's slots in level
                            ' mapping, record price fallback and GetCreditLimit arguments; only
                            ' the action differs, with each alternate key following the same
                            ' remove-or-update rule as the item's own check.
                            If Record.FirstKey() <> Nothing Then
                                AltKey1 = ItemNumber + StringLookup.Lookup(1624734633) + Record.FirstKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624636113)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624636101)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624636075)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624636057)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624636047)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635773)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635747)
                                End Select
                                ' As in ProcessItem, this lookup has no Try of its own, so a throw
                                ' here ends the customer's remaining items in the Catch below.
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.FirstPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624636113)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624636101)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624636075)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624636057)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624636047)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635773)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635747)
                                End Select
                                Dim FirstResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.FirstKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624736810))
                                Limit = FirstResult.Amount()
                                FirstResult.Code()
                                FirstResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Exceeded = True
                                Else
                                    Exceeded = False
                                End If
                                If Not Exceeded Then
                                    ' An alternate within its limit is removed under its own key
                                    ' whether or not an override had been added for it, and
                                    ' Changed is set either way.
                                    PermissionGranter.RemoveOverride(AltKey1)
                                    Changed = True
                                ElseIf Limit <> PermissionGranter.GetOverrideAmount(AltKey1) Then
                                    PermissionGranter.UpdateOverride(AltKey1, ItemNumber, Amount, Limit)
                                    Changed = True
                                End If
                            End If
                            If Record.SecondKey() <> Nothing Then
                                AltKey2 = ItemNumber + StringLookup.Lookup(1624734633) + Record.SecondKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635729)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635717)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635691)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635673)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635663)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635901)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635875)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.SecondPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635729)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635717)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635691)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635673)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635663)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635901)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635875)
                                End Select
                                Dim SecondResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.SecondKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624750887))
                                Limit = SecondResult.Amount()
                                SecondResult.Code()
                                SecondResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Exceeded = True
                                Else
                                    Exceeded = False
                                End If
                                If Not Exceeded Then
                                    PermissionGranter.RemoveOverride(AltKey2)
                                    Changed = True
                                ElseIf Limit <> PermissionGranter.GetOverrideAmount(AltKey2) Then
                                    PermissionGranter.UpdateOverride(AltKey2, ItemNumber, Amount, Limit)
                                    Changed = True
                                End If
                            End If
                            If Record.ThirdKey() <> Nothing Then
                                AltKey3 = ItemNumber + StringLookup.Lookup(1624734633) + Record.ThirdKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635857)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635845)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635819)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635801)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635791)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635517)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635491)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.ThirdPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635857)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635845)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635819)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635801)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635791)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635517)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635491)
                                End Select
                                Dim ThirdResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.ThirdKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624736320))
                                Limit = ThirdResult.Amount()
                                ThirdResult.Code()
                                ThirdResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Exceeded = True
                                Else
                                    Exceeded = False
                                End If
                                If Not Exceeded Then
                                    PermissionGranter.RemoveOverride(AltKey3)
                                    Changed = True
                                ElseIf Limit <> PermissionGranter.GetOverrideAmount(AltKey3) Then
                                    PermissionGranter.UpdateOverride(AltKey3, ItemNumber, Amount, Limit)
                                    Changed = True
                                End If
                            End If
                            If Record.FourthKey() <> Nothing Then
                                AltKey4 = ItemNumber + StringLookup.Lookup(1624734633) + Record.FourthKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635473)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635461)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635435)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635417)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635407)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635645)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635619)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.FourthPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635473)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635461)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635435)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635417)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635407)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635645)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635619)
                                End Select
                                Dim FourthResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.FourthKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624750879))
                                Limit = FourthResult.Amount()
                                FourthResult.Code()
                                FourthResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Exceeded = True
                                Else
                                    Exceeded = False
                                End If
                                If Not Exceeded Then
                                    PermissionGranter.RemoveOverride(AltKey4)
                                    Changed = True
                                ElseIf Limit <> PermissionGranter.GetOverrideAmount(AltKey4) Then
                                    PermissionGranter.UpdateOverride(AltKey4, ItemNumber, Amount, Limit)
                                    Changed = True
                                End If
                            End If
                            If Record.FifthKey() <> Nothing Then
                                AltKey5 = ItemNumber + StringLookup.Lookup(1624734633) + Record.FifthKey()
                                Select Case DatabaseHelper.Config.PriceLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        LevelCode = StringLookup.Lookup(1624635601)
                                    Case StringLookup.Lookup(1624726320)
                                        LevelCode = StringLookup.Lookup(1624635589)
                                    Case StringLookup.Lookup(1624635925)
                                        LevelCode = StringLookup.Lookup(1624635563)
                                    Case StringLookup.Lookup(1624635905)
                                        LevelCode = StringLookup.Lookup(1624635545)
                                    Case StringLookup.Lookup(1624636157)
                                        LevelCode = StringLookup.Lookup(1624635535)
                                    Case StringLookup.Lookup(1624636137)
                                        LevelCode = StringLookup.Lookup(1624635261)
                                    Case StringLookup.Lookup(1624636133)
                                        LevelCode = StringLookup.Lookup(1624635235)
                                End Select
                                Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, "N/A", "N/A", "N/A", LevelCode)
                                If Amount = 0 Then
                                    Amount = Record.FifthPrice()
                                End If
                                Select Case DatabaseHelper.Config.CreditLevel()
                                    Case StringLookup.Lookup(1624726303)
                                        CreditCode = StringLookup.Lookup(1624635601)
                                    Case StringLookup.Lookup(1624726320)
                                        CreditCode = StringLookup.Lookup(1624635589)
                                    Case StringLookup.Lookup(1624635925)
                                        CreditCode = StringLookup.Lookup(1624635563)
                                    Case StringLookup.Lookup(1624635905)
                                        CreditCode = StringLookup.Lookup(1624635545)
                                    Case StringLookup.Lookup(1624636157)
                                        CreditCode = StringLookup.Lookup(1624635535)
                                    Case StringLookup.Lookup(1624636137)
                                        CreditCode = StringLookup.Lookup(1624635261)
                                    Case StringLookup.Lookup(1624636133)
                                        CreditCode = StringLookup.Lookup(1624635235)
                                End Select
                                Dim FifthResult As PriceResult = CreditLimits.GetCreditLimit(ItemNumber, Amount, Record.FifthKey(), CreditCode, "N/A", "N/A", "N/A", StringLookup.Lookup(1624750871))
                                Limit = FifthResult.Amount()
                                FifthResult.Code()
                                FifthResult.Note()
                                If Limit = 0 Then
                                    Limit = Amount
                                End If
                                If Limit < Amount Then
                                    Exceeded = True
                                Else
                                    Exceeded = False
                                End If
                                If Not Exceeded Then
                                    PermissionGranter.RemoveOverride(AltKey5)
                                    Changed = True
                                ElseIf Limit <> PermissionGranter.GetOverrideAmount(AltKey5) Then
                                    PermissionGranter.UpdateOverride(AltKey5, ItemNumber, Amount, Limit)
                                    Changed = True
                                End If
                            End If
                        End If
                    End If
                    If Changed Then
                        DatabaseHelper.ReadIntegerValue(ItemNumber)
                    End If
                End While
            End With
            Conn.Close()
        Catch ex As Exception
            ' Same failure handling as ProcessItem: the entry is logged at critical level with the
            ' last ItemNumber, Nothing before the first row, and ReadIntegerValue is called for
            ' that number.
            Conn.Close()
            Entry.SetTimestamp(Now)
            Entry.SetLevel(MiriLor.LogLevel.CRITICAL)
            Entry.SetMessage(ItemNumber + StringLookup.Lookup(1624755181) + ex.Message)
            Logger.WriteEntry(Entry)
            DatabaseHelper.ReadIntegerValue(ItemNumber)
        End Try
        Conn.Dispose()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Segmented counterpart of ApplyPriceChanges: it runs the same query, segment reads and key
    ''' building as ProcessGriddedItem, then removes each composite key's override when the row is
    ''' within its limit and rewrites it when the row is over a limit that differs from
    ''' GetOverrideAmount.
    ''' </summary>
    Public Sub ApplyPriceChangesFromReader(ByVal OrderKey As String, ByVal CustomerNumber As String, ByVal OldPrice As Decimal, ByVal NewPrice As Decimal)
        Dim ItemNumber, CompositeKey As String
        Dim Reader As SqlDataReader
        Dim Entry As LogEntry
        Dim Amount As Decimal
        Dim SecondSegment As String
        Dim Conn As SqlConnection
        Dim Cmd As SqlCommand
        Dim FirstSegment, ThirdSegment As String
        Dim Limit As Decimal
        Dim Changed, Exceeded As Boolean
        Dim Sql, PriceCode As String
        Dim BasePrice As Decimal
        Dim Logger As New ActivityLogger
        Entry = New LogEntry
        Entry.SetTimestamp(Now)
        Entry.SetSource(StringLookup.Lookup(1624635217))
        Sql = Nothing
        Conn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Cmd = New SqlCommand
        Sql = StringLookup.Lookup(1624635197) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624675319) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624688822) + DatabaseHelper.CompanyCode + StringLookup.Lookup(1624688464) + DatabaseHelper.Config.SchemaName() + StringLookup.Lookup(1624635324)
        Cmd.Connection = Conn
        Cmd.CommandText = Sql
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624675061), CustomerNumber)
        Cmd.Parameters.AddWithValue(StringLookup.Lookup(1624634892), DatabaseHelper.DefaultCode)
        ItemNumber = String.Empty
        FirstSegment = String.Empty
        SecondSegment = String.Empty
        ThirdSegment = String.Empty
        Limit = Nothing
        Dim Helper As New LegacyHelper
        Changed = False
        Exceeded = False
        Try
            Conn.Open()
            Reader = Cmd.ExecuteReader()
            With Reader
                ' Changed is set once before the loop and only ever turned on inside it, so
                ' ReadIntegerValue after the loop runs at most once, for the last row's
                ' ItemNumber, when any row was within its limit or got a new override amount.
                Changed = False
                While .Read()
                    Exceeded = False
                    Try
                        ItemNumber = Reader(StringLookup.Lookup(1624739144)).ToString()
                    Catch
                        ItemNumber = String.Empty
                    End Try
                    Try
                        ' A failed segment read keeps the previous row's value, as in
                        ' ProcessGriddedItem, so the lookups and the composite key for this row
                        ' use that earlier value.
                        FirstSegment = Reader(StringLookup.Lookup(1624726138)).ToString()
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Try
                        SecondSegment = Reader(StringLookup.Lookup(1624726122)).ToString()
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Try
                        ThirdSegment = Reader(StringLookup.Lookup(1624726106)).ToString()
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Try
                        PriceCode = Reader(StringLookup.Lookup(1624657116)).ToString()
                    Catch
                        PriceCode = StringLookup.Lookup(1624635934)
                    End Try
                    Try
                        Amount = DatabaseHelper.FindDecimalValue(ItemNumber, DatabaseHelper.DefaultCode, FirstSegment, SecondSegment, ThirdSegment, DatabaseHelper.Config.PriceLevel())
                    Catch
                        Amount = Nothing
                    End Try
                    Amount = Math.Round(Amount, 2)
                    Try
                        BasePrice = CDec(Reader(StringLookup.Lookup(1624726303)))
                    Catch
                        DatabaseHelper.Config.ReportReadError()
                    End Try
                    Dim Price As New PriceResult
                    Price = CreditLimits.GetCreditLimit(ItemNumber, Amount, PriceCode, DatabaseHelper.Config.CreditLevel(), FirstSegment, SecondSegment, ThirdSegment, StringLookup.Lookup(1624750895))
                    Limit = Price.Amount()
                    Price.Code()
                    Price.Note()
                    ' The overrides touched here are found under the keys ProcessGriddedItem added
                    ' only while both methods build CompositeKey the same way, including the
                    ' CompactKeys and N/A rules.
                    If Not DatabaseHelper.Config.CompactKeys() Then
                        CompositeKey = ItemNumber & DatabaseHelper.KeySeparator & FirstSegment & DatabaseHelper.KeySeparator & SecondSegment
                    Else
                        CompositeKey = ItemNumber & DatabaseHelper.KeySeparator & FirstSegment
                        If SecondSegment <> "N/A" Then
                            CompositeKey = CompositeKey & DatabaseHelper.KeySeparator & SecondSegment
                        End If
                    End If
                    If ThirdSegment <> "N/A" Then
                        CompositeKey = CompositeKey & DatabaseHelper.KeySeparator & ThirdSegment
                    End If
                    If Limit = 0 Then
                        Limit = Amount
                    End If
                    If Limit < Amount Then
                        Exceeded = True
                    Else
                        Exceeded = False
                    End If
                    ' Worked case: amount 50.00 with a returned limit of 0 makes the limit 50.00,
                    ' which is not exceeded, so the key's override is removed and Changed is set.
                    If Not Exceeded Then
                        PermissionGranter.RemoveOverride(CompositeKey)
                        Changed = True
                    ElseIf Limit <> PermissionGranter.GetOverrideAmount(CompositeKey) Then
                        PermissionGranter.UpdateOverride(CompositeKey, ItemNumber, Amount, Limit)
                        Changed = True
                    End If
                End While
                If Changed Then
                    DatabaseHelper.ReadIntegerValue(ItemNumber)
                End If
            End With
            Conn.Close()
        Catch ex As Exception
            Conn.Close()
            DatabaseHelper.ReadIntegerValue(ItemNumber)
            Entry.SetTimestamp(Now)
            Entry.SetLevel(MiriLor.LogLevel.CRITICAL)
            Entry.SetMessage(ItemNumber + StringLookup.Lookup(1624755181) + ex.Message)
            Logger.WriteEntry(Entry)
        End Try
        Conn.Dispose()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' A quote step that failed: sets HadError, so the order fails, and logs the error.
    ''' </summary>
    Private Sub FlagQuoteFailure(ByVal ex As Exception)
        ' Nothing in this module clears HadError, so once one quote step sets it the flag stays
        ' set. It is assigned before the log is written, so it holds even if WriteEntry throws;
        ' such a throw would leave this Sub and escape from the caller's Catch block.
        DatabaseHelper.HadError = True
        Dim Logger As New ActivityLogger
        Dim Entry As New LogEntry
        Entry.SetTimestamp(Now)
        Entry.SetLevel(MiriLor.LogLevel.CRITICAL)
        ' Only the exception's message is logged, with no source set on the entry, so the entry
        ' alone does not say which quote step failed.
        Entry.SetMessage(ex.Message)
        Logger.WriteEntry(Entry)
    End Sub
End Module
