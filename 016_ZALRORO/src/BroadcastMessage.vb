' Keeps broadcast messages received as a delimited text stream. SetBroadcastMessage splits the
' stream into records and copies each record's fields into CurrentBroadcastMessage. It adds the
' message text to an in-memory collection and inserts the record as a row of the
' broadcast-messages table. The BroadcastMessageFields values serve at once as record field
' positions, array indexes and column slots, so table creation, column naming and value formatting
' all line up on them. The shared OpenTable and CreateTable make sure the table exists, while
' ClearMessages and Messages let callers reset and read the collected texts.
Imports Utilities
Imports Infrastructure
Imports RecordSplitter

Public Class BroadcastMessage
    ''' <summary>
    ''' Message texts collected across calls to SetBroadcastMessage, in arrival order. It stays
    ''' Nothing until SetBroadcastMessage or ClearMessages first runs, so Messages can return
    ''' Nothing.
    ''' </summary>
    Private mobjMessages As Collection
    ''' <summary>
    ''' Field values of the record being saved, indexed by BroadcastMessageFields, with index 0
    ''' never filled. SetBroadcastMessage must fill it before calling GetInsertQuery, which reads it
    ''' instead of taking parameters.
    ''' </summary>
    Private CurrentBroadcastMessage() As String
    ''' <summary>
    ''' Highest column index, not a count of array slots: Dim x(20) makes 21 elements, 0 to 20, so
    ''' the enum values 1 to 20 fit and slot 0 stays empty. It is also passed to the query builders
    ''' as the column count.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 20

