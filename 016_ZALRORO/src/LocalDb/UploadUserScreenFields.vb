' Copies one user's screen-field rows into a per-user local SQLite database.
' OnUploadUserScreenFields makes sure the user's folder exists and passes the caller's connection
' to LocalDbUtility to open. It then rebuilds the table through CreateUserScreenFieldsTable and
' fills it through GetUserScreenFields. The rows come as one delimited string from
' GetUserScreenFieldsByCallingServlet, which RecordHelper reads back record by record, and
' GetUserScreenFieldsInsertCommand turns each record into an INSERT. Progress and errors leave the
' class only through the DisplayMessage and ProcessUserScreenFieldsMessage events.
Imports Finisar.SQLite
Imports System.Text
Imports RecordSplitter
Imports ZALRORO.LocalDb
Imports System.IO
Imports Utilities
Imports Infrastructure

Namespace LocalDb
Public Class UploadUserScreenFields

    Private mlngUserId As Long
    ''' <summary>
    ''' This connection comes from the caller. The class begins transactions on it but never closes
    ''' it.
    ''' </summary>
    Private mobjUserScreenFieldsConn As SQLiteConnection
    Private mblnCreateNewFile As Boolean
    Public Event DisplayMessage(ByVal pstrMessage As String)
    Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)
    ''' <summary>
    ''' Holds the executing assembly's Location. The per-user folder is this value followed by a
    ''' backslash and the user id.
    ''' </summary>
    Private APPLICATION_STARTUP_PATH As String = System.Reflection.Assembly.GetExecutingAssembly().Location.ToString()

    ''' <summary>
    ''' Gives the ordinal positions of the fifteen columns, in the same order as the CREATE TABLE,
    ''' SELECT and INSERT column lists.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
    End Enum

    ''' <summary>
    ''' Only stores the user id and connection. No database work happens until
    ''' OnUploadUserScreenFields.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SQLiteConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
    End Sub

    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal Value As Boolean)
            mblnCreateNewFile = Value
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()

    End Sub

    Public Sub OnUnloadUserScreenFields()

    End Sub

    ''' <summary>
    ''' Returns True whenever the table was rebuilt, even if some or all inserts failed. The insert
    ''' summary goes out through DisplayMessage instead.
    ''' </summary>
    Public Function OnUploadUserScreenFields() As Boolean
        Dim lintRetCode As Integer = 0

        Dim lstrErrString As String
        RaiseEvent ProcessUserScreenFieldsMessage("")

        ' A failure to create the folder or open the database is only reported here, and execution
        ' continues. CreateUserScreenFieldsTable then returns False if the connection is not open.
        Try

            If Directory.Exists(APPLICATION_STARTUP_PATH & "\" & mlngUserId) = False Then
                Directory.CreateDirectory(APPLICATION_STARTUP_PATH & "\" & mlngUserId)
            End If

            If System.IO.File.Exists(APPLICATION_STARTUP_PATH & "\" & mlngUserId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db") Then
                LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            Else
                LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            End If
        Catch ex As Exception
            RaiseEvent DisplayMessage(ex.Message)
        End Try

        If CreateUserScreenFieldsTable() Then
            ' The returned text is the processed/failed summary, not only errors, so it is
            ' displayed after every fill that completes. An empty string comes back only when
            ' GetUserScreenFields threw.
            lstrErrString = GetUserScreenFields(mlngUserId)
            If lstrErrString <> "" Then
                lintRetCode += 1
                RaiseEvent DisplayMessage(lstrErrString)
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Drops any existing table and recreates it empty, so each upload replaces all earlier rows
    ''' rather than merging with them.
    ''' </summary>
    Private Function CreateUserScreenFieldsTable() As Boolean
        Dim lstrSqlString As String
        Dim lobjSQLCommand As SQLiteCommand = Nothing

        Try
            ' Exit Try jumps to the final Return False, so a closed connection reports failure
            ' without touching the database.
            If mobjUserScreenFieldsConn.State <> ConnectionState.Open Then Exit Try
            mobjUserScreenFieldsConn.BeginTransaction()
            lobjSQLCommand = mobjUserScreenFieldsConn.CreateCommand()

            ' The DROP is committed on its own, when the command carries a transaction, before the
            ' CREATE statement runs.
            If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then

                lobjSQLCommand.CommandText = "DROP TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjSQLCommand.ExecuteNonQuery()
                If lobjSQLCommand.Transaction Is Nothing = False Then
                    lobjSQLCommand.Transaction.Commit()
                End If
            End If

            lstrSqlString = "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & "  ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL ) "

            lobjSQLCommand.CommandText = lstrSqlString
            lobjSQLCommand.ExecuteNonQuery()
            If lobjSQLCommand.Transaction Is Nothing = False Then
                lobjSQLCommand.Transaction.Commit()
            End If
            lobjSQLCommand = Nothing
            Return True
        Catch ex As Exception
            If lobjSQLCommand Is Nothing = False Then
                If lobjSQLCommand.Transaction Is Nothing = False Then
                    lobjSQLCommand.Transaction.Rollback()
                End If
                lobjSQLCommand = Nothing
            End If
            Return False

        End Try
        Return False
    End Function


	''' <summary>
	''' Inserts the fetched records and returns a summary such as "25 Records Processed ( PROBLEM IN
	''' 2 Records ) ". It returns an empty string if fetching, parsing or starting the transaction
	''' throws.
	''' </summary>
	Private Function GetUserScreenFields(ByVal plngUsId As Long) As String
		Dim lintRecordCount As Integer
		Dim lintProcessedRecords As Integer = 0
		Dim lobjSQLCommand As SQLiteCommand = Nothing
		Dim lobjBondRecord As RecordHelper
		Dim lstrAssetRecord As String
		Dim lintCtr As Integer
		Dim lintFailureCount As Integer
		Dim lstrErrString As String

		Try
			Logger.WriteLog("UserScreenFields")
			Logger.WriteLog("----------------------------------------------")

			Logger.WriteLog("START SQL QUERY " & Now)
			lstrAssetRecord = GetUserScreenFieldsByCallingServlet(plngUsId)

			lobjBondRecord = New RecordHelper(lstrAssetRecord)

			lintRecordCount = lobjBondRecord.numberOfRecords()

			mobjUserScreenFieldsConn.BeginTransaction()
			lobjSQLCommand = mobjUserScreenFieldsConn.CreateCommand()

			' Starts at index 1, so index 0 from RecordHelper is never inserted. The fetched
			' string begins with a "0||count" prefix before the first "~".
			For lintCtr = 1 To lintRecordCount - 1
				lobjSQLCommand.CommandText = GetUserScreenFieldsInsertCommand(lobjBondRecord.getRecord(lintCtr))
				' A failing row is counted and its SQL is logged, and the loop moves on to the
				' next row.
				Try
					lobjSQLCommand.ExecuteNonQuery()
					lintProcessedRecords += 1

				Catch ex As Exception
					lintFailureCount += 1
					Logger.WriteLog(lobjSQLCommand.CommandText)
				End Try
				' Commits after every ten successful inserts and opens a new transaction. The
				' check uses the success count, so after a failure it can fire again at the same
				' value. For example, with 10 successes and the 11th row failing, 10 Mod 10 is
				' still 0, and another commit and progress message follow.
				If lintProcessedRecords Mod 10 = 0 Then
					Try
						lobjSQLCommand.Transaction.Commit()
						mobjUserScreenFieldsConn.BeginTransaction()
					Catch ex As Exception
						Logger.WriteLog(lobjSQLCommand.CommandText)
					End Try
					lstrErrString = CStr(lintProcessedRecords) & " Records Processed ( PROBLEM IN " & lintFailureCount & " Records ) "
					RaiseEvent ProcessUserScreenFieldsMessage(lstrErrString)
				End If
			Next
			' The final commit covers the rows since the last multiple of ten. A failure here is
			' only logged, and the summary is still returned.
			Try
				lobjSQLCommand.Transaction.Commit()


			Catch ex As Exception
				Logger.WriteLog(lobjSQLCommand.CommandText)
			End Try
			Logger.WriteLog("END SQLITE INSERT " & Now)

			lstrErrString = CStr(lintProcessedRecords) & " Records Processed ( PROBLEM IN " & lintFailureCount & " Records ) "
			RaiseEvent ProcessUserScreenFieldsMessage(lstrErrString)

			Return lstrErrString
		Catch ex As Exception
			If lobjSQLCommand Is Nothing = False Then
				If lobjSQLCommand.Transaction Is Nothing = False Then
					lobjSQLCommand.Transaction.Rollback()
				End If

				lobjSQLCommand = Nothing
			End If
			Return ""

		End Try
	End Function

	''' <summary>
	''' Maps array positions to columns. Items 7, 9 and 11 are formatted as dates, 12 and 13 as
	''' strings, and all others as numbers, matching the column types in the CREATE TABLE. The array
	''' needs at least fifteen items; a shorter one throws inside the Try and yields an empty
	''' string.
	''' </summary>
	Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String
		Dim lobjStrBuilder As New StringBuilder()
		Dim lstrSqlString As String
		Try

			lobjStrBuilder.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
			lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(0)))
			lobjStrBuilder.Append(" , ")
			lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(1)))
			lobjStrBuilder.Append(" , ")
			lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(2)))
			lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(3)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(4)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(5)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(6)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLDateValue(pstrArray(7)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(8)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLDateValue(pstrArray(9)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(10)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLDateValue(pstrArray(11)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLStringValue(pstrArray(12)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLStringValue(pstrArray(13)))
      lobjStrBuilder.Append(" , ")
      lobjStrBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(14)))
      lobjStrBuilder.Append(" ) ")


      lstrSqlString = lobjStrBuilder.ToString()
      Return lstrSqlString
    Catch ex As Exception
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Builds the reply string in the form "0||count~row~row", with the fields of each row joined by
  ''' "|". For two rows of fifteen fields this gives "0||2~f0|...|f14~f0|...|f14". Any exception
  ''' returns an empty string.
  ''' </summary>
  Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
    Dim lintCtr As Integer
    Dim lintCountRecords As Integer
    Dim lrdrOdbc As Odbc.OdbcDataReader = Nothing
    Dim lstrSqlString As String
    Dim lstrRetVal As String
    Dim lsbBuilder As New StringBuilder()
    Try

      lstrSqlString = " SELECT USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE FROM UserScreenFields WHERE USFUSID = " & plngUsId

      While lrdrOdbc.Read()
        lsbBuilder.Append("~")
        ' Appends every field but the last with a trailing "|", then the last one alone, so a row
        ' never ends with a delimiter.
        For lintCtr = 0 To lrdrOdbc.FieldCount - 2
          lsbBuilder.Append(lrdrOdbc(lintCtr))
          lsbBuilder.Append("|")
        Next
        lsbBuilder.Append(lrdrOdbc(lrdrOdbc.FieldCount - 1))
        lintCountRecords += 1
      End While

      lrdrOdbc.Close()
      lrdrOdbc = Nothing

      lstrRetVal = "0||" & lintCountRecords & lsbBuilder.ToString()
      Return lstrRetVal
    Catch ex As Exception
      ' Closes the reader if one was obtained before the failure.
      If lrdrOdbc Is Nothing = False Then
        lrdrOdbc.Close()
        lrdrOdbc = Nothing
      End If
      Return ""
    End Try
  End Function
End Class
End Namespace
