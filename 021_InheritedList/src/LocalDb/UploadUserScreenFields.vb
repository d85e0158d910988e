' Rebuilds a user's local SQLite table of screen field settings from record text that uses "~" and
' "|" as separators. OnUploadUserScreenFields first opens or creates the user's database file in a
' folder named by the user id. CreateUserScreenFieldsTable then drops and recreates the table.
' InsertUserScreenFields splits the record text with RecordHelper and inserts each row using SQL
' built by GetUserScreenFieldsInsertCommand. All steps share the connection given to the
' constructor, and the table step returns False unless that connection is open. Progress goes out
' through ProcessUserScreenFieldsMessage, and errors and the insert summary go out through
' DisplayMessage.
Option Explicit On

Imports Finisar.SQLite
Imports RecordSplitter
Imports Infrastructure
Imports System.IO

Namespace LocalDb
Public Class UploadUserScreenFields

    ''' <summary>
    ''' Names the user's folder and filters the source rows by USFUSID.
    ''' </summary>
    Private mlngUserId As Long
    ''' <summary>
    ''' Received ByRef and handed to LocalDbUtility.OpenUserSpecificDatabase before the table and
    ''' insert steps use it.
    ''' </summary>
    Private mobjUserScreenFieldsConn As SQLiteConnection
    ''' <summary>
    ''' Consulted only when the database file already exists; a missing file is opened with the
    ''' create flag set to True.
    ''' </summary>
    Private mblnCreateNewFile As Boolean

    Public Delegate Sub DisplayMessageEventHandler(ByVal pstrMessage As String)
    ''' <summary>
    ''' Carries error text and the insert summary.
    ''' </summary>
    Public Event DisplayMessage As DisplayMessageEventHandler

    Public Delegate Sub ProcessUserScreenFieldsMessageEventHandler(ByVal pstrMessage As String)
    ''' <summary>
    ''' Carries running progress text, and receives an empty string when an upload starts.
    ''' </summary>
    Public Event ProcessUserScreenFieldsMessage As ProcessUserScreenFieldsMessageEventHandler

    ''' <summary>
    ''' Ordinals 0 to 14 follow the column order of the CREATE TABLE, INSERT and SELECT statements,
    ''' so each member indexes its field in a split record; reordering the members would put values
    ''' in the wrong columns.
    ''' </summary>
    Private Enum UserScreenFields
        USFID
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
    ''' The optional flag defaults to False, so an existing file is opened with create set to False
    ''' unless CreateNewFile is assigned later.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SQLiteConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
        mblnCreateNewFile = pblnCreateNewScreensFile
    End Sub

    ''' <summary>
    ''' Write-only; a value set here replaces the constructor's flag for the next upload.
    ''' </summary>
    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal pblnValue As Boolean)
            mblnCreateNewFile = pblnValue
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()

    End Sub

    Public Sub OnUnloadUserScreenFields()

    End Sub

    ''' <summary>
    ''' Returns True whenever the table is recreated, whatever the insert outcome, and False when
    ''' the connection is not open or table creation throws.
    ''' </summary>
    Public Function OnUploadUserScreenFields() As Boolean
        Dim lstrError As String
        Dim llngRecordCount As Integer = 0
        RaiseEvent ProcessUserScreenFieldsMessage("")
        Try
            ' For user 42 the folder is StartupPath\42, and the file is that folder followed by
            ' the DATABASE_USER_SCREEN_FIELDS constant and ".db".
            If Directory.Exists(Application.StartupPath & "\" & mlngUserId) = False Then
                Directory.CreateDirectory(Application.StartupPath & "\" & mlngUserId)
            End If
            If File.Exists(Application.StartupPath & "\" & mlngUserId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db") Then
                LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, mblnCreateNewFile)
            Else
                LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, True)
            End If
        Catch ex As Exception
            ' Open failures are reported but not rethrown, so the table step still runs and
            ' returns False if the connection did not open.
            RaiseEvent DisplayMessage(ex.Message)
        End Try
        If CreateUserScreenFieldsTable() = True Then
            ' InsertUserScreenFields returns its progress summary after a completed run and an
            ' empty string only when it fails outright, so a completed run's summary is raised
            ' through DisplayMessage.
            lstrError = InsertUserScreenFields(mlngUserId)
            If lstrError <> "" Then
                llngRecordCount = llngRecordCount + 1
                RaiseEvent DisplayMessage(lstrError)
            End If


            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Drops any existing table and creates it again, so each upload replaces all rows instead of
    ''' merging them. Commits go through the transaction attached to the command, when there is one.
    ''' Returns False when the connection is not open or any step throws.
    ''' </summary>
    Private Function CreateUserScreenFieldsTable() As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Dim lstrQuery As String

        Try
            If mobjUserScreenFieldsConn.State = ConnectionState.Open Then
                mobjUserScreenFieldsConn.BeginTransaction()
                objCommand = mobjUserScreenFieldsConn.CreateCommand()
                If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then
                    objCommand.CommandText = "DROP TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS
                    objCommand.ExecuteNonQuery()
                    If objCommand.Transaction IsNot Nothing Then
                        objCommand.Transaction.Commit()
                    End If
                End If
                ' Column order and types match the enum and GetUserScreenFieldsInsertCommand:
                ' numeric helpers for int and bigint, date helpers for datetime, and string
                ' helpers for varchar.
                lstrQuery = "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & "  ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL ) "
                objCommand.CommandText = lstrQuery
                objCommand.ExecuteNonQuery()
                If objCommand.Transaction IsNot Nothing Then
                    objCommand.Transaction.Commit()
                End If
                objCommand = Nothing
                Return True
            End If
        Catch ex As Exception
            If objCommand IsNot Nothing Then
                If objCommand.Transaction IsNot Nothing Then
                    objCommand.Transaction.Rollback()
                End If
                objCommand = Nothing
            End If
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Inserts the user's records in batches; each failed insert is counted and its SQL is logged
    ''' without stopping the loop.
    ''' </summary>
    Private Function InsertUserScreenFields(ByVal plngUsId As Long) As String
        Dim lintProblemcount As Integer
        Dim lintNumberOfRecords As Integer
        Dim lintRecordCount As Integer
        Dim lintCount As Integer
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lstrScreenFieldsRecord As String
        Dim objRecordHelper As RecordHelper
        Dim lstrProgressMessage As String
        Try
            lintRecordCount = 0
            Logger.WriteLog("UserScreenFields")
            Logger.WriteLog("----------------------------------------------")
            Logger.WriteLog("START SQL QUERY " & Now)
            lstrScreenFieldsRecord = GetUserScreenFieldsByCallingServlet(plngUsId)
            objRecordHelper = New RecordHelper(lstrScreenFieldsRecord)
            lintNumberOfRecords = objRecordHelper.numberOfRecords()
            mobjUserScreenFieldsConn.BeginTransaction()
            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            ' The loop starts at index 1, so record 0 is not inserted; if numberOfRecords returns
            ' 4, records 1 to 3 are inserted.
            For lintCount = 1 To lintNumberOfRecords - 1
                lobjCommand.CommandText = GetUserScreenFieldsInsertCommand(objRecordHelper.getRecord(lintCount))
                Try
                    lobjCommand.ExecuteNonQuery()
                    lintRecordCount = lintRecordCount + 1
                Catch ex As Exception
                    lintProblemcount = lintProblemcount + 1
                    Logger.WriteLog(lobjCommand.CommandText)
                End Try
                ' The test uses the running success count, so it also fires while that count is 0
                ' or still sits on a multiple of ten after a failure; for example, 10 successes
                ' followed by one failure commits and reports twice at count 10.
                If lintRecordCount Mod 10 = 0 Then
                    Try
                        lobjCommand.Transaction.Commit()
                        ' A new transaction starts right after each commit so that the following
                        ' inserts are batched again.
                        mobjUserScreenFieldsConn.BeginTransaction()
                    Catch ex As Exception
                        Logger.WriteLog(lobjCommand.CommandText)
                    End Try
                    lstrProgressMessage = lintRecordCount & " Records Processed ( PROBLEM IN " & lintProblemcount & " Records ) "
                    RaiseEvent ProcessUserScreenFieldsMessage(lstrProgressMessage)
                End If
            Next lintCount
            Try
                ' Commits the last partial batch, for example records 21 to 25 after the commit at
                ' 20.
                lobjCommand.Transaction.Commit()
            Catch ex As Exception
                Logger.WriteLog(lobjCommand.CommandText)
            End Try
            Logger.WriteLog("END SQLITE INSERT " & Now)
            lstrProgressMessage = lintRecordCount & " Records Processed ( PROBLEM IN " & lintProblemcount & " Records ) "
            RaiseEvent ProcessUserScreenFieldsMessage(lstrProgressMessage)
            Return lstrProgressMessage
        Catch ex As Exception
            If lobjCommand IsNot Nothing Then
                If lobjCommand.Transaction IsNot Nothing Then
                    lobjCommand.Transaction.Rollback()
                End If
                lobjCommand = Nothing
            End If
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Builds one INSERT statement from a split record whose fields are indexed by the enum,
    ''' passing each value through the LocalDbUtility helper for its column type. Returns an empty
    ''' string if building throws, for example when the array has fewer than 15 fields.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String
        'This  "USFID", "USFUSID", "USFModeId", "USFSCRID", "USFSFID", "USFPosition", "USFCreatedBy" 
        '      "USFCreatedAt", "USFLastUpdatedBy", "USFLastUpdatedAt", "USFFIELD1", "USFFIELD2", "USFFIELD3", 
        '      "USFFIELD4", "USFROWSTATE" 
        'Is the Structure of the pstrArray string array
        Dim lobjStringBuilder As New System.Text.StringBuilder
        Try
            lobjStringBuilder.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFID)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFUSID)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFModeId)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFSCRID)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFSFID)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFPosition)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFCreatedBy)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFCreatedAt)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFLastUpdatedBy)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFLastUpdatedAt)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFFIELD1)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFFIELD2)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD3)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD4)))
            lobjStringBuilder.Append(" , ")
            lobjStringBuilder.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFROWSTATE)))
            lobjStringBuilder.Append(" ) ")
            Return lobjStringBuilder.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Produces the text that RecordHelper splits: "0||", then the row count, then each row as "~"
    ''' followed by its fields joined by "|". For two rows a, b, c and d, e, f the result is
    ''' "0||2~a|b|c~d|e|f". Returns an empty string if anything throws, closing the reader first if
    ''' one exists.
    ''' </summary>
    Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
        Dim lobjDataReader As Odbc.OdbcDataReader = Nothing
        Dim strRecordCondition As System.Text.StringBuilder
        Dim lstrQuery As String
        Dim intCount As Integer
        Dim lintRecordCount As Integer

        strRecordCondition = New System.Text.StringBuilder
        Try

            lstrQuery = " SELECT USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE FROM UserScreenFields WHERE USFUSID = " & plngUsId


            While lobjDataReader.Read
                strRecordCondition.Append("~")
                ' Fields 0 to FieldCount-2 each get a trailing "|", and the last field is appended
                ' after the loop, so no row ends with a separator.
                For intCount = 0 To lobjDataReader.FieldCount - 2
                    strRecordCondition.Append(lobjDataReader.Item(intCount))
                    strRecordCondition.Append("|")
                Next
                strRecordCondition.Append(lobjDataReader.Item(lobjDataReader.FieldCount - 1))
                lintRecordCount = lintRecordCount + 1
            End While
            lobjDataReader.Close()
            lobjDataReader = Nothing

            Return "0||" & lintRecordCount & strRecordCondition.ToString
        Catch ex As Exception
            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
                lobjDataReader = Nothing
            End If
            Return ""
        End Try
    End Function

End Class
End Namespace
