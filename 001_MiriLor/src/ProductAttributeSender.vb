Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports MiriLor.ProductTasks
Imports Newtonsoft.Json

''' <summary>
''' Reads personalization values for an order item from t_order_attribute_label_value and sends the
''' non-empty ones as product attributes through the ProductTasks SOAP client. Each sent payload and
''' each failure goes to the activity log. Database and web service errors are caught and logged
''' rather than passed to the caller.
''' </summary>
Module ProductAttributeSender

    ''' <summary>
    ''' Sends the attribute columns of the row matching NumOrder, tagging each outgoing attribute
    ''' with ItemIntegrationId. Nothing is sent when every column is missing, NULL or empty.
    ''' </summary>
    Public Sub SubmitProductAttributes(ByVal ItemIntegrationId As String, ByVal NumOrder As String)
        ' The connection object is built here from DatabaseHelper.BuildConnectionString, but it is
        ' opened only inside the Try below. A server that cannot be reached therefore ends in the
        ' CRITICAL log entry rather than in an exception at the caller.
        Dim myConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand
        Dim response As New MiriLor.ProductTasks.UpdateProductAttributesResponse
        ' Every column block reuses count to hold that column's ordinal. Each block overwrites it
        ' with GetOrdinal before reading it, so nothing carries from one column to the next.
        Dim count As Integer
        Dim numAttributes As Integer
        ' AttributeRow is the index of the last filled slot in attribs while the payload is built.
        ' It matters only after the row loop, where it is reset to -1.
        Dim AttributeRow As Integer
        ' When the query finds no row, the loop body never runs and all of these strings stay
        ' Nothing. The send test after the loop treats that the same as a row whose columns are
        ' all empty.
        Dim SolidColor As System.String = Nothing
        Dim AbstractColor As System.String = Nothing
        Dim StripeColor As System.String = Nothing
        Dim WebText As System.String = Nothing
        Dim Message As System.String = Nothing
        Dim BackPrintColor As System.String = Nothing
        ' BrDate and BrTime go through ToString rather than GetDateTime, so they are sent in
        ' whatever text form their column type gives. A datetime here would keep its time part,
        ' unlike the five columns formatted with ToShortDateString.
        Dim BrDate As System.String = Nothing
        Dim BrTime As System.String = Nothing
        Dim Brdetail As System.String = Nothing
        Dim Datedetail As System.String = Nothing
        Dim DayOfWeek As System.String = Nothing
        Dim GBDate As System.String = Nothing
        Dim GCondition As System.String = Nothing
        Dim GQuotemedo As System.String = Nothing
        Dim MRDate As System.String = Nothing
        Dim MRTime As System.String = Nothing
        Dim MsgBack As System.String = Nothing
        Dim MsgFront As System.String = Nothing
        Dim SDteamcolor As System.String = Nothing
        Dim GilTabode As System.String = Nothing
        ' DateValue is scratch space shared by the DayOfWeek, GBDate, GCondition, GQuotemedo and
        ' MRDate blocks. Each of those assigns it before formatting, so no date leaks from one
        ' column into the next. Its Nothing start is DateTime.MinValue and is never sent.
        Dim DateValue As System.DateTime = Nothing
        Dim TeamColor As System.String = Nothing
        Dim Sagment As System.String = Nothing
        Dim Seletdesign As System.String = Nothing
        Dim Sily As System.String = Nothing
        Dim YLoc As System.String = Nothing
        Dim XLoc As System.String = Nothing
        ' NumFront holds the "Num Front" column as text. SubmitProductAttributesWithPrices has no
        ' such variable, because there the value comes from its numFront argument.
        Dim NumFront As System.String = Nothing
        ' numBackFrontStr holds the "Back Front Str" column as text, and the payload sends it
        ' under that same spaced name.
        Dim numBackFrontStr As System.String = Nothing

        Dim reader As SqlClient.SqlDataReader
        ' This zero is never read, because every use of count comes after a GetOrdinal assignment.
        count = 0
        ' numAttributes is the count of non-blank values found in the loop, and it sets the size
        ' of attribs. The tests that count a value here and the tests that place it below must
        ' pick out the same values, or the array and the filled slots will not line up.
        numAttributes = 0
        ' This starting value is not read; AttributeRow is set to -1 just before the array is
        ' filled.
        AttributeRow = 0
        ' Binding the command to myConn does not open the connection. ExecuteReader needs an open
        ' connection, so it must stay after myConn.Open inside the Try.
        command.Connection = myConn

        ' select * is used because each column is looked up by name below. A column that the table
        ' lacks is treated as empty rather than failing the query.
        command.CommandText = "select * from " & DatabaseHelper.Config.GetDatabaseName() & ".dbo.t_order_attribute_label_value where item_integration_id = @ItemIntegrationId"
        ' The row key is NumOrder, not ItemIntegrationId. ItemIntegrationId only labels the
        ' outgoing attributes and the error log entry.
        command.Parameters.AddWithValue("@ItemIntegrationId", NumOrder)
        ' Opening, reading, building, sending and logging the payload all sit inside this one Try.
        ' A failure at any of those steps ends the method through the single Catch at the bottom.
        Try
            ' If Open fails, no row is read and no attribute is sent. The Catch records the error
            ' message against ItemIntegrationId.
            myConn.Open()

            ' The reader is forward-only, so every column of a row must be read inside the loop
            ' while that row is current. A value cannot be fetched again after Read moves on.
            reader = command.ExecuteReader()
            ' Every pass overwrites every value and restarts the count, so only the values of the
            ' last row read are counted and sent.
            While reader.Read()
                ' Example: with two rows, the first giving five non-blank values and the second
                ' two, the reset leaves numAttributes at 2. That matches the two slots the build
                ' step fills from the second row's values.
                numAttributes = 0

                ' Each column passes through the same three steps: read, NULL test with fallback
                ' to Nothing, and count. Adding or dropping a column means changing its read block
                ' here, its count test and its build block after the loop, all together.
                Try
                    ' count holds the column ordinal here, not a tally. GetOrdinal throws when the
                    ' result has no such column, and the Catch then treats the value as absent, so
                    ' a missing column never stops the other columns from being read.
                    count = reader.GetOrdinal("SolidColor")
                    ' NULL is checked first because the indexer returns DBNull for NULL, and its
                    ' ToString would give an empty string instead of leaving the value as Nothing.
                    If (reader.IsDBNull(count)) Then
                        ' A NULL leaves the variable as Nothing rather than an empty string. Both
                        ' count as absent in every later test, so either form keeps the column out
                        ' of the payload.
                        SolidColor = Nothing
                    Else
                        ' ToString keeps leading and trailing spaces, and Trim is used only in the
                        ' tests. A stored " Red " is counted and then sent as " Red ", spaces
                        ' included.
                        SolidColor = reader("SolidColor").ToString()
                    End If
                Catch ex As Exception
                    ' This fallback covers a missing column as well as any read error. Either way
                    ' the value is treated as absent and the next column is still read.
                    SolidColor = Nothing
                End Try
                ' Len and Trim from Microsoft.VisualBasic give 0 and an empty string for Nothing,
                ' so evaluating both sides of this non-short-circuiting And does not throw. Values
                ' made only of spaces are not counted.
                If Not SolidColor Is Nothing And Len(Trim(SolidColor)) > 0 Then
                    ' Only values that pass this test add to numAttributes. The build step after
                    ' the loop uses the same Len(Trim(...)) > 0 condition, so each counted value
                    ' gets exactly one slot.
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' SqlDataReader.GetOrdinal tries a case-sensitive match first and then a
                    ' case-insensitive one, so a column spelled abstractcolor in the table would
                    ' still be found.
                    count = reader.GetOrdinal("AbstractColor")
                    If (reader.IsDBNull(count)) Then
                        AbstractColor = Nothing
                    Else
                        ' Like every text column, AbstractColor is sent exactly as stored, with no
                        ' length limit or character check applied here.
                        AbstractColor = reader("AbstractColor").ToString()
                    End If
                Catch ex As Exception
                    AbstractColor = Nothing
                End Try
                ' Every count test has the same shape, Is Nothing first and then the trimmed
                ' length. A value of " " from the database is read but not counted.
                If Not AbstractColor Is Nothing And Len(Trim(AbstractColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' StripeColor follows the SolidColor pattern, with no conversion beyond
                    ' ToString.
                    count = reader.GetOrdinal("StripeColor")
                    If (reader.IsDBNull(count)) Then
                        StripeColor = Nothing
                    Else
                        StripeColor = reader("StripeColor").ToString()
                    End If
                Catch ex As Exception
                    StripeColor = Nothing
                End Try
                If Not StripeColor Is Nothing And Len(Trim(StripeColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' WebText, like Message, MsgBack and MsgFront, passes through untouched, so
                    ' line breaks and non-ASCII characters reach the service as stored. Only the
                    ' debug JSON escapes them.
                    count = reader.GetOrdinal("WebText")
                    If (reader.IsDBNull(count)) Then
                        WebText = Nothing
                    Else
                        WebText = reader("WebText").ToString()
                    End If
                Catch ex As Exception
                    WebText = Nothing
                End Try
                If Not WebText Is Nothing And Len(Trim(WebText)) > 0 Then
                    numAttributes = numAttributes + 1
                End If

                Try
                    ' A Message column holding only spaces is read into Message but is neither
                    ' counted nor placed.
                    count = reader.GetOrdinal("Message")
                    If (reader.IsDBNull(count)) Then
                        Message = Nothing
                    Else
                        Message = reader("Message").ToString()
                    End If
                Catch ex As Exception
                    Message = Nothing
                End Try
                If Not Message Is Nothing And Len(Trim(Message)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' BackPrintColor is the last color column read before the date and time group.
                    count = reader.GetOrdinal("BackPrintColor")
                    If (reader.IsDBNull(count)) Then
                        BackPrintColor = Nothing
                    Else
                        BackPrintColor = reader("BackPrintColor").ToString()
                    End If
                Catch ex As Exception
                    BackPrintColor = Nothing
                End Try
                If Not BackPrintColor Is Nothing And Len(Trim(BackPrintColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' BrDate is read as text. If its column holds a datetime, ToString gives the
                    ' current culture's full date and time form rather than the short date used
                    ' for DayOfWeek and the other date columns.
                    count = reader.GetOrdinal("BrDate")
                    If (reader.IsDBNull(count)) Then
                        BrDate = Nothing
                    Else
                        BrDate = reader("BrDate").ToString()
                    End If
                Catch ex As Exception
                    BrDate = Nothing
                End Try
                If Not BrDate Is Nothing And Len(Trim(BrDate)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' BrTime is also read with ToString. A SQL time column comes back as a
                    ' TimeSpan, whose text has the form hh:mm:ss, so half past two in the
                    ' afternoon is sent as "14:30:00".
                    count = reader.GetOrdinal("BrTime")
                    If (reader.IsDBNull(count)) Then
                        BrTime = Nothing
                    Else
                        BrTime = reader("BrTime").ToString()
                    End If
                Catch ex As Exception
                    BrTime = Nothing
                End Try
                If Not BrTime Is Nothing And Len(Trim(BrTime)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' Brdetail and Datedetail are plain text reads; neither goes through
                    ' GetDateTime.
                    count = reader.GetOrdinal("Brdetail")
                    If (reader.IsDBNull(count)) Then
                        Brdetail = Nothing
                    Else
                        Brdetail = reader("Brdetail").ToString()
                    End If
                Catch ex As Exception
                    Brdetail = Nothing
                End Try
                If Not Brdetail Is Nothing And Len(Trim(Brdetail)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Datedetail")
                    If (reader.IsDBNull(count)) Then
                        Datedetail = Nothing
                    Else
                        Datedetail = reader("Datedetail").ToString()
                    End If
                Catch ex As Exception
                    Datedetail = Nothing
                End Try
                If Not Datedetail Is Nothing And Len(Trim(Datedetail)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' The value sent under DayOfWeek is the short date text of the stored
                    ' datetime, not a weekday name, and ToShortDateString drops the time of day.
                    count = reader.GetOrdinal("DayOfWeek")
                    If (reader.IsDBNull(count)) Then
                        DayOfWeek = Nothing
                    Else
                        ' The date columns are read with GetDateTime, so a column that does not
                        ' hold a datetime throws InvalidCastException, and the Catch treats the
                        ' value as absent.
                        DateValue = reader.GetDateTime(count)
                        ' ToShortDateString follows the service's current culture, so the day and
                        ' month order and the separator that reach the store depend on the machine
                        ' settings.
                        DayOfWeek = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    ' Any failure here, including a column that is not a datetime, leaves
                    ' DayOfWeek as Nothing, so it is neither counted nor sent.
                    DayOfWeek = Nothing
                End Try
                If Not DayOfWeek Is Nothing And Len(Trim(DayOfWeek)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GBDate")
                    If (reader.IsDBNull(count)) Then
                        GBDate = Nothing
                    Else
                        ' Two values on the same day at different times produce the same GBDate
                        ' text, because ToShortDateString drops the time part.
                        DateValue = reader.GetDateTime(count)
                        GBDate = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    GBDate = Nothing
                End Try
                If Not GBDate Is Nothing And Len(Trim(GBDate)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GCondition")
                    If (reader.IsDBNull(count)) Then
                        GCondition = Nothing
                    Else
                        ' GCondition is converted as a date. A column of a non-date type throws in
                        ' GetDateTime, and the Catch leaves GCondition absent even when the stored
                        ' text is not empty.
                        DateValue = reader.GetDateTime(count)
                        GCondition = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    GCondition = Nothing
                End Try
                If Not GCondition Is Nothing And Len(Trim(GCondition)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GQuotemedo")
                    If (reader.IsDBNull(count)) Then
                        GQuotemedo = Nothing
                    Else
                        ' GQuotemedo uses the same date conversion, so the culture in force when
                        ' the code runs decides its text.
                        DateValue = reader.GetDateTime(count)
                        GQuotemedo = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    GQuotemedo = Nothing
                End Try
                If Not GQuotemedo Is Nothing And Len(Trim(GQuotemedo)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MRDate")
                    If (reader.IsDBNull(count)) Then
                        MRDate = Nothing
                    Else
                        ' MRDate is formatted as a short date, while MRTime after it is read as
                        ' plain text, so the two arrive in independent formats.
                        DateValue = reader.GetDateTime(count)
                        MRDate = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    MRDate = Nothing
                End Try
                If Not MRDate Is Nothing And Len(Trim(MRDate)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MRTime")
                    If (reader.IsDBNull(count)) Then
                        MRTime = Nothing
                    Else
                        ' MRTime is read with ToString like BrTime, so its text form depends on
                        ' the column's type rather than on any formatting here.
                        MRTime = reader("MRTime").ToString()
                    End If
                Catch ex As Exception
                    MRTime = Nothing
                End Try
                If Not MRTime Is Nothing And Len(Trim(MRTime)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MsgBack")
                    If (reader.IsDBNull(count)) Then
                        MsgBack = Nothing
                    Else
                        ' MsgBack and MsgFront are read and sent as two separate attributes, and
                        ' nothing joins them.
                        MsgBack = reader("MsgBack").ToString()
                    End If
                Catch ex As Exception
                    MsgBack = Nothing
                End Try
                If Not MsgBack Is Nothing And Len(Trim(MsgBack)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MsgFront")
                    If (reader.IsDBNull(count)) Then
                        MsgFront = Nothing
                    Else
                        MsgFront = reader("MsgFront").ToString()
                    End If
                Catch ex As Exception
                    MsgFront = Nothing
                End Try
                If Not MsgFront Is Nothing And Len(Trim(MsgFront)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' SDteamcolor and TeamColor are separate columns and separate attributes, so a
                    ' row can send both, one or neither.
                    count = reader.GetOrdinal("SDteamcolor")
                    If (reader.IsDBNull(count)) Then
                        SDteamcolor = Nothing
                    Else
                        SDteamcolor = reader("SDteamcolor").ToString()
                    End If
                Catch ex As Exception
                    SDteamcolor = Nothing
                End Try
                If Not SDteamcolor Is Nothing And Len(Trim(SDteamcolor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GilTabode")
                    If (reader.IsDBNull(count)) Then
                        GilTabode = Nothing
                    Else
                        ' The literal used to read GilTabode and the literal used as its attribute
                        ' name below are separate strings. The same holds for every column, so
                        ' renaming a column means changing both.
                        GilTabode = reader("GilTabode").ToString()
                    End If
                Catch ex As Exception
                    GilTabode = Nothing
                End Try
                If Not GilTabode Is Nothing And Len(Trim(GilTabode)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("TeamColor")
                    If (reader.IsDBNull(count)) Then
                        TeamColor = Nothing
                    Else
                        TeamColor = reader("TeamColor").ToString()
                    End If
                Catch ex As Exception
                    TeamColor = Nothing
                End Try
                If Not TeamColor Is Nothing And Len(Trim(TeamColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Sagment")
                    If (reader.IsDBNull(count)) Then
                        Sagment = Nothing
                    Else
                        ' Sagment is a plain text read with no conversion.
                        Sagment = reader("Sagment").ToString()
                    End If
                Catch ex As Exception
                    Sagment = Nothing
                End Try
                If Not Sagment Is Nothing And Len(Trim(Sagment)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Seletdesign")
                    If (reader.IsDBNull(count)) Then
                        Seletdesign = Nothing
                    Else
                        ' Seletdesign is a plain text read, sent under the same spelling.
                        Seletdesign = reader("Seletdesign").ToString()
                    End If
                Catch ex As Exception
                    Seletdesign = Nothing
                End Try
                If Not Seletdesign Is Nothing And Len(Trim(Seletdesign)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Sily")
                    If (reader.IsDBNull(count)) Then
                        Sily = Nothing
                    Else
                        ' Sily is a plain text read, sent under the same spelling.
                        Sily = reader("Sily").ToString()
                    End If
                Catch ex As Exception
                    Sily = Nothing
                End Try
                If Not Sily Is Nothing And Len(Trim(Sily)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("YLoc")
                    If (reader.IsDBNull(count)) Then
                        YLoc = Nothing
                    Else
                        ' YLoc and XLoc go through ToString, so a numeric column type is written
                        ' with the current culture's decimal separator. For example, 1.5 becomes
                        ' "1,5" where the culture uses a comma.
                        YLoc = reader("YLoc").ToString()
                    End If
                Catch ex As Exception
                    YLoc = Nothing
                End Try
                If Not YLoc Is Nothing And Len(Trim(YLoc)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("XLoc")
                    If (reader.IsDBNull(count)) Then
                        XLoc = Nothing
                    Else
                        ' XLoc is read after YLoc, and both are placed in the payload in that same
                        ' order.
                        XLoc = reader("XLoc").ToString()
                    End If
                Catch ex As Exception
                    XLoc = Nothing
                End Try
                If Not XLoc Is Nothing And Len(Trim(XLoc)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    ' The column name contains a space and must match the table exactly. The
                    ' attribute sent below uses the same spelling.
                    count = reader.GetOrdinal("Num Front")
                    If (reader.IsDBNull(count)) Then
                        NumFront = Nothing
                    Else
                        ' As with YLoc, a numeric "Num Front" column is turned into text with the
                        ' current culture.
                        NumFront = reader("Num Front").ToString()
                    End If
                Catch ex As Exception
                    ' GetOrdinal ignores case but not spaces, so a table column spelled without
                    ' the space ends here and leaves NumFront absent, with no log entry.
                    NumFront = Nothing
                End Try
                If Not NumFront Is Nothing And Len(Trim(NumFront)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Back Front Str")
                    If (reader.IsDBNull(count)) Then
                        numBackFrontStr = Nothing
                    Else
                        ' "Back Front Str" text is sent as read. LoadAttributeValue selects a
                        ' column spelled BackFrontStr, which GetOrdinal treats as a different
                        ' name.
                        numBackFrontStr = reader("Back Front Str").ToString()
                    End If
                Catch ex As Exception
                    numBackFrontStr = Nothing
                End Try
                ' This is the last count test, so after it numAttributes holds the final number of
                ' slots for this row.
                If Not numBackFrontStr Is Nothing And Len(Trim(numBackFrontStr)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
            End While
            ' Dropping the reference ends this method's use of the reader. The row values it
            ' produced are already held in the string variables.
            reader = Nothing
            ' The connection is closed before the web service call, so it is not held open during
            ' the remote request.
            myConn.Close()

            ' VB compares a String with Nothing as if Nothing were an empty string, so each test
            ' is true only for a non-empty value. When no column has a value, nothing is sent and
            ' nothing is logged for this item.
            If SolidColor <> Nothing Or AbstractColor <> Nothing Or StripeColor <> Nothing Or WebText <> Nothing Or Message <> Nothing Or BackPrintColor <> Nothing Or BrDate <> Nothing Or BrTime <> Nothing Or Brdetail <> Nothing Or Datedetail <> Nothing Or DayOfWeek <> Nothing Or GBDate <> Nothing Or GCondition <> Nothing Or GQuotemedo <> Nothing Or MRDate <> Nothing Or MRTime <> Nothing Or MsgBack <> Nothing Or MsgFront <> Nothing Or SDteamcolor <> Nothing Or GilTabode <> Nothing Or TeamColor <> Nothing Or Sagment <> Nothing Or Seletdesign <> Nothing Or Sily <> Nothing Or YLoc <> Nothing Or XLoc <> Nothing Or NumFront <> Nothing Or numBackFrontStr <> Nothing Then

                ' The bounds run from 0 to numAttributes - 1, so three counted values give
                ' attribs(0 To 2). When numAttributes is 0, the declaration yields an empty array.
                Dim attribs(0 To (numAttributes - 1)) As ProductTasks.ProductAttribute
                ' AttributeRow starts at -1 so the first increment fills index 0. Every block
                ' below increments before it writes, so AttributeRow always points at the last
                ' filled slot.
                AttributeRow = -1
                ' Attributes are sent in this fixed block order, whatever the column order in the
                ' table.
                If Len(Trim(SolidColor)) > 0 Then
                    ' Example: with SolidColor empty and AbstractColor set, this block is skipped
                    ' and AbstractColor takes slot 0. With all 28 values present, SolidColor is
                    ' slot 0 and Back Front Str is slot 27 of attribs(0 To 27).
                    AttributeRow = AttributeRow + 1
                    ' Each slot gets its own new ProductAttribute. Because the count test and the
                    ' build test pick out the same values, no slot is left as Nothing.
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    ' The attribute is tagged with the ItemIntegrationId argument, not with
                    ' NumOrder, which served only to find the row.
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    ' The attribute name is the literal column name, so the store sees the same
                    ' spelling as the table.
                    attribs(AttributeRow).AttributeName = "SolidColor"
                    ' The untrimmed value is sent, so any spaces around it in the database travel
                    ' with it.
                    attribs(AttributeRow).AttributeValue = SolidColor

                End If

                ' No Is Nothing test is needed here because Len(Trim(Nothing)) is 0. The condition
                ' still selects exactly the values the loop counted.
                If Len(Trim(AbstractColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "AbstractColor"
                    attribs(AttributeRow).AttributeValue = AbstractColor

                End If

                ' With all values present, StripeColor takes slot 2, and each blank value before
                ' it moves it down by one.
                If Len(Trim(StripeColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "StripeColor"
                    attribs(AttributeRow).AttributeValue = StripeColor

                End If

                If Len(Trim(WebText)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "WebText"
                    attribs(AttributeRow).AttributeValue = WebText

                End If

                ' With all values present, Message takes slot 4.
                If Len(Trim(Message)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Message"
                    attribs(AttributeRow).AttributeValue = Message

                End If

                If Len(Trim(BackPrintColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "BackPrintColor"
                    attribs(AttributeRow).AttributeValue = BackPrintColor

                End If

                ' BrDate and BrTime are placed in the same text form they were read in, with no
                ' date formatting at this step.
                If Len(Trim(BrDate)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "BrDate"
                    attribs(AttributeRow).AttributeValue = BrDate

                End If

                If Len(Trim(BrTime)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "BrTime"
                    attribs(AttributeRow).AttributeValue = BrTime

                End If
                If Len(Trim(Brdetail)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Brdetail"
                    attribs(AttributeRow).AttributeValue = Brdetail

                End If
                If Len(Trim(Datedetail)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Datedetail"
                    attribs(AttributeRow).AttributeValue = Datedetail

                End If
                ' DayOfWeek here holds the short date text made in the read step.
                If Len(Trim(DayOfWeek)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "DayOfWeek"
                    attribs(AttributeRow).AttributeValue = DayOfWeek

                End If
                If Len(Trim(GBDate)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GBDate"
                    attribs(AttributeRow).AttributeValue = GBDate

                End If
                If Len(Trim(GCondition)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GCondition"
                    attribs(AttributeRow).AttributeValue = GCondition

                End If
                If Len(Trim(GQuotemedo)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GQuotemedo"
                    attribs(AttributeRow).AttributeValue = GQuotemedo

                End If
                ' MRDate is placed before MRTime, matching the read order.
                If Len(Trim(MRDate)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MRDate"
                    attribs(AttributeRow).AttributeValue = MRDate

                End If
                If Len(Trim(MRTime)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MRTime"
                    attribs(AttributeRow).AttributeValue = MRTime

                End If
                If Len(Trim(MsgBack)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MsgBack"
                    attribs(AttributeRow).AttributeValue = MsgBack

                End If
                If Len(Trim(MsgFront)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MsgFront"
                    attribs(AttributeRow).AttributeValue = MsgFront

                End If
                If Len(Trim(SDteamcolor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "SDteamcolor"
                    attribs(AttributeRow).AttributeValue = SDteamcolor

                End If
                If Len(Trim(GilTabode)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GilTabode"
                    attribs(AttributeRow).AttributeValue = GilTabode

                End If
                If Len(Trim(TeamColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "TeamColor"
                    attribs(AttributeRow).AttributeValue = TeamColor

                End If
                If Len(Trim(Sagment)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Sagment"
                    attribs(AttributeRow).AttributeValue = Sagment

                End If
                If Len(Trim(Seletdesign)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Seletdesign"
                    attribs(AttributeRow).AttributeValue = Seletdesign

                End If
                If Len(Trim(Sily)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Sily"
                    attribs(AttributeRow).AttributeValue = Sily

                End If
                ' YLoc is placed before XLoc, so in a full payload they take slots 24 and 25.
                If Len(Trim(YLoc)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "YLoc"
                    attribs(AttributeRow).AttributeValue = YLoc

                End If
                If Len(Trim(XLoc)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "XLoc"
                    attribs(AttributeRow).AttributeValue = XLoc

                End If
                ' With all values present, "Num Front" takes slot 26 and is sent under its spaced
                ' name.
                If Len(Trim(NumFront)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Num Front"
                    attribs(AttributeRow).AttributeValue = NumFront

                End If
                ' Back Front Str is the last block. When it is present it always fills
                ' attribs(numAttributes - 1), the final slot.
                If Len(Trim(numBackFrontStr)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Back Front Str"
                    attribs(AttributeRow).AttributeValue = numBackFrontStr

                End If

                ' CallUpdateProductAttributes catches and logs its own failures, so the debug
                ' entry below is written whether or not the store accepted the update.
                CallUpdateProductAttributes(attribs)
                ' A fresh logger and entry are built for this debug record, separate from the
                ' entry CallUpdateProductAttributes writes.
                Dim AL As New ActivityLogger
                Dim entry As New ActivityLogger.LogEntry
                ' The order lines go in as timestamp, level and tag, the same order the CRITICAL
                ' entry in the Catch uses.
                entry.AddorderLine(DateAndTime.Now)
                entry.AddorderLine(LogLevel.DEBUGGING)
                entry.AddorderLine("UpdateProductAttribute")
                Dim JsonConfig As New JsonSerializerSettings
                ' ReferenceLoopHandling.Serialize makes Json.NET write a looping reference instead
                ' of throwing on it.
                JsonConfig.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
                ' Formatting.None keeps the whole array on one line, so the payload fits in a
                ' single detail line.
                JsonConfig.Formatting = Formatting.None
                JsonConfig.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
                ' This entry records the payload as it was built here. The service response is
                ' logged separately by CallUpdateProductAttributes.
                Dim JSONString As String = JsonConvert.SerializeObject(attribs, JsonConfig)
                ' The JSON follows the array slot by slot, so the log shows the payload in the
                ' same order it was sent.
                entry.AddDetailLine(JSONString)
                ' This entry is written after the call returns, so in the log it follows whatever
                ' CallUpdateProductAttributes wrote.
                AL.WriteEntry(entry)

            End If
        Catch ex As Exception
            ' Any failure in reading, building or sending lands here. It is logged as CRITICAL
            ' with the item id and is not rethrown, so the caller cannot tell that this call
            ' failed. Close does nothing on a connection that is already closed or was never
            ' opened.
            myConn.Close()
            ' A new logger is created here because the Try may have failed before making one.
            Dim AL As New ActivityLogger
            Dim entrypa As New ActivityLogger.LogEntry
            entrypa.AddorderLine(DateAndTime.Now)
            entrypa.AddorderLine(LogLevel.CRITICAL)
            entrypa.AddorderLine("UpdateProductAttribute")
            ' Example: id "A1" and message "Timeout expired" give "A1 got an error:Timeout
            ' expired", with no space after the colon.
            entrypa.AddDetailLine(ItemIntegrationId & " got an error:" & ex.Message)
            AL.WriteEntry(entrypa)
        End Try

    End Sub

    ''' <summary>
    ''' This works like SubmitProductAttributes, except that Num Back and Num Front come from
    ''' numBack and numFront rather than from the table. Any price greater than -1, including 0, is
    ''' sent. A value of -1 or lower leaves that attribute out.
    ''' </summary>
    Public Sub SubmitProductAttributesWithPrices(ByVal ItemIntegrationId As String, ByVal NumOrder As String, ByVal numBack As Decimal, ByVal numFront As Decimal)
        ' The setup matches SubmitProductAttributes; only the source of Num Front and the two
        ' price slots differ.
        Dim myConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand
        Dim response As New MiriLor.ProductTasks.UpdateProductAttributesResponse
        Dim count As Integer
        Dim numAttributes As Integer
        Dim AttributeRow As Integer
        Dim SolidColor As System.String = Nothing
        Dim AbstractColor As System.String = Nothing
        Dim StripeColor As System.String = Nothing
        Dim WebText As System.String = Nothing
        Dim Message As System.String = Nothing
        Dim BackPrintColor As System.String = Nothing
        Dim BrDate As System.String = Nothing
        Dim BrTime As System.String = Nothing
        Dim Brdetail As System.String = Nothing
        Dim Datedetail As System.String = Nothing
        Dim DayOfWeek As System.String = Nothing
        Dim GBDate As System.String = Nothing
        Dim GCondition As System.String = Nothing
        Dim GQuotemedo As System.String = Nothing
        Dim MRDate As System.String = Nothing
        Dim MRTime As System.String = Nothing
        Dim MsgBack As System.String = Nothing
        Dim MsgFront As System.String = Nothing
        Dim SDteamcolor As System.String = Nothing
        Dim GilTabode As System.String = Nothing
        Dim DateValue As System.DateTime = Nothing
        Dim TeamColor As System.String = Nothing
        Dim Sagment As System.String = Nothing
        Dim Seletdesign As System.String = Nothing
        Dim Sily As System.String = Nothing
        Dim YLoc As System.String = Nothing
        Dim XLoc As System.String = Nothing
        ' There is no NumFront variable here, because the "Num Front" attribute value is built
        ' from the numFront argument.
        Dim numBackFrontStr As System.String = Nothing
        Dim reader As SqlClient.SqlDataReader
        count = 0
        numAttributes = 0
        AttributeRow = 0
        command.Connection = myConn

        command.CommandText = "select * from " & DatabaseHelper.Config.GetDatabaseName() & ".dbo.t_order_attribute_label_value where item_integration_id = @ItemIntegrationId"
        ' The query and its parameter are the same as in SubmitProductAttributes, so for a given
        ' NumOrder both methods read the same rows.
        command.Parameters.AddWithValue("@ItemIntegrationId", NumOrder)
        Try
            myConn.Open()

            ' As before, the reader is forward-only, so all columns of a row are read inside the
            ' loop.
            reader = command.ExecuteReader()
            While reader.Read()
                ' The two price slots are added only after the loop, so this per-row reset does
                ' not remove them.
                numAttributes = 0

                ' Each column is handled as in SubmitProductAttributes: a missing column, a NULL
                ' or a failed read leaves the value as Nothing.
                Try
                    ' The read blocks from SolidColor to XLoc match SubmitProductAttributes one
                    ' for one. A column change in one method has to be repeated in the other.
                    count = reader.GetOrdinal("SolidColor")
                    If (reader.IsDBNull(count)) Then
                        SolidColor = Nothing
                    Else
                        ' As in the other method, text values keep their surrounding spaces when
                        ' sent.
                        SolidColor = reader("SolidColor").ToString()
                    End If
                Catch ex As Exception
                    SolidColor = Nothing
                End Try
                If Not SolidColor Is Nothing And Len(Trim(SolidColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("AbstractColor")
                    If (reader.IsDBNull(count)) Then
                        AbstractColor = Nothing
                    Else
                        AbstractColor = reader("AbstractColor").ToString()
                    End If
                Catch ex As Exception
                    AbstractColor = Nothing
                End Try
                If Not AbstractColor Is Nothing And Len(Trim(AbstractColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("StripeColor")
                    If (reader.IsDBNull(count)) Then
                        StripeColor = Nothing
                    Else
                        StripeColor = reader("StripeColor").ToString()
                    End If
                Catch ex As Exception
                    StripeColor = Nothing
                End Try
                If Not StripeColor Is Nothing And Len(Trim(StripeColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("WebText")
                    If (reader.IsDBNull(count)) Then
                        WebText = Nothing
                    Else
                        WebText = reader("WebText").ToString()
                    End If
                Catch ex As Exception
                    WebText = Nothing
                End Try
                If Not WebText Is Nothing And Len(Trim(WebText)) > 0 Then
                    numAttributes = numAttributes + 1
                End If

                Try
                    count = reader.GetOrdinal("Message")
                    If (reader.IsDBNull(count)) Then
                        Message = Nothing
                    Else
                        Message = reader("Message").ToString()
                    End If
                Catch ex As Exception
                    Message = Nothing
                End Try
                If Not Message Is Nothing And Len(Trim(Message)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("BackPrintColor")
                    If (reader.IsDBNull(count)) Then
                        BackPrintColor = Nothing
                    Else
                        BackPrintColor = reader("BackPrintColor").ToString()
                    End If
                Catch ex As Exception
                    BackPrintColor = Nothing
                End Try
                If Not BackPrintColor Is Nothing And Len(Trim(BackPrintColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("BrDate")
                    If (reader.IsDBNull(count)) Then
                        BrDate = Nothing
                    Else
                        BrDate = reader("BrDate").ToString()
                    End If
                Catch ex As Exception
                    BrDate = Nothing
                End Try
                If Not BrDate Is Nothing And Len(Trim(BrDate)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("BrTime")
                    If (reader.IsDBNull(count)) Then
                        BrTime = Nothing
                    Else
                        BrTime = reader("BrTime").ToString()
                    End If
                Catch ex As Exception
                    BrTime = Nothing
                End Try
                If Not BrTime Is Nothing And Len(Trim(BrTime)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Brdetail")
                    If (reader.IsDBNull(count)) Then
                        Brdetail = Nothing
                    Else
                        Brdetail = reader("Brdetail").ToString()
                    End If
                Catch ex As Exception
                    Brdetail = Nothing
                End Try
                If Not Brdetail Is Nothing And Len(Trim(Brdetail)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Datedetail")
                    If (reader.IsDBNull(count)) Then
                        Datedetail = Nothing
                    Else
                        Datedetail = reader("Datedetail").ToString()
                    End If
                Catch ex As Exception
                    Datedetail = Nothing
                End Try
                If Not Datedetail Is Nothing And Len(Trim(Datedetail)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("DayOfWeek")
                    If (reader.IsDBNull(count)) Then
                        DayOfWeek = Nothing
                    Else
                        ' As above, these date columns go through GetDateTime and the
                        ' culture-dependent ToShortDateString.
                        DateValue = reader.GetDateTime(count)
                        DayOfWeek = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    DayOfWeek = Nothing
                End Try
                If Not DayOfWeek Is Nothing And Len(Trim(DayOfWeek)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GBDate")
                    If (reader.IsDBNull(count)) Then
                        GBDate = Nothing
                    Else
                        DateValue = reader.GetDateTime(count)
                        GBDate = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    GBDate = Nothing
                End Try
                If Not GBDate Is Nothing And Len(Trim(GBDate)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GCondition")
                    If (reader.IsDBNull(count)) Then
                        GCondition = Nothing
                    Else
                        DateValue = reader.GetDateTime(count)
                        GCondition = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    GCondition = Nothing
                End Try
                If Not GCondition Is Nothing And Len(Trim(GCondition)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GQuotemedo")
                    If (reader.IsDBNull(count)) Then
                        GQuotemedo = Nothing
                    Else
                        DateValue = reader.GetDateTime(count)
                        GQuotemedo = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    GQuotemedo = Nothing
                End Try
                If Not GQuotemedo Is Nothing And Len(Trim(GQuotemedo)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MRDate")
                    If (reader.IsDBNull(count)) Then
                        MRDate = Nothing
                    Else
                        DateValue = reader.GetDateTime(count)
                        MRDate = DateValue.ToShortDateString
                    End If
                Catch ex As Exception
                    MRDate = Nothing
                End Try
                If Not MRDate Is Nothing And Len(Trim(MRDate)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MRTime")
                    If (reader.IsDBNull(count)) Then
                        MRTime = Nothing
                    Else
                        MRTime = reader("MRTime").ToString()
                    End If
                Catch ex As Exception
                    MRTime = Nothing
                End Try
                If Not MRTime Is Nothing And Len(Trim(MRTime)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MsgBack")
                    If (reader.IsDBNull(count)) Then
                        MsgBack = Nothing
                    Else
                        MsgBack = reader("MsgBack").ToString()
                    End If
                Catch ex As Exception
                    MsgBack = Nothing
                End Try
                If Not MsgBack Is Nothing And Len(Trim(MsgBack)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("MsgFront")
                    If (reader.IsDBNull(count)) Then
                        MsgFront = Nothing
                    Else
                        MsgFront = reader("MsgFront").ToString()
                    End If
                Catch ex As Exception
                    MsgFront = Nothing
                End Try
                If Not MsgFront Is Nothing And Len(Trim(MsgFront)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("SDteamcolor")
                    If (reader.IsDBNull(count)) Then
                        SDteamcolor = Nothing
                    Else
                        SDteamcolor = reader("SDteamcolor").ToString()
                    End If
                Catch ex As Exception
                    SDteamcolor = Nothing
                End Try
                If Not SDteamcolor Is Nothing And Len(Trim(SDteamcolor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("GilTabode")
                    If (reader.IsDBNull(count)) Then
                        GilTabode = Nothing
                    Else
                        GilTabode = reader("GilTabode").ToString()
                    End If
                Catch ex As Exception
                    GilTabode = Nothing
                End Try
                If Not GilTabode Is Nothing And Len(Trim(GilTabode)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("TeamColor")
                    If (reader.IsDBNull(count)) Then
                        TeamColor = Nothing
                    Else
                        TeamColor = reader("TeamColor").ToString()
                    End If
                Catch ex As Exception
                    TeamColor = Nothing
                End Try
                If Not TeamColor Is Nothing And Len(Trim(TeamColor)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Sagment")
                    If (reader.IsDBNull(count)) Then
                        Sagment = Nothing
                    Else
                        Sagment = reader("Sagment").ToString()
                    End If
                Catch ex As Exception
                    Sagment = Nothing
                End Try
                If Not Sagment Is Nothing And Len(Trim(Sagment)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Seletdesign")
                    If (reader.IsDBNull(count)) Then
                        Seletdesign = Nothing
                    Else
                        Seletdesign = reader("Seletdesign").ToString()
                    End If
                Catch ex As Exception
                    Seletdesign = Nothing
                End Try
                If Not Seletdesign Is Nothing And Len(Trim(Seletdesign)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("Sily")
                    If (reader.IsDBNull(count)) Then
                        Sily = Nothing
                    Else
                        Sily = reader("Sily").ToString()
                    End If
                Catch ex As Exception
                    Sily = Nothing
                End Try
                If Not Sily Is Nothing And Len(Trim(Sily)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("YLoc")
                    If (reader.IsDBNull(count)) Then
                        YLoc = Nothing
                    Else
                        YLoc = reader("YLoc").ToString()
                    End If
                Catch ex As Exception
                    YLoc = Nothing
                End Try
                If Not YLoc Is Nothing And Len(Trim(YLoc)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                Try
                    count = reader.GetOrdinal("XLoc")
                    If (reader.IsDBNull(count)) Then
                        XLoc = Nothing
                    Else
                        XLoc = reader("XLoc").ToString()
                    End If
                Catch ex As Exception
                    XLoc = Nothing
                End Try
                If Not XLoc Is Nothing And Len(Trim(XLoc)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
                ' The Num Front column is not read in this method; Num Front is taken from
                ' numFront instead.
                Try
                    ' Back Front Str is the only column read after XLoc here, because the Num
                    ' Front column is skipped.
                    count = reader.GetOrdinal("Back Front Str")
                    If (reader.IsDBNull(count)) Then
                        numBackFrontStr = Nothing
                    Else
                        numBackFrontStr = reader("Back Front Str").ToString()
                    End If
                Catch ex As Exception
                    numBackFrontStr = Nothing
                End Try
                ' After this test numAttributes covers only the columns; the prices are added
                ' next.
                If Not numBackFrontStr Is Nothing And Len(Trim(numBackFrontStr)) > 0 Then
                    numAttributes = numAttributes + 1
                End If
            End While
            reader = Nothing
            ' As in SubmitProductAttributes, the connection is released before the web service
            ' call.
            myConn.Close()
            ' The prices are counted once, after the row loop, so they are counted even when no
            ' row is read.
            If numBack > -1 Then
                ' Example: numBack 12.5, numFront -1 and three non-blank columns give
                ' numAttributes = 4. attribs then runs 0 To 3, and Num Back is the only price
                ' added.
                numAttributes = numAttributes + 1
            End If
            ' A numFront of 0D counts, since 0 > -1, and is sent as "0".
            If numFront > -1 Then
                numAttributes = numAttributes + 1
            End If
            ' The prices are tested against 0 here, but against -1 where they are counted and
            ' placed. With every column empty and both prices at 0, nothing is sent.
            If SolidColor <> Nothing Or AbstractColor <> Nothing Or StripeColor <> Nothing Or WebText <> Nothing Or Message <> Nothing Or BackPrintColor <> Nothing Or BrDate <> Nothing Or BrTime <> Nothing Or Brdetail <> Nothing Or Datedetail <> Nothing Or DayOfWeek <> Nothing Or GBDate <> Nothing Or GCondition <> Nothing Or GQuotemedo <> Nothing Or MRDate <> Nothing Or MRTime <> Nothing Or MsgBack <> Nothing Or MsgFront <> Nothing Or SDteamcolor <> Nothing Or GilTabode <> Nothing Or TeamColor <> Nothing Or Sagment <> Nothing Or Seletdesign <> Nothing Or Sily <> Nothing Or YLoc <> Nothing Or XLoc <> Nothing Or numBack <> 0 Or numFront <> 0 Or numBackFrontStr <> Nothing Then
                ' The bounds are sized the same way as in SubmitProductAttributes, and here they
                ' include the price slots counted after the loop.
                Dim attribs(0 To (numAttributes - 1)) As ProductTasks.ProductAttribute
                ' AttributeRow starts at -1 so that the first increment fills slot 0, the same as
                ' in SubmitProductAttributes.
                AttributeRow = -1

                ' With every column and both prices present, the array is attribs(0 To 28):
                ' SolidColor is slot 0, XLoc 25, Num Back 26, Num Front 27 and Back Front Str 28.
                If Len(Trim(SolidColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "SolidColor"
                    attribs(AttributeRow).AttributeValue = SolidColor

                End If

                If Len(Trim(AbstractColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "AbstractColor"
                    attribs(AttributeRow).AttributeValue = AbstractColor

                End If

                If Len(Trim(StripeColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "StripeColor"
                    attribs(AttributeRow).AttributeValue = StripeColor

                End If

                If Len(Trim(WebText)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "WebText"
                    attribs(AttributeRow).AttributeValue = WebText

                End If

                If Len(Trim(Message)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Message"
                    attribs(AttributeRow).AttributeValue = Message

                End If

                If Len(Trim(BackPrintColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "BackPrintColor"
                    attribs(AttributeRow).AttributeValue = BackPrintColor

                End If

                If Len(Trim(BrDate)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "BrDate"
                    attribs(AttributeRow).AttributeValue = BrDate

                End If

                If Len(Trim(BrTime)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "BrTime"
                    attribs(AttributeRow).AttributeValue = BrTime

                End If
                If Len(Trim(Brdetail)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Brdetail"
                    attribs(AttributeRow).AttributeValue = Brdetail

                End If
                If Len(Trim(Datedetail)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Datedetail"
                    attribs(AttributeRow).AttributeValue = Datedetail

                End If
                If Len(Trim(DayOfWeek)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "DayOfWeek"
                    attribs(AttributeRow).AttributeValue = DayOfWeek

                End If
                If Len(Trim(GBDate)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GBDate"
                    attribs(AttributeRow).AttributeValue = GBDate

                End If
                If Len(Trim(GCondition)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GCondition"
                    attribs(AttributeRow).AttributeValue = GCondition

                End If
                If Len(Trim(GQuotemedo)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GQuotemedo"
                    attribs(AttributeRow).AttributeValue = GQuotemedo

                End If
                If Len(Trim(MRDate)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MRDate"
                    attribs(AttributeRow).AttributeValue = MRDate

                End If
                If Len(Trim(MRTime)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MRTime"
                    attribs(AttributeRow).AttributeValue = MRTime

                End If
                If Len(Trim(MsgBack)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MsgBack"
                    attribs(AttributeRow).AttributeValue = MsgBack

                End If
                If Len(Trim(MsgFront)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "MsgFront"
                    attribs(AttributeRow).AttributeValue = MsgFront

                End If
                If Len(Trim(SDteamcolor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "SDteamcolor"
                    attribs(AttributeRow).AttributeValue = SDteamcolor

                End If
                If Len(Trim(GilTabode)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "GilTabode"
                    attribs(AttributeRow).AttributeValue = GilTabode

                End If
                If Len(Trim(TeamColor)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "TeamColor"
                    attribs(AttributeRow).AttributeValue = TeamColor

                End If
                If Len(Trim(Sagment)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Sagment"
                    attribs(AttributeRow).AttributeValue = Sagment

                End If
                If Len(Trim(Seletdesign)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Seletdesign"
                    attribs(AttributeRow).AttributeValue = Seletdesign

                End If
                If Len(Trim(Sily)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Sily"
                    attribs(AttributeRow).AttributeValue = Sily

                End If
                If Len(Trim(YLoc)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "YLoc"
                    attribs(AttributeRow).AttributeValue = YLoc

                End If
                If Len(Trim(XLoc)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "XLoc"
                    attribs(AttributeRow).AttributeValue = XLoc

                End If
                ' Num Back and Num Front are placed between XLoc and Back Front Str in the payload
                ' order.
                If numBack > -1 Then
                    ' Num Back goes one slot past the last column value placed so far, which
                    ' depends on how many earlier columns were blank.
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    ' The name has a space, matching the "Num Front" spelling used for the other
                    ' price.
                    attribs(AttributeRow).AttributeName = "Num Back"
                    ' Decimal.ToString uses the current culture and keeps the scale. For example,
                    ' 12.50D is sent as "12.50", or as "12,50" where the culture uses a comma as
                    ' the decimal separator.
                    attribs(AttributeRow).AttributeValue = numBack.ToString

                End If
                If numFront > -1 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Num Front"
                    ' numFront.ToString follows the same culture rules as numBack, so 0D gives "0"
                    ' and 3.00D gives "3.00".
                    attribs(AttributeRow).AttributeValue = numFront.ToString

                End If
                ' Back Front Str comes last, after both prices.
                If Len(Trim(numBackFrontStr)) > 0 Then
                    AttributeRow = AttributeRow + 1
                    attribs(AttributeRow) = New ProductTasks.ProductAttribute
                    attribs(AttributeRow).ItemIntegrationId = ItemIntegrationId
                    attribs(AttributeRow).AttributeName = "Back Front Str"
                    attribs(AttributeRow).AttributeValue = numBackFrontStr

                End If
                ' The debug entry is written even when the web call failed, because
                ' CallUpdateProductAttributes does not rethrow.
                CallUpdateProductAttributes(attribs)
                Dim AL As New ActivityLogger
                Dim entry As New ActivityLogger.LogEntry
                entry.AddorderLine(DateAndTime.Now)
                entry.AddorderLine(LogLevel.DEBUGGING)
                entry.AddorderLine("UpdateProductAttribute")
                ' These JSON settings match those in SubmitProductAttributes, so both methods log
                ' payloads in the same one-line, ASCII-only form.
                Dim JsonConfig As New JsonSerializerSettings
                JsonConfig.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
                JsonConfig.Formatting = Formatting.None
                JsonConfig.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
                Dim JSONString As String = JsonConvert.SerializeObject(attribs, JsonConfig)
                entry.AddDetailLine(JSONString)
                AL.WriteEntry(entry)
            End If
        Catch ex As Exception
            ' A failure is handled as in SubmitProductAttributes: it is logged as CRITICAL and not
            ' rethrown.
            myConn.Close()
            ' A new logger is made here because the Try may have failed before creating one.
            Dim AL As New ActivityLogger
            Dim entrypa As New ActivityLogger.LogEntry
            entrypa.AddorderLine(DateAndTime.Now)
            entrypa.AddorderLine(LogLevel.CRITICAL)
            entrypa.AddorderLine("UpdateProductAttribute")
            ' The detail line has the same form and tag as in SubmitProductAttributes, so a
            ' failure entry does not show which of the two methods wrote it.
            entrypa.AddDetailLine(ItemIntegrationId & " got an error:" & ex.Message)
            AL.WriteEntry(entrypa)
        End Try

    End Sub

    ''' <summary>
    ''' Sends one batch of attributes in a single UpdateProductAttributes call, using store
    ''' credentials from configuration. A failed call is logged as an error, together with the XML
    ''' of the batch, and is not rethrown.
    ''' </summary>
    Public Sub CallUpdateProductAttributes(ByVal productAttributesInput() As ProductTasks.ProductAttribute)
        ' The header is filled from configuration before the Try, so an error while reading those
        ' settings is not caught here. The two Submit methods log such an error as CRITICAL, while
        ' SendSingleAttribute passes it on to its caller.
        Dim authHeaderInstance As New ProductTasks.AuthenticationHeader
        ' The client is created outside the Try, and the Finally passes it to
        ' BelviLio.AppState.CloseClient after success or failure alike.
        Dim ProductTasksInstance As New ProductTasks.ProductTasksSoapClient
        Dim UpdateProductAttributesResponseInstance As New ProductTasks.UpdateProductAttributesResponse
        Dim AL As New ActivityLogger
        ' One logger and one entry serve the whole call. The lines added next start the entry, and
        ' the success or error branch adds to it before writing.
        Dim entry As New ActivityLogger.LogEntry

        entry.AddorderLine(DateAndTime.Now)
        ' The trailing space in this text is kept in the log.
        entry.AddorderLine("Updating Product Attributes ")

        ' StoreLogin, StorePassword and WebServiceKey are all read from DatabaseHelper.Config on
        ' every call.
        authHeaderInstance.StoreLogin = DatabaseHelper.Config.GetStoreLoginId()
        authHeaderInstance.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeaderInstance.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        Try

            ' Any exception in this block, including one raised while reading InnerXml from the
            ' result, goes to the Catch and is logged as an error instead of as information.
            UpdateProductAttributesResponseInstance.UpdateProductAttributesResult = ProductTasksInstance.UpdateProductAttributes(authHeaderInstance, productAttributesInput)

            ' On success the entry gets a second timestamp and the INFORMATIONAL level, then the
            ' result's InnerXml as its detail.
            entry.AddorderLine(DateAndTime.Now)
            entry.AddorderLine(LogLevel.INFORMATIONAL)
            ' InnerXml is the reply's markup without its outer element, so the log holds the
            ' content of the service reply as returned.
            entry.AddDetailLine(UpdateProductAttributesResponseInstance.UpdateProductAttributesResult.InnerXml)
            AL.WriteEntry(entry)

        Catch ex As Exception
            ' On failure, the entry that already holds the opening timestamp and text gets a
            ' second timestamp and the ERRORS level.
            entry.AddorderLine(DateAndTime.Now)
            entry.AddorderLine(LogLevel.ERRORS)
            ' Only the exception message is logged, not its stack trace or inner exception.
            entry.AddDetailLine(ex.Message)
            AL.WriteEntry(entry)
            ' The same entry object was already written once with the error message. It is now
            ' extended and written again with the failed batch as XML.
            entry.AddorderLine(DateAndTime.Now)
            entry.AddorderLine(LogLevel.ERRORS)
            entry.AddorderLine("UpdateProductAttribute")
            ' The serializer is built for the array type, so the output is one XML document
            ' listing every attribute in order.
            Dim xmlObject As New System.Xml.Serialization.XmlSerializer(GetType(ProductTasks.ProductAttribute()))
            Dim xml As New System.IO.StringWriter()

            ' XmlSerializer records the whole input array, so the log shows every item id, name
            ' and value the failed call carried.
            xmlObject.Serialize(xml, productAttributesInput)
            ' StringWriter keeps its text after Close, so the ToString call below still returns
            ' the full XML.
            xml.Close()
            entry.AddDetailLine(xml.ToString())
            ' This second write carries the earlier error lines again along with the XML, so one
            ' failure yields two log records that both hold the message.
            AL.WriteEntry(entry)
        Finally
            ' The Finally also runs when the logging in the Catch throws, so the client is handed
            ' to CloseClient in that case too.
            BelviLio.AppState.CloseClient(ProductTasksInstance)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the BackFrontStr values of all matching rows, joined by " - " in the order the query
    ''' returns them (there is no ORDER BY). For example, rows "A", "B" and "C" give "A - B - C".
    ''' Returns Nothing when no row matches or when the query fails.
    ''' </summary>
    Public Function LoadAttributeValue(ByVal ItemIntegrationId As String) As String
        ' idx counts the rows already joined, so only the first row is taken without a separator.
        Dim idx As Integer
        ' This query selects a single column spelled BackFrontStr, with no spaces. If the table
        ' lacks it, Fill throws and the method returns Nothing.
        Dim qry As String = "select BackFrontStr from " & DatabaseHelper.Config.GetDatabaseName() & ".dbo.t_order_attribute_label_value where item_integration_id = @ItemIntegrationId"
        Dim conn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        ' The adapter holds both the query and the connection, and the parameter is added to its
        ' SelectCommand before Fill.
        Dim sql As New SqlClient.SqlDataAdapter(qry, conn)

        ' Fill stores the rows in a table named t_order_attribute_label_value inside this DataSet,
        ' the same name used to read them back below.
        Dim storedpc As New DataSet
        ' Unlike in the two Submit methods, the value bound here is this method's own
        ' ItemIntegrationId argument.
        sql.SelectCommand.Parameters.AddWithValue("@ItemIntegrationId", ItemIntegrationId)
        ' numinputs stays Nothing when the query returns no rows, because the loop body never
        ' runs.
        Dim numinputs As String = Nothing
        idx = 0
        Try
            ' The connection is opened before Fill, which is why it has to be closed explicitly
            ' afterwards.
            conn.Open()

            sql.Fill(storedpc, "t_order_attribute_label_value")
            ' Fill leaves a connection open when it was already open before the call, so it is
            ' closed explicitly here.
            conn.Close()

            ' Rows are walked in the order Fill stored them, which is the order the server
            ' returned them.
            For Each Row As DataRow In storedpc.Tables("t_order_attribute_label_value").Rows
                If idx = 0 Then
                    ' A NULL value becomes an empty string through ToString, so rows "A", NULL and
                    ' "C" give "A -  - C".
                    numinputs = Row("BackFrontStr").ToString
                Else
                    ' Example: after "A" and "B" have been joined, adding "C" gives "A - B - C".
                    numinputs = numinputs + " - " + Row("BackFrontStr").ToString
                End If

                idx = idx + 1
            Next

        Catch ex As Exception
            ' Close is called here as well, so an error during Fill or the loop does not leave the
            ' connection open.
            conn.Close()
            ' Any partly joined value built before the failure is discarded, so the caller sees
            ' Nothing.
            numinputs = Nothing
            Dim AL As New ActivityLogger
            Dim entry2 As New ActivityLogger.LogEntry
            entry2.AddorderLine(DateAndTime.Now)
            entry2.AddorderLine(LogLevel.ERRORS)
            ' The log tag is the literal "Exception GetimprintStr", so a search for this failure
            ' in the log must use that text rather than the method name.
            entry2.AddorderLine("Exception GetimprintStr")
            entry2.AddDetailLine(ex.Message)
            AL.WriteEntry(entry2)

        End Try
        ' The caller gets the joined string, Nothing for no rows or a failure, and an empty string
        ' when the only row holds NULL or empty text.
        Return numinputs

    End Function

    ''' <summary>
    ''' Sends BackFrontStr as a single attribute. The value is looked up by ItemId, while the
    ''' attribute carries ItemIntegrationId.
    ''' </summary>
    Public Sub SendSingleAttribute(ItemIntegrationId As String, ItemId As String)
        Dim myConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand
        Dim response As New MiriLor.ProductTasks.UpdateProductAttributesResponse
        ' The service takes an array of attributes, so the single value is sent as a one-element
        ' array.
        Dim intAttribs(0 To 0) As ProductTasks.ProductAttribute
        ' The slot is filled before the lookup, so the object exists even when the lookup returns
        ' Nothing.
        intAttribs(0) = New ProductTasks.ProductAttribute
        ' The attribute is tagged with ItemIntegrationId, while the lookup below uses ItemId.
        intAttribs(0).ItemIntegrationId = ItemIntegrationId
        ' The name is BackFrontStr with no spaces, unlike the "Back Front Str" name sent by the
        ' Submit methods.
        intAttribs(0).AttributeName = "BackFrontStr"
        ' Query and fill errors are caught inside LoadAttributeValue and arrive here as Nothing.
        ' When several rows match, the value is their texts joined with " - ".
        intAttribs(0).AttributeValue = LoadAttributeValue(ItemId)
        ' Len(Trim(Nothing)) is 0, so a failed or empty lookup, or one made only of spaces, skips
        ' the call and writes no debug entry.
        If Len(Trim(intAttribs(0).AttributeValue)) > 0 Then

            ' A failed web call is logged inside CallUpdateProductAttributes and does not stop the
            ' debug entry below. An error while reading the store settings there is not caught in
            ' this method and reaches the caller.
            CallUpdateProductAttributes(intAttribs)
            Dim AL As New ActivityLogger
            Dim entrypa As New ActivityLogger.LogEntry
            entrypa.AddorderLine(DateAndTime.Now)
            entrypa.AddorderLine(LogLevel.DEBUGGING)
            ' The tag "UpdateBackFrontStr" sets this debug entry apart from the
            ' UpdateProductAttribute entries of the Submit methods.
            entrypa.AddorderLine("UpdateBackFrontStr")
            Dim JSONString As String
            Dim JsonConfig As New JsonSerializerSettings
            JsonConfig.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
            JsonConfig.Formatting = Formatting.None
            JsonConfig.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
            ' The JSON shows the one-element array with the joined value exactly as sent.
            JSONString = JsonConvert.SerializeObject(intAttribs, JsonConfig)
            entrypa.AddDetailLine(JSONString)
            AL.WriteEntry(entrypa)
        End If
    End Sub

End Module