#Region "Table Creation Code"
    ''' <summary>
    ''' Returns True without doing anything unless pblnCheckTable is True. With checking on, a
    ''' missing connection is opened first, then an existing table gives True and a missing one is
    ''' created, with CreateTable's result returned. If the connection is still Nothing after the
    ''' open attempt, the method falls through to True. Any exception is logged and gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                If pobjConnection Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Utilities.LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_BROADCAST_MESSAGES, pobjConnection) = False Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds one SQL column definition per BroadcastMessageFields slot and hands the 21-slot
    ''' array, slot 0 empty, to GetCreateQuery. An empty query string or any exception yields False;
    ''' otherwise the result of CreateUserSpecificTable is returned. Column order and types here
    ''' must stay in step with GetNames and the value formatting in GetInsertQuery.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim strColumnNames(NUMBER_OF_COLUMNS) As String
        strColumnNames(BroadcastMessageFields.BMID) = Constants.BroadcastMessageBean.f_Id & " bigint NOT NULL "
        strColumnNames(BroadcastMessageFields.BMUSID) = Constants.BroadcastMessageBean.f_USID & " int NOT NULL "
        strColumnNames(BroadcastMessageFields.BMUSBackOfficeId) = Constants.BroadcastMessageBean.f_USBackOfficeId & " varchar(14) NOT NULL "
        strColumnNames(BroadcastMessageFields.BMExchangeId) = Constants.BroadcastMessageBean.f_ExchangeId & " int "
        strColumnNames(BroadcastMessageFields.BMMarketId) = Constants.BroadcastMessageBean.f_MarketId & " int "
        strColumnNames(BroadcastMessageFields.BMSegmentId) = Constants.BroadcastMessageBean.f_SegmentId & " int "
        strColumnNames(BroadcastMessageFields.BMBuySell) = Constants.BroadcastMessageBean.f_BuySell & " int  "
        strColumnNames(BroadcastMessageFields.BMMessageType) = Constants.BroadcastMessageBean.f_MessageType & " int NOT NULL "
        strColumnNames(BroadcastMessageFields.BMMessage) = Constants.BroadcastMessageBean.f_Message & " varchar(254)"
        strColumnNames(BroadcastMessageFields.BMCreatedBy) = Constants.BroadcastMessageBean.f_CreatedBy & " int NOT NULL "
        strColumnNames(BroadcastMessageFields.BMCreatedByLoginId) = Constants.BroadcastMessageBean.f_CreatedByLoginId & " varchar(14) NULL "
        strColumnNames(BroadcastMessageFields.BMCreatedAt) = Constants.BroadcastMessageBean.f_CreatedAt & " datetime NULL"
        strColumnNames(BroadcastMessageFields.BMLastUpdatedBy) = Constants.BroadcastMessageBean.f_LastUpdatedBy & " int NULL "
        strColumnNames(BroadcastMessageFields.BMLastUpdatedByLoginId) = Constants.BroadcastMessageBean.f_LastUpdatedByLoginId & " varchar(14) NULL"
        strColumnNames(BroadcastMessageFields.BMLastUpdatedAt) = Constants.BroadcastMessageBean.f_LastUpdatedAt & " datetime  "
        strColumnNames(BroadcastMessageFields.BMFIELD1) = Constants.BroadcastMessageBean.f_Field1 & " bigint NULL "
        strColumnNames(BroadcastMessageFields.BMFIELD2) = Constants.BroadcastMessageBean.f_Field2 & " datetime NULL "
        strColumnNames(BroadcastMessageFields.BMFIELD3) = Constants.BroadcastMessageBean.f_Field3 & " varchar(30)"
        strColumnNames(BroadcastMessageFields.BMFIELD4) = Constants.BroadcastMessageBean.f_Field4 & " int "
        strColumnNames(BroadcastMessageFields.BMROWSTATE) = Constants.BroadcastMessageBean.f_RowState & " int NOT NULL"
        Try
            Dim strCreateQuery As String
            strCreateQuery = LocalDbUtilitySQL.GetCreateQuery(Constants.General.TABLE_BROADCAST_MESSAGES, strColumnNames, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return (LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserId, strCreateQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_BROADCAST_MESSAGES))
            Else
                Return (False)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Insert, Update, Select"
    ''' <summary>
    ''' This function creates the insert query when there is no update statement
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInsertQuery() As String
        Dim strColumnNames(NUMBER_OF_COLUMNS) As String
        Dim strColumnValues(NUMBER_OF_COLUMNS) As String
        Try
            ' GetNames returns a fresh array that replaces the one just declared; slot 0 stays
            ' empty in both names and values.
            strColumnNames = GetNames()
            ' Each value goes through the SQL helper chosen for its column: the numeric helper for
            ' number columns, the string helper for text and the date helper for the created,
            ' last-updated and Field2 columns. Changing a column type in CreateTable means
            ' revisiting its helper here.
            strColumnValues(BroadcastMessageFields.BMID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMID))
            strColumnValues(BroadcastMessageFields.BMUSID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMUSID))
            strColumnValues(BroadcastMessageFields.BMUSBackOfficeId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(BroadcastMessageFields.BMUSBackOfficeId))
            strColumnValues(BroadcastMessageFields.BMExchangeId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMExchangeId))
            strColumnValues(BroadcastMessageFields.BMMarketId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMMarketId))
            strColumnValues(BroadcastMessageFields.BMSegmentId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMSegmentId))
            strColumnValues(BroadcastMessageFields.BMBuySell) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMBuySell))
            strColumnValues(BroadcastMessageFields.BMMessageType) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMMessageType))
            strColumnValues(BroadcastMessageFields.BMMessage) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(BroadcastMessageFields.BMMessage))
            strColumnValues(BroadcastMessageFields.BMCreatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedBy))
            strColumnValues(BroadcastMessageFields.BMCreatedByLoginId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedByLoginId))
            strColumnValues(BroadcastMessageFields.BMCreatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedAt))
            strColumnValues(BroadcastMessageFields.BMLastUpdatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedBy))
            strColumnValues(BroadcastMessageFields.BMLastUpdatedByLoginId) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedByLoginId))
            strColumnValues(BroadcastMessageFields.BMLastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedAt))
            strColumnValues(BroadcastMessageFields.BMFIELD1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD1))
            strColumnValues(BroadcastMessageFields.BMFIELD2) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD2))
            strColumnValues(BroadcastMessageFields.BMFIELD3) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD3))
            strColumnValues(BroadcastMessageFields.BMFIELD4) = LocalDbUtilitySQL.GetSQLStringValue(CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD4))
            strColumnValues(BroadcastMessageFields.BMROWSTATE) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentBroadcastMessage(BroadcastMessageFields.BMROWSTATE))
            Return LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_BROADCAST_MESSAGES, strColumnNames, strColumnValues, NUMBER_OF_COLUMNS, True)
        Catch ex As Exception
            ' An empty string signals failure; SetBroadcastMessage checks for it and skips the
            ' insert for that record.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Shared, so it needs no instance state. Returns column names at the same indexes CreateTable
    ''' uses for definitions, with slot 0 left Nothing.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strColumnNames(NUMBER_OF_COLUMNS) As String
        strColumnNames(BroadcastMessageFields.BMID) = Constants.BroadcastMessageBean.f_Id
        strColumnNames(BroadcastMessageFields.BMUSID) = Constants.BroadcastMessageBean.f_USID
        strColumnNames(BroadcastMessageFields.BMUSBackOfficeId) = Constants.BroadcastMessageBean.f_USBackOfficeId
        strColumnNames(BroadcastMessageFields.BMExchangeId) = Constants.BroadcastMessageBean.f_ExchangeId
        strColumnNames(BroadcastMessageFields.BMMarketId) = Constants.BroadcastMessageBean.f_MarketId
        strColumnNames(BroadcastMessageFields.BMSegmentId) = Constants.BroadcastMessageBean.f_SegmentId
        strColumnNames(BroadcastMessageFields.BMBuySell) = Constants.BroadcastMessageBean.f_BuySell
        strColumnNames(BroadcastMessageFields.BMMessageType) = Constants.BroadcastMessageBean.f_MessageType
        strColumnNames(BroadcastMessageFields.BMMessage) = Constants.BroadcastMessageBean.f_Message
        strColumnNames(BroadcastMessageFields.BMCreatedBy) = Constants.BroadcastMessageBean.f_CreatedBy
        strColumnNames(BroadcastMessageFields.BMCreatedByLoginId) = Constants.BroadcastMessageBean.f_CreatedByLoginId
        strColumnNames(BroadcastMessageFields.BMCreatedAt) = Constants.BroadcastMessageBean.f_CreatedAt
        strColumnNames(BroadcastMessageFields.BMLastUpdatedBy) = Constants.BroadcastMessageBean.f_LastUpdatedBy
        strColumnNames(BroadcastMessageFields.BMLastUpdatedByLoginId) = Constants.BroadcastMessageBean.f_LastUpdatedByLoginId
        strColumnNames(BroadcastMessageFields.BMLastUpdatedAt) = Constants.BroadcastMessageBean.f_LastUpdatedAt
        strColumnNames(BroadcastMessageFields.BMFIELD1) = Constants.BroadcastMessageBean.f_Field1
        strColumnNames(BroadcastMessageFields.BMFIELD2) = Constants.BroadcastMessageBean.f_Field2
        strColumnNames(BroadcastMessageFields.BMFIELD3) = Constants.BroadcastMessageBean.f_Field3
        strColumnNames(BroadcastMessageFields.BMFIELD4) = Constants.BroadcastMessageBean.f_Field4
        strColumnNames(BroadcastMessageFields.BMROWSTATE) = Constants.BroadcastMessageBean.f_RowState
        Return strColumnNames
    End Function

    ''' <summary>
    ''' Each value is used three ways: as the field position passed to RecordHelper.getField, as the
    ''' index into CurrentBroadcastMessage, and as the slot in the column-name and value arrays.
    ''' Numbering starts at 1, so adding a field means appending a value and raising
    ''' NUMBER_OF_COLUMNS to match.
    ''' </summary>
    Enum BroadcastMessageFields
        BMID = 1
        BMUSID = 2
        BMUSBackOfficeId = 3
        BMExchangeId = 4
        BMMarketId = 5
        BMSegmentId = 6
        BMBuySell = 7
        BMMessageType = 8
        BMMessage = 9
        BMCreatedBy = 10
        BMCreatedByLoginId = 11
        BMCreatedAt = 12
        BMLastUpdatedBy = 13
        BMLastUpdatedByLoginId = 14
        BMLastUpdatedAt = 15
        BMFIELD1 = 16
        BMFIELD2 = 17
        BMFIELD3 = 18
        BMFIELD4 = 19
        BMROWSTATE = 20
    End Enum

#End Region


    ''' <summary>
    ''' Makes sure the database is open, drops a leading header, then walks every record. Records
    ''' whose BMID field is Nothing are skipped. For the rest, the text is added to mobjMessages
    ''' before the insert is attempted, so a failed insert still leaves it collected. Any exception
    ''' ends the loop, is written to the console and is not rethrown; records handled before it stay
    ''' inserted and collected.
    ''' </summary>
    Public Sub SetBroadcastMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrBroadcastMessageStream As String)
        Try
            ' When the open call reports False, CreateTable is attempted on the same connection
            ' and its result is not checked.
            If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "") = False Then
                CreateTable(pobjConnection, plngUserIdForConnection)
            End If
            ' A stream beginning with "0" and the column separator carries a header ending at the
            ' first record separator, and everything through that separator is cut off. For
            ' example "0", column separator, "X", record separator, then the records leaves only
            ' the records. With no record separator, IndexOf gives -1 and Substring(0) keeps the
            ' whole stream.
            If pstrBroadcastMessageStream.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR) Then
                Dim intIndexOfReloadIndicator As Integer = pstrBroadcastMessageStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
                pstrBroadcastMessageStream = pstrBroadcastMessageStream.Substring(intIndexOfReloadIndicator + 1)
            End If
            Dim objRecordSplitter As New RecordHelper(pstrBroadcastMessageStream)
            ' Created once and then reused, so texts accumulate across calls until ClearMessages
            ' replaces the collection.
            If mobjMessages Is Nothing Then
                mobjMessages = New Collection()
            End If
            Dim intRow As Integer
            For intRow = 0 To objRecordSplitter.getRecords.Length - 1
                ' A fresh array per record, so no value from the previous record can carry into
                ' this insert when a field is missing.
                ReDim CurrentBroadcastMessage(NUMBER_OF_COLUMNS)
                ' BMID serves as the presence test; a record without it is neither collected nor
                ' inserted.
                If objRecordSplitter.getField(intRow, BroadcastMessageFields.BMID) Is Nothing = False Then
                    CurrentBroadcastMessage(BroadcastMessageFields.BMID) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMID)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMUSID) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMUSID)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMUSBackOfficeId) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMUSBackOfficeId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMExchangeId) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMExchangeId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMMarketId) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMMarketId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMSegmentId) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMSegmentId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMBuySell) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMBuySell)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMMessageType) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMMessageType)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMMessage) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMMessage)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedBy) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMCreatedBy)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedByLoginId) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMCreatedByLoginId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMCreatedAt) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMCreatedAt)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedBy) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMLastUpdatedBy)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedByLoginId) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMLastUpdatedByLoginId)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMLastUpdatedAt) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMLastUpdatedAt)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD1) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMFIELD1)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD2) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMFIELD2)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD3) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMFIELD3)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMFIELD4) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMFIELD4)
                    CurrentBroadcastMessage(BroadcastMessageFields.BMROWSTATE) = objRecordSplitter.getField(intRow, BroadcastMessageFields.BMROWSTATE)
                    ' The text is read again from the splitter rather than from
                    ' CurrentBroadcastMessage; both hold the same field.
                    mobjMessages.Add(objRecordSplitter.getField(intRow, BroadcastMessageFields.BMMessage))
                    Dim strInsertQuery As String = GetInsertQuery()
                    If strInsertQuery <> "" Then
                        Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strInsertQuery)
                    Else
                        ' A failed query build is only reported to the console, and the loop
                        ' continues with the next record.
                        Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                    End If
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces rather than empties the collection, so a caller still holding the old one from
    ''' Messages keeps its contents.
    ''' </summary>
    Public Sub ClearMessages()
        mobjMessages = New Collection()
    End Sub
    ''' <summary>
    ''' Returns the live collection, not a copy; later SetBroadcastMessage calls keep adding to it
    ''' until ClearMessages swaps it out.
    ''' </summary>
    Public ReadOnly Property Messages() As Collection
        Get
            Return mobjMessages
        End Get
    End Property
End Class
