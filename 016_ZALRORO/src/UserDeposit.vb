' Mirrors user deposit records, received as delimited text streams, into a per-user SQL Server
' table, inserting new rows and updating existing ones by Id. OpenTable and CreateTable make sure
' the table exists. SetUserDeposit parses a stream with RecordHelper and loads each record into
' CurrentUserDeposit. GetInsertQuery then turns that array into an insert or update statement,
' inside one transaction per stream. PerformDeltaDownload pulls batches from the server, feeds
' them to SetUserDeposit, and starts the next batch at the sequence id the last stored record left
' in CurrentUserDeposit. Enum d fixes the 1-based position of every field in incoming records, in
' CurrentUserDeposit and in the name and value arrays.
Imports Utilities.LocalDbUtilitySQL
Imports DataForStocks
Imports Constants.UserDepositBean
Imports RecordSplitter
Imports System.Text
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports Constants.General
Imports Constants.StockConstants
Imports System.Data.SqlClient
Imports Constants
Imports Infrastructure

Public Class UserDeposit


	''' <summary>
	''' Field values of the record currently being stored, indexed by d with slot 0 unused.
	''' SetUserDeposit rebuilds it for each record, and afterwards it still holds the last stored
	''' record, which PerformDeltaDownload and UDSequenceId read.
	''' </summary>
	Private CurrentUserDeposit As String()
	''' <summary>
	''' Exposed through getErrorMessage; SetUserDeposit and PerformDeltaDownload both reset it to
	''' Nothing on entry and set it only from an exception they catch in their outer handler.
	''' </summary>
	Private mstrErrorMessage As String

	''' <summary>
	''' Leading status codes that SetUserDeposit, together with 0, recognises at the start of a
	''' stream as marking a header record to strip.
	''' </summary>
	Public Const NO_USER_DEPOSIT_DOWNLOAD As Integer = 9
	Public Const DELTA_USER_DEPOSIT_DOWNLOAD As Integer = 10
	Public Const FULL_USER_DEPOSIT_DOWNLOAD As Integer = 11

	''' <summary>
	''' Highest field position; arrays declared with this bound have slots 0 through 30, so d values
	''' index them directly and slot 0 stays empty.
	''' </summary>
	Private Shared NUMBER_OF_COLUMNS As Integer = 30

	''' <summary>
	''' Builds "name type" definitions for positions 1 to 30 in d order, passes them to
	''' GetCreateQuery and creates the user's table in the transaction database. Returns False if no
	''' query is formed or anything throws.
	''' </summary>
	Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
		Dim pstrCreateQuery As String
		Dim pstrFieldNames(NUMBER_OF_COLUMNS) As String

		pstrFieldNames(1) = Constants.UserDepositBean.f_Id & " bigint NOT NULL"
		pstrFieldNames(2) = Constants.UserDepositBean.f_SequenceId & " int NOT NULL"
		pstrFieldNames(3) = Constants.UserDepositBean.f_UsId & " int NOT NULL"
		pstrFieldNames(4) = Constants.UserDepositBean.f_UsBackOfficeId & " varchar(30) NOT NULL"
		pstrFieldNames(5) = Constants.UserDepositBean.f_ProfileId & " int NULL "
		pstrFieldNames(6) = Constants.UserDepositBean.f_Exchange & " int NULL "
		pstrFieldNames(7) = Constants.UserDepositBean.f_Market & " int NULL "
		pstrFieldNames(8) = Constants.UserDepositBean.f_Segment & " int NULL "
		pstrFieldNames(9) = Constants.UserDepositBean.f_OrderType & " char(10) NULL "
		' Positions 10 and 11 are assigned out of order, but each still matches its d value
		' (UDDeposit 10, UDDepositLevel 11), and that value is what fixes the column order.
		pstrFieldNames(11) = Constants.UserDepositBean.f_DepositLevel & " int NOT NULL "
		pstrFieldNames(10) = Constants.UserDepositBean.f_Deposit & " bigint NOT NULL"
		pstrFieldNames(12) = Constants.UserDepositBean.f_BankTransferAmount & " bigint NULL "
		pstrFieldNames(13) = Constants.UserDepositBean.f_LedgerAmount & " bigint NULL "
		pstrFieldNames(14) = Constants.UserDepositBean.f_NonCashComponent & " bigint NULL "
		pstrFieldNames(15) = Constants.UserDepositBean.f_Amount1 & " bigint NULL "
		pstrFieldNames(16) = Constants.UserDepositBean.f_Amount2 & " bigint NULL "
		pstrFieldNames(17) = Constants.UserDepositBean.f_Amount3 & " bigint NULL "
		pstrFieldNames(18) = Constants.UserDepositBean.f_MarkToMarketFactor & " bigint NULL "
		pstrFieldNames(19) = Constants.UserDepositBean.f_ValidTill & " datetime NULL "
		pstrFieldNames(20) = Constants.UserDepositBean.f_CreatedBy & " int NOT NULL"
		pstrFieldNames(21) = Constants.UserDepositBean.f_CreatedByLogin & " varchar(30) NOT NULL"
		pstrFieldNames(22) = Constants.UserDepositBean.f_CreatedAt & " datetime NULL"
		pstrFieldNames(23) = Constants.UserDepositBean.f_LastUpdatedBy & " int NULL "
		pstrFieldNames(24) = Constants.UserDepositBean.f_LastUpdatedByLogin & " Varchar(30) NULL "
		pstrFieldNames(25) = Constants.UserDepositBean.f_LastUpdatedAt & " datetime NULL "
		pstrFieldNames(26) = Constants.UserDepositBean.f_Field1 & " bigint NULL "
		pstrFieldNames(27) = Constants.UserDepositBean.f_Field2 & " datetime NULL "
		pstrFieldNames(28) = Constants.UserDepositBean.f_Field3 & " varchar(30) NULL "
		pstrFieldNames(29) = Constants.UserDepositBean.f_Field4 & " varchar(254) NULL "
		pstrFieldNames(30) = Constants.UserDepositBean.f_RowState & " int NOT NULL"
		Try
			pstrCreateQuery = GetCreateQuery(General.TABLE_USER_DEPOSITS, pstrFieldNames, NUMBER_OF_COLUMNS)
			If pstrCreateQuery <> "" Then
				Return CreateUserSpecificTable(pobjConnection, plngUserId, pstrCreateQuery, General.DATABASE_TRANSACTION, General.TABLE_USER_DEPOSITS)
			Else
				Return False
			End If
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Does work only when pblnCheckTable is True: it opens the user's database if no connection is
	''' passed, then creates the table if it is missing. Returns True when the check is skipped,
	''' when the table already exists, and when no connection could be obtained; False comes only
	''' from a failed CreateTable or a caught exception.
	''' </summary>
	Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
		Try

			If pblnCheckTable = True Then
				If pobjConnection Is Nothing Then
					OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "")
				End If
				If pobjConnection IsNot Nothing Then
					If Not DoesTableExist(General.TABLE_USER_DEPOSITS, pobjConnection) Then
						Return CreateTable(pobjConnection, plngUserIdForConnection)
					Else
						Return True
					End If

				End If
			End If


			Return True
		Catch ex As Exception
			Logger.WriteLog("Error in CreateTable : " & ex.Message)
			Return False
		End Try
	End Function
	''' <summary>
	''' Formats every field of CurrentUserDeposit for SQL by its column type (number, string or
	''' date). Builds an insert when pblnInsert is True and an update otherwise. CurrentUserDeposit
	''' must already be filled. Any exception yields an empty string, which SetUserDeposit treats as
	''' no statement.
	''' </summary>
	Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
		Dim pstrFieldNames(NUMBER_OF_COLUMNS) As String
		Dim pstrFieldValues(NUMBER_OF_COLUMNS) As String
		Try
			pstrFieldNames = GetNames()
			pstrFieldValues(d.UDID) = GetSQLNumericValue(CurrentUserDeposit(d.UDID))
			pstrFieldValues(d.UDSEQUENCEID) = GetSQLNumericValue(CurrentUserDeposit(d.UDSEQUENCEID))
			pstrFieldValues(d.UDUSID) = GetSQLNumericValue(CurrentUserDeposit(d.UDUSID))
			pstrFieldValues(d.UDUSBackOfficeID) = GetSQLStringValue(CurrentUserDeposit(d.UDUSBackOfficeID))
			pstrFieldValues(d.UDPFID) = GetSQLNumericValue(CurrentUserDeposit(d.UDPFID))
			pstrFieldValues(d.UDExchange) = GetSQLNumericValue(CurrentUserDeposit(d.UDExchange))
			pstrFieldValues(d.UDMarket) = GetSQLNumericValue(CurrentUserDeposit(d.UDMarket))
			pstrFieldValues(d.UDSegment) = GetSQLNumericValue(CurrentUserDeposit(d.UDSegment))
			pstrFieldValues(d.UDOrderType) = GetSQLStringValue(CurrentUserDeposit(d.UDOrderType))
			pstrFieldValues(d.UDDeposit) = GetSQLNumericValue(CurrentUserDeposit(d.UDDeposit))
			pstrFieldValues(d.UDDepositLevel) = GetSQLNumericValue(CurrentUserDeposit(d.UDDepositLevel))
			pstrFieldValues(d.UDBankTransferAmount) = GetSQLNumericValue(CurrentUserDeposit(d.UDBankTransferAmount))
			pstrFieldValues(d.UDLedgerAmount) = GetSQLNumericValue(CurrentUserDeposit(d.UDLedgerAmount))
			pstrFieldValues(d.UDNonCashComponent) = GetSQLNumericValue(CurrentUserDeposit(d.UDNonCashComponent))
			pstrFieldValues(d.UDAmount1) = GetSQLNumericValue(CurrentUserDeposit(d.UDAmount1))
			pstrFieldValues(d.UDAmount2) = GetSQLNumericValue(CurrentUserDeposit(d.UDAmount2))
			pstrFieldValues(d.UDAmount3) = GetSQLNumericValue(CurrentUserDeposit(d.UDAmount3))
			pstrFieldValues(d.UDMarkToMarketFactor) = GetSQLNumericValue(CurrentUserDeposit(d.UDMarkToMarketFactor))
			pstrFieldValues(d.UDValidTill) = GetSQLITEDateValue(CurrentUserDeposit(d.UDValidTill))
			pstrFieldValues(d.UDCreatedBy) = GetSQLNumericValue(CurrentUserDeposit(d.UDCreatedBy))
			pstrFieldValues(d.UDCreatedByLogin) = GetSQLStringValue(CurrentUserDeposit(d.UDCreatedByLogin))
			pstrFieldValues(d.UDCreatedAt) = GetSQLITEDateValue(CurrentUserDeposit(d.UDCreatedAt))
			pstrFieldValues(d.UDLastUpdatedBy) = GetSQLNumericValue(CurrentUserDeposit(d.UDLastUpdatedBy))
			pstrFieldValues(d.UDLastUpdatedByLogin) = GetSQLStringValue(CurrentUserDeposit(d.UDLastUpdatedByLogin))
			pstrFieldValues(d.UDLastUpdatedAt) = GetSQLITEDateValue(CurrentUserDeposit(d.UDLastUpdatedAt))
			pstrFieldValues(d.UDFIELD1) = GetSQLNumericValue(CurrentUserDeposit(d.UDFIELD1))
			pstrFieldValues(d.UDFIELD2) = GetSQLITEDateValue(CurrentUserDeposit(d.UDFIELD2))
			pstrFieldValues(d.UDFIELD3) = GetSQLStringValue(CurrentUserDeposit(d.UDFIELD3))
			pstrFieldValues(d.UDFIELD4) = GetSQLStringValue(CurrentUserDeposit(d.UDFIELD4))
			pstrFieldValues(d.UDROWSTATE) = GetSQLNumericValue(CurrentUserDeposit(d.UDROWSTATE))
			If pblnInsert Then
				GetInsertQuery = Utilities.LocalDbUtilitySQL.GetInsertQuery(General.TABLE_USER_DEPOSITS, pstrFieldNames, pstrFieldValues, NUMBER_OF_COLUMNS, True)
			Else
				' The 1 passed here is the position of the Id column in the name and value arrays.
				GetInsertQuery = GetUpdateQuery(General.TABLE_USER_DEPOSITS, pstrFieldNames, pstrFieldValues, 1, NUMBER_OF_COLUMNS, True)
			End If
		Catch ex As Exception
			GetInsertQuery = ""
		End Try
	End Function

	''' <summary>
	''' Places column names at their d positions, so the names and the values built in
	''' GetInsertQuery line up slot by slot.
	''' </summary>
	Private Shared Function GetNames() As String()
		Dim pstrFieldNames(NUMBER_OF_COLUMNS) As String
		pstrFieldNames(d.UDID) = Constants.UserDepositBean.f_Id
		pstrFieldNames(d.UDSEQUENCEID) = Constants.UserDepositBean.f_SequenceId
		pstrFieldNames(d.UDUSID) = Constants.UserDepositBean.f_UsId
		pstrFieldNames(d.UDUSBackOfficeID) = Constants.UserDepositBean.f_UsBackOfficeId
		pstrFieldNames(d.UDPFID) = Constants.UserDepositBean.f_ProfileId
		pstrFieldNames(d.UDExchange) = Constants.UserDepositBean.f_Exchange
		pstrFieldNames(d.UDMARKET) = Constants.UserDepositBean.f_Market
		pstrFieldNames(d.UDSEGMENT) = Constants.UserDepositBean.f_Segment
		pstrFieldNames(d.UDOrderType) = Constants.UserDepositBean.f_OrderType
		pstrFieldNames(d.UDDeposit) = Constants.UserDepositBean.f_Deposit
		pstrFieldNames(d.UDDepositLevel) = Constants.UserDepositBean.f_DepositLevel
		pstrFieldNames(d.UDBankTransferAmount) = Constants.UserDepositBean.f_BankTransferAmount
		pstrFieldNames(d.UDLedgerAmount) = Constants.UserDepositBean.f_LedgerAmount
		pstrFieldNames(d.UDNonCashComponent) = Constants.UserDepositBean.f_NonCashComponent
		pstrFieldNames(d.UDAmount1) = Constants.UserDepositBean.f_Amount1
		pstrFieldNames(d.UDAmount2) = Constants.UserDepositBean.f_Amount2
		pstrFieldNames(d.UDAmount3) = Constants.UserDepositBean.f_Amount3
		pstrFieldNames(d.UDMarkToMarketFactor) = Constants.UserDepositBean.f_MarkToMarketFactor
		pstrFieldNames(d.UDValidTill) = Constants.UserDepositBean.f_ValidTill
		pstrFieldNames(d.UDCreatedBy) = Constants.UserDepositBean.f_CreatedBy
		pstrFieldNames(d.UDCreatedByLogin) = Constants.UserDepositBean.f_CreatedByLogin
		pstrFieldNames(d.UDCreatedAt) = Constants.UserDepositBean.f_CreatedAt
		pstrFieldNames(d.UDLastUpdatedBy) = Constants.UserDepositBean.f_LastUpdatedBy
		pstrFieldNames(d.UDLastUpdatedByLogin) = Constants.UserDepositBean.f_LastUpdatedByLogin
		pstrFieldNames(d.UDLastUpdatedAt) = Constants.UserDepositBean.f_LastUpdatedAt
		pstrFieldNames(d.UDFIELD1) = Constants.UserDepositBean.f_Field1
		pstrFieldNames(d.UDFIELD2) = Constants.UserDepositBean.f_Field2
		pstrFieldNames(d.UDFIELD3) = Constants.UserDepositBean.f_Field3
		pstrFieldNames(d.UDFIELD4) = Constants.UserDepositBean.f_Field4
		pstrFieldNames(d.UDROWSTATE) = Constants.UserDepositBean.f_RowState
		Return pstrFieldNames
	End Function

	''' <summary>
	''' Stores a stream without reporting a count: Nothing for the ByRef Long becomes a temporary 0,
	''' and the count is discarded.
	''' </summary>
	Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByVal pstrAppPath As String) As Boolean
		Return SetUserDeposit(pobjConnection, plngUserIdForConnection, pstrUserDepositStream, Nothing, pstrAppPath)
	End Function

	''' <summary>
	''' Stores every record of a stream within a single transaction and adds one to plngCount per
	''' executed statement. A record whose field 1 (Id) is missing or blank is skipped. Either all
	''' records commit, or on any exception the transaction is rolled back, the message is kept in
	''' mstrErrorMessage and False is returned.
	''' </summary>
	Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByRef plngCount As Long, ByVal pstrAppPath As String) As Boolean
		Dim mstrQuery As String
		Dim pobjSqlTransaction As SqlTransaction = Nothing
		SetUserDeposit = False
		mstrErrorMessage = Nothing
		Try
			' If opening the user's database reports failure, table creation is attempted; its
			' result is ignored and processing continues either way.
			If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "") Then
				If Not CreateTable(pobjConnection, plngUserIdForConnection) Then
				End If
			End If
			' A stream that begins with one of the status codes, or 0, followed by the column
			' separator carries a header record. Everything up to and including the first record
			' separator is dropped. For example, code 10, separator, header fields, record
			' separator, data becomes just the data. With no record separator the whole stream is
			' emptied, so nothing is stored.
			If pstrUserDepositStream.StartsWith(NO_USER_DEPOSIT_DOWNLOAD & COLUMNSEPARATOR) _
			   Or pstrUserDepositStream.StartsWith(DELTA_USER_DEPOSIT_DOWNLOAD & COLUMNSEPARATOR) _
			   Or pstrUserDepositStream.StartsWith(FULL_USER_DEPOSIT_DOWNLOAD & COLUMNSEPARATOR) _
			   Or pstrUserDepositStream.StartsWith("0" & COLUMNSEPARATOR) Then
				Dim intRecordIndex As Integer = pstrUserDepositStream.IndexOf(RECORDSEPARATOR)
				If intRecordIndex < 0 Then
					pstrUserDepositStream = ""
				Else
					pstrUserDepositStream = pstrUserDepositStream.Substring(intRecordIndex + 1)
				End If
			End If
			Dim pobjRecordHelper As New RecordHelper(pstrUserDepositStream)
			' One transaction covers all records of this stream, so a failure in any record undoes
			' the ones already written.
			pobjSqlTransaction = pobjConnection.BeginTransaction()
			Dim intCount As Integer
			For intCount = 0 To pobjRecordHelper.getRecords.Length - 1
				If Not pobjRecordHelper.getField(intCount, 1) Is Nothing Then
					If pobjRecordHelper.getField(intCount, 1).Trim() <> "" Then
						' A fresh array per record, so no value from the previous record survives
						' in it.
						ReDim CurrentUserDeposit(NUMBER_OF_COLUMNS)
						' Field positions in the incoming record are the d values themselves, so
						' the record layout must match d exactly; field 0 of each record is not
						' copied.
						CurrentUserDeposit(d.UDID) = pobjRecordHelper.getField(intCount, d.UDID)
						CurrentUserDeposit(d.UDSEQUENCEID) = pobjRecordHelper.getField(intCount, d.UDSEQUENCEID)
						CurrentUserDeposit(d.UDUSID) = pobjRecordHelper.getField(intCount, d.UDUSID)
						CurrentUserDeposit(d.UDUSBackOfficeID) = pobjRecordHelper.getField(intCount, d.UDUSBackOfficeID)
						CurrentUserDeposit(d.UDPFID) = pobjRecordHelper.getField(intCount, d.UDPFID)
						CurrentUserDeposit(d.UDExchange) = pobjRecordHelper.getField(intCount, d.UDExchange)
						CurrentUserDeposit(d.UDMarket) = pobjRecordHelper.getField(intCount, d.UDMarket)
						CurrentUserDeposit(d.UDSegment) = pobjRecordHelper.getField(intCount, d.UDSegment)
						CurrentUserDeposit(d.UDOrderType) = pobjRecordHelper.getField(intCount, d.UDOrderType)
						CurrentUserDeposit(d.UDDeposit) = pobjRecordHelper.getField(intCount, d.UDDeposit)
						CurrentUserDeposit(d.UDDepositLevel) = pobjRecordHelper.getField(intCount, d.UDDepositLevel)
						CurrentUserDeposit(d.UDBankTransferAmount) = pobjRecordHelper.getField(intCount, d.UDBankTransferAmount)
						CurrentUserDeposit(d.UDLedgerAmount) = pobjRecordHelper.getField(intCount, d.UDLedgerAmount)
						CurrentUserDeposit(d.UDNonCashComponent) = pobjRecordHelper.getField(intCount, d.UDNonCashComponent)
						CurrentUserDeposit(d.UDAmount1) = pobjRecordHelper.getField(intCount, d.UDAmount1)
						CurrentUserDeposit(d.UDAmount2) = pobjRecordHelper.getField(intCount, d.UDAmount2)
						CurrentUserDeposit(d.UDAmount3) = pobjRecordHelper.getField(intCount, d.UDAmount3)
						CurrentUserDeposit(d.UDMarkToMarketFactor) = pobjRecordHelper.getField(intCount, d.UDMarkToMarketFactor)
						CurrentUserDeposit(d.UDValidTill) = pobjRecordHelper.getField(intCount, d.UDValidTill)
						CurrentUserDeposit(d.UDCreatedBy) = pobjRecordHelper.getField(intCount, d.UDCreatedBy)
						CurrentUserDeposit(d.UDCreatedByLogin) = pobjRecordHelper.getField(intCount, d.UDCreatedByLogin)
						CurrentUserDeposit(d.UDCreatedAt) = pobjRecordHelper.getField(intCount, d.UDCreatedAt)
						CurrentUserDeposit(d.UDLastUpdatedBy) = pobjRecordHelper.getField(intCount, d.UDLastUpdatedBy)
						CurrentUserDeposit(d.UDLastUpdatedByLogin) = pobjRecordHelper.getField(intCount, d.UDLastUpdatedByLogin)
						CurrentUserDeposit(d.UDLastUpdatedAt) = pobjRecordHelper.getField(intCount, d.UDLastUpdatedAt)
						CurrentUserDeposit(d.UDFIELD1) = pobjRecordHelper.getField(intCount, d.UDFIELD1)
						CurrentUserDeposit(d.UDFIELD2) = pobjRecordHelper.getField(intCount, d.UDFIELD2)
						CurrentUserDeposit(d.UDFIELD3) = pobjRecordHelper.getField(intCount, d.UDFIELD3)
						CurrentUserDeposit(d.UDFIELD4) = pobjRecordHelper.getField(intCount, d.UDFIELD4)
						CurrentUserDeposit(d.UDROWSTATE) = pobjRecordHelper.getField(intCount, d.UDROWSTATE)
						' Looks up the Id inside the same transaction, so rows written earlier in
						' this stream are seen. A hit means update and no hit means insert, so an
						' Id repeated within one stream updates the row it just inserted.
						Dim pstrExecuteQuery As String = "SELECT " & Constants.UserDepositBean.f_Id & " FROM " & General.TABLE_USER_DEPOSITS & " WHERE " & Constants.UserDepositBean.f_Id & " = @Id"
						Dim pobjSqlCommand As SqlCommand = pobjConnection.CreateCommand()
						pobjSqlCommand.Transaction = pobjSqlTransaction
						pobjSqlCommand.CommandText = pstrExecuteQuery.ToString
						pobjSqlCommand.Parameters.AddWithValue("@Id", CurrentUserDeposit(d.UDID))
						Dim pobjSqlDataReader As SqlDataReader = pobjSqlCommand.ExecuteReader()
						If pobjSqlDataReader.Read() Then
							' Drains any further rows and closes the reader before the next
							' statement runs, since SqlClient allows only one open reader per
							' connection unless multiple active result sets are enabled.
							While pobjSqlDataReader.Read()
							End While
							pobjSqlDataReader.Close()
							mstrQuery = GetInsertQuery(False)
						Else
							pobjSqlDataReader.Close()
							mstrQuery = GetInsertQuery(True)
						End If
						If mstrQuery <> "" Then
							' The same command, already bound to the transaction, is handed over
							' together with the statement.
							ExecuteInsertQuery(pobjConnection, mstrQuery, pobjSqlCommand)
							' Counted once per statement handed to ExecuteInsertQuery; its outcome
							' is not checked here.
							plngCount = plngCount + 1
						Else
							Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
						End If
					End If
				End If
			Next
			SetUserDeposit = True
			pobjSqlTransaction.Commit()
		Catch ex As Exception
			Console.WriteLine(ex.Message)
			mstrErrorMessage = ex.Message
			If Not pobjSqlTransaction Is Nothing Then
				pobjSqlTransaction.Rollback()
			End If
		Finally
			If Not pobjSqlTransaction Is Nothing Then
				pobjSqlTransaction = Nothing
			End If
		End Try
	End Function


	''' <summary>
	''' Returns every sequence id in the table as one comma-separated string; for example, rows 5, 7
	''' and 9 give "5,7,9". An empty table gives an empty string. On an error it shows a dialog and
	''' also returns an empty string.
	''' </summary>
	Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
		Dim pobjSqlCommand As SqlCommand = Nothing
		Dim pobjSqlDataReader As SqlDataReader = Nothing
		Dim pstrDealCardDetailId As String
		Dim strBuilder As New StringBuilder()
		pstrDealCardDetailId = ""
		Try
			pobjSqlCommand = pobjConnection.CreateCommand()
			pobjSqlCommand.CommandText = "SELECT " & Constants.UserDepositBean.f_SequenceId & " FROM " & General.TABLE_USER_DEPOSITS
			pobjSqlDataReader = pobjSqlCommand.ExecuteReader()
			While pobjSqlDataReader.Read()
				strBuilder.Append(CStr(pobjSqlDataReader.GetValue(0))).Append(",")
			End While
			If strBuilder.Length > 0 Then
				' Drops the trailing comma left by the loop.
				pstrDealCardDetailId = strBuilder.ToString.Substring(0, strBuilder.Length - 1)
			End If
		Catch ex As Exception
			Show("Error in getIdList : " & ex.Message, "", "UserDeposit", CustomDialogIcons.Error)
			Return pstrDealCardDetailId
		Finally
			If Not pobjSqlCommand Is Nothing Then
				pobjSqlCommand = Nothing
			End If
			' Runs even after the Return in Catch; it drains and closes the reader if it is still
			' open.
			If Not pobjSqlDataReader Is Nothing Then
				' Close DataReader
				If pobjSqlDataReader.IsClosed = False Then
					While pobjSqlDataReader.Read()
					End While
					pobjSqlDataReader.Close()
				End If
				pobjSqlDataReader = Nothing
			End If
		End Try
		Return pstrDealCardDetailId
	End Function

	''' <summary>
	''' Returns the highest stored sequence id. Returns 0 when the table is empty (MAX yields
	''' DBNull) or the query fails. The value passes through a string and then Long.Parse.
	''' </summary>
	Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
		Dim pstrQuery As New StringBuilder()
		Dim pobjSqlCommand As SqlCommand = Nothing
		Dim pobjResult As Object
		Dim pstrMaxId As String
		Try
			pstrQuery.Append("SELECT MAX(").Append(Constants.UserDepositBean.f_SequenceId).Append(") FROM ").Append(General.TABLE_USER_DEPOSITS)
			pobjSqlCommand = pobjConnection.CreateCommand()
			pobjSqlCommand.CommandText = pstrQuery.ToString
			pobjResult = pobjSqlCommand.ExecuteScalar()
			If pobjResult Is DBNull.Value Then
				pstrMaxId = 0
			Else
				pstrMaxId = pobjResult
			End If
		Catch ex As Exception
			Logger.WriteLog("Error in UserDeposit.GetMaxId() : " & ex.Message)
			pstrMaxId = 0
		Finally
			If Not pobjSqlCommand Is Nothing Then
				pobjSqlCommand.Dispose()
			End If
			pobjSqlCommand = Nothing
		End Try
		Return Long.Parse(pstrMaxId)
	End Function

	''' <summary>
	''' Sequence id of the record in CurrentUserDeposit. Returns 0 when no record has been loaded,
	''' the array is too short or the field is blank; a non-numeric value makes Long.Parse throw.
	''' </summary>
	Public ReadOnly Property UDSequenceId() As Long
		Get
			If Not CurrentUserDeposit Is Nothing Then
				If Not CurrentUserDeposit.Length < NUMBER_OF_COLUMNS Then
					If Not CurrentUserDeposit(d.UDSEQUENCEID) Is Nothing Then
						If CurrentUserDeposit(d.UDSEQUENCEID).Trim.Length > 0 Then
							Return Long.Parse(CurrentUserDeposit(d.UDSEQUENCEID))
						End If
					End If
				End If
			End If
			Return CLng(0)
		End Get
	End Property


	''' <summary>
	''' Runs a delta download with an empty exclude list.
	''' </summary>
	Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As GetDataForStocks, _
	ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, _
	ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
		Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
	End Function

	''' <summary>
	''' Downloads records from the server in batches and stores each one through SetUserDeposit
	''' until a batch comes back short. Server parameters are the start sequence id, the end ("To"
	''' prefix), the batch size and an exclude list ("Ex" prefix). Returns the result of the last
	''' SetUserDeposit call. Returns False if the header reports an error or no batch could be
	''' fetched.
	''' </summary>
	Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As GetDataForStocks, _
	 ByVal plngUserId As Long, ByVal pstrStartUserDepositIndex As String, ByVal pstrLastUserDepositIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
		Dim pblnDone As Boolean
		Dim pintTriesLeft As Integer
		Dim pstrParamNames(5) As String
		Dim pstrParamValues(5) As String
		Dim pstrDeltaUserDeposits As String
		Dim pobjRecordHelper As RecordHelper
		PerformDeltaDownload = False
		pblnDone = False
		pintTriesLeft = gintDeltaMaxTries
		mstrErrorMessage = Nothing
		Try
			pstrParamNames(0) = Constants.UserDepositBean.f_SequenceId
			pstrParamNames(1) = "To" & Constants.UserDepositBean.f_SequenceId
			pstrParamNames(2) = PARAMDELTABATCHSIZE
			pstrParamNames(3) = "Ex" & Constants.UserDepositBean.f_SequenceId
			pstrParamValues(0) = pstrStartUserDepositIndex
			pstrParamValues(1) = pstrLastUserDepositIndex
			pstrParamValues(2) = gintDeltaBatchSize
			pstrParamValues(3) = pstrExcludeList

			' Each pass fetches one batch. A successful fetch restores the full retry allowance,
			' while each exception uses one up and retries with unchanged parameters until none
			' remain.
			While Not pblnDone
				Try
					pstrDeltaUserDeposits = pobjGetDataForStocks.GetDataFromServer(UserConstants.URL_DELTA_DOWNLOAD_USER_DEPOSITS, pstrParamNames, pstrParamValues, False, Nothing)
					pintTriesLeft = gintDeltaMaxTries
					pobjRecordHelper = New RecordHelper(pstrDeltaUserDeposits)
					If pobjRecordHelper.getField(0, 0).Equals("0") Then 'zeroeth record is always for messages / notifications, it's field '0' is always the status field. for success it contains '0', otherwise it contains the error message
						' The whole response, header included, is passed on; SetUserDeposit strips
						' the header because the stream starts with 0 and the column separator.
						PerformDeltaDownload = SetUserDeposit(pobjConnection, plngUserId, pstrDeltaUserDeposits, plngCount, "")
						' Stops when storing failed, batching is off (size 0), field 2 of the
						' header is below the batch size, or no tries are left. For example, with
						' a batch size of 100, a header value of 100 asks for another batch, while
						' 40 ends the loop.
						If Not PerformDeltaDownload Or gintDeltaBatchSize = 0 Or Integer.Parse(pobjRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or pintTriesLeft = 0 Then
							pblnDone = True
						Else
							' The next batch starts at the sequence id (position 2) of the last
							' record SetUserDeposit stored, read from the CurrentUserDeposit it
							' leaves behind.
							pstrParamValues(0) = CurrentUserDeposit(2)
						End If
					Else
						PerformDeltaDownload = False
						pblnDone = True
					End If
				Catch ex As Exception
					pintTriesLeft -= 1
					If pintTriesLeft <= 0 Then
						pblnDone = True
					End If
				End Try
			End While
		Catch ex As Exception
			Logger.WriteLog("Error in PerformDeltaDownload : " & ex.Message)
			mstrErrorMessage = ex.Message
		End Try
	End Function

	''' <summary>
	''' Stores each cached stream through its own call, and so its own transaction. And (not
	''' AndAlso) keeps processing after a failure, and the result is True only if every stream was
	''' stored. Items are read from index 1, as Collection is 1-based. The caller's collection is
	''' then replaced with an empty one whatever the outcome.
	''' </summary>
	Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjUserDepositCache As Collection) As Boolean
		Dim pblnFunctionReturnValue As Boolean
		Dim intCount As Integer
		Dim pstrUserDepositStream As String
		pblnFunctionReturnValue = True
		For intCount = 1 To pobjUserDepositCache.Count
			pstrUserDepositStream = pobjUserDepositCache.Item(intCount)
			pblnFunctionReturnValue = pblnFunctionReturnValue And SetUserDeposit(pobjConnection, plngUserIdForConnection, pstrUserDepositStream, "")
		Next
		pobjUserDepositCache = New Collection
		Return pblnFunctionReturnValue
	End Function

	''' <summary>
	''' Read after a False result from SetUserDeposit or PerformDeltaDownload to get the exception
	''' text, if one was caught.
	''' </summary>
	Public Function getErrorMessage() As String
		Return mstrErrorMessage
	End Function

	''' <summary>
	''' 1-based positions of every user deposit field, used as field indexes into incoming records
	''' and as slots in CurrentUserDeposit and the name and value arrays. They must stay in step
	''' with the column order in CreateTable and with NUMBER_OF_COLUMNS, which equals the last
	''' value, 30.
	''' </summary>
	Public Enum d
		UDID = 1
		UDSEQUENCEID = 2
		UDUSID = 3
		UDUSBackOfficeID = 4
		UDPFID = 5
		UDExchange = 6
		UDMARKET = 7
		UDSEGMENT = 8
		UDOrderType = 9
		UDDeposit = 10
		UDDepositLevel = 11
		UDBankTransferAmount = 12
		UDLedgerAmount = 13
		UDNonCashComponent = 14
		UDAmount1 = 15
		UDAmount2 = 16
		UDAmount3 = 17
		UDMarkToMarketFactor = 18
		UDValidTill = 19
		UDCreatedBy = 20
		UDCreatedByLogin = 21
		UDCreatedAt = 22
		UDLastUpdatedBy = 23
		UDLastUpdatedByLogin = 24
		UDLastUpdatedAt = 25
		UDFIELD1 = 26
		UDFIELD2 = 27
		UDFIELD3 = 28
		UDFIELD4 = 29
		UDROWSTATE = 30
	End Enum

End Class
