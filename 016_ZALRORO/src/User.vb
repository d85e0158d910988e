' Reads and maintains the comma-delimited Users.txt in the folder set through FilePath, using the
' Jet OLE DB text driver, and turns its rows into Utilities.UserDetails objects for user pickers.
' GetDataFromFile fills this instance's parallel ArrayLists of ids, back office ids, login ids and
' details. Rows the driver returns without a login or back office id are re-read from the raw
' file. FetchUsersForSmartSearch queries the file on every call, while setting MaxUserInColl loads
' every row into dctUserColl so that FetchUsersForLinq and GetDataWithBackOfficeId can search
' memory. FilePath and LoginDetails are shared by all instances and must be set before the file is
' touched.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Text
Imports Infrastructure
''' <summary>
''' Shared members (FilePath, LoginDetails, the SearchBy switches and the static query helpers)
''' apply to every instance, while each instance owns its own sub-user lists and cache, so pickers
''' holding separate instances load and search independently.
''' </summary>
Public Class User
    Private mstrErrorMessage As String
    ''' <summary>
    ''' These lists are only ever appended to by GetDataFromFile, never cleared by it, so calling it
    ''' twice on one instance adds every row again; for each accepted row the id, back office id and
    ''' login id lists and the details list each receive one entry.
    ''' </summary>
    Private mobjSubUsersBackOfficeIds As New ArrayList
    Private mobjSubUsersLoginIds As New ArrayList
    Private mobjSubUsersSmartDetailWithName As New ArrayList
    Private mobjSubUsersIds As New ArrayList
    Private mobjInstrumentClients As New ArrayList
    ''' <summary>
    ''' Shared by every instance; ClearAllUsers resets its SubUserIds after emptying the file.
    ''' </summary>
    Private Shared mobjUserLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' The folder that holds Users.txt, without the file name; every method appends the file name
    ''' itself, and the Jet text driver uses the folder as its data source.
    ''' </summary>
    Private Shared mstrFilePath As String
    ''' <summary>
    ''' Only FetchUsersForSmartSearch uses this instance connection; the other methods open their
    ''' own local connection and close it before returning.
    ''' </summary>
    Private myConnection As System.Data.OleDb.OleDbConnection
    Private myCommand As System.Data.OleDb.OleDbCommand

    ''' <summary>
    ''' Write-only and shared, so it has to be set once before any other member is used; until then
    ''' DoseFileExists looks for Users.txt under an empty folder path.
    ''' </summary>
    Public Shared WriteOnly Property FilePath() As String
        Set(ByVal Value As String)
            mstrFilePath = Value
        End Set
    End Property


    Public Property SubUsersBackOfficeIds() As ArrayList
        Get
            Return mobjSubUsersBackOfficeIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersBackOfficeIds = Value
        End Set
    End Property
    Public Property SubUsersLoginIds() As ArrayList
        Get
            Return mobjSubUsersLoginIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersLoginIds = Value
        End Set
    End Property
    Public Property SubUserDetailsForSmartSearch() As ArrayList
        Get
            Return mobjSubUsersSmartDetailWithName
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersSmartDetailWithName = Value
        End Set
    End Property
    Public Property SubUsersIds() As ArrayList
        Get
            Return mobjSubUsersIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersIds = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the same UserDetails objects that go into SubUserDetailsForSmartSearch, but only for
    ''' rows whose IS_InstitutionClient field is "Y".
    ''' </summary>
    Public Property InstitutionalClients() As ArrayList
        Get
            Return mobjInstrumentClients
        End Get
        Set(ByVal Value As ArrayList)
            mobjInstrumentClients = Value
        End Set
    End Property
    Public Shared Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjUserLoginDetails
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityLoginDetails)
            mobjUserLoginDetails = Value
            ' Raised after the new value is stored and on every assignment, even when the same
            ' object is set again, so handlers that read LoginDetails see the new value.
            RaiseEvent LoginDetailsChanged()
        End Set
    End Property

    ''' <summary>
    ''' Raised whenever LoginDetails is set, so every back-office picker reloads its account.
    ''' </summary>
    Public Shared Event LoginDetailsChanged()

    ''' <summary>
    ''' The users found by FetchUsersForSmartSearch and FetchUsersForLinq, which the pickers
    ''' receive here rather than from the return value.
    ''' </summary>
    Public Event SearchedUsers(ByVal pobjUsers() As Utilities.UserDetails)

    ''' <summary>
    ''' The fields FetchUsersForLinq matches the typed text on, as the terminal's settings choose them.
    ''' </summary>
    Public Shared Property SearchByLoginId As Boolean = True
    Public Shared Property SearchByFirstName As Boolean = True
    Public Shared Property SearchByLastName As Boolean = True

    ''' <summary>
    ''' The DMA broker the picker that owns this instance is placing orders through.
    ''' </summary>
    Public Property CurrentDMA_Broker As String


    Public ReadOnly Property ErrorMessage() As Integer
        Get
            Return mstrErrorMessage
        End Get
    End Property
    Private Enum UserMsg
        UsId
        FirstName
        LastName
        LoginId
        BackOfficeId
        USStatus
        UsType
        USCreatedAt
        USIs_InstitutionClient
        USParticipantCode
        SIZE
    End Enum

    ''' <summary>
    ''' The ordinals 0 to 12 follow the column order of the Select in GetDataFromFile, which reads
    ''' row fields through them; reordering either the enum or that query changes which column each
    ''' field reads. size is 13, the number of columns, and is passed as the field count to the
    ''' query builders.
    ''' </summary>
    Enum USERS
        USId
        USLoginId
        USBackOfficeID
        USFirstName
        USLastName
        USStatus
        UsType
        USCreatedAt
        USIs_InstitutionClient
        USParticipantCode
        OFSCategory
        OFSCPCode
        OFSCustodianCode
        size
    End Enum


    ''' <summary>
    '''  To check whether the file exists in the folder or not
    ''' </summary>
    ''' <returns>true/false</returns>
    ''' <remarks></remarks>
    Private Shared Function DoseFileExists() As Boolean
        ' Joins the folder and file name with "/", which Windows file APIs accept in the same way
        ' as the "\" used when opening connections.
        If System.IO.File.Exists(mstrFilePath + "/" + "Users.txt") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' create insert query for files
    ''' </summary>
    Private Shared Function GetInsertQuery(ByRef pstrValues() As String) As String


        ' Upper bound 13 gives 14 elements; index 0 is left empty and indexes 1 to 13 carry the
        ' thirteen Users.txt columns, in the order of the USERS enum.
        Dim lstrFieldNames(13) As String
        Dim lstrFieldValues(13) As String


        lstrFieldNames(1) = Constants.UserBean.f_Id
        lstrFieldNames(2) = Constants.UserBean.f_LoginId
        lstrFieldNames(3) = Constants.UserBean.f_BackOfficeId
        lstrFieldNames(4) = Constants.UserBean.f_FirstName
        lstrFieldNames(5) = Constants.UserBean.f_LastName
        lstrFieldNames(6) = Constants.UserBean.f_Status
        lstrFieldNames(7) = Constants.UserBean.f_Type
        lstrFieldNames(8) = Constants.UserBean.f_CreatedAt
        lstrFieldNames(9) = "IS_InstitutionClient"
        lstrFieldNames(10) = "ParticipantCode"
        lstrFieldNames(11) = "OFSCategory"
        lstrFieldNames(12) = "OFSCPCode"
        lstrFieldNames(13) = "OFSCustodianCode"


        ' Input position n lands in slot n + 1: pstrValues(0) is the numeric id and is formatted
        ' as a number, and pstrValues(1) to (12) are formatted as SQL strings.
        lstrFieldValues(1) = Utilities.LocalDbUtility.GetSQLNumericValue(pstrValues(0))
        lstrFieldValues(2) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(1))
        lstrFieldValues(3) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(2))
        lstrFieldValues(4) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(3))
        lstrFieldValues(5) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(4))
        lstrFieldValues(6) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(5))
        lstrFieldValues(7) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(6))
        lstrFieldValues(8) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(7))
        lstrFieldValues(9) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(8))
        lstrFieldValues(10) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(9))
        lstrFieldValues(11) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(10))
        lstrFieldValues(12) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(11))
        lstrFieldValues(13) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(12))


        ' USERS.size is 13, the count of columns to write, matching the 13 filled slots.
        Return Utilities.LocalDbUtility.GetInsertQuery("Users.txt", lstrFieldNames, lstrFieldValues, USERS.size, True)

    End Function

    ''' <summary>
    ''' create update query for files
    ''' </summary>
    Private Shared Function GetUpdateQuery(ByRef pstrValues() As String) As String

        Dim lstrFieldNames(13) As String
        Dim lstrFieldValues(13) As String

        lstrFieldNames(1) = Constants.UserBean.f_Id
        lstrFieldNames(2) = Constants.UserBean.f_LoginId
        lstrFieldNames(3) = Constants.UserBean.f_BackOfficeId
        lstrFieldNames(4) = Constants.UserBean.f_FirstName
        lstrFieldNames(5) = Constants.UserBean.f_LastName
        lstrFieldNames(6) = Constants.UserBean.f_Status
        lstrFieldNames(7) = Constants.UserBean.f_Type
        lstrFieldNames(8) = Constants.UserBean.f_CreatedAt
        lstrFieldNames(9) = "IS_InstitutionClient"
        lstrFieldNames(10) = "ParticipantCode"
        lstrFieldNames(11) = "OFSCategory"
        lstrFieldNames(12) = "OFSCPCode"
        lstrFieldNames(13) = "OFSCustodianCode"


        lstrFieldValues(1) = Utilities.LocalDbUtility.GetSQLNumericValue(pstrValues(0))
        lstrFieldValues(2) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(1))
        lstrFieldValues(3) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(2))
        lstrFieldValues(4) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(3))
        lstrFieldValues(5) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(4))
        lstrFieldValues(6) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(5))
        lstrFieldValues(7) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(6))
        lstrFieldValues(8) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(7))
        lstrFieldValues(9) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(8))
        lstrFieldValues(10) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(9))
        lstrFieldValues(11) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(10))
        lstrFieldValues(12) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(11))
        lstrFieldValues(13) = Utilities.LocalDbUtility.GetSQLStringValue(pstrValues(12))

        ' Besides the field count of 13, passes 1, the slot that holds f_Id in both arrays.
        Return Utilities.LocalDbUtility.GetUpdateQuery("Users.txt", lstrFieldNames, lstrFieldValues, 1, USERS.size, True)

    End Function

    ''' <summary>
    '''  function to delete all the users from the textfile..
    ''' </summary>
    Public Shared Sub ClearAllUsers()
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim myConnection As New OleDb.OleDbConnection
        Try
            If DoseFileExists() Then
                ' Jet text driver: Data Source is the folder, each file in it is a table, HDR=YES
                ' makes the first line the column names and FMT=Delimited splits fields on commas.
                myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")

                myConnection.Open()
                objCommand = myConnection.CreateCommand()
                objCommand.CommandText = "Delete from Users.txt"

                objCommand.ExecuteNonQuery()
                ' Reached only when the delete did not throw, so the shared sub-user ids are kept
                ' when clearing fails.
                mobjUserLoginDetails.SubUserIds = Nothing
            End If
        Catch ex As Exception
            ' Failures are logged and not rethrown, so callers cannot tell whether the file was
            ' emptied.
            Logger.WriteLog("Error while Clearing Users.txt")
        Finally
            If Not (myConnection Is Nothing) Then
                myConnection.Close()
                myConnection = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' This functions return whether the login user has sub users
    ''' </summary>
    ''' <returns>True/False after filling Array List with all UserdetailsFields</returns>
    ''' <remarks></remarks>
    Public Function CheckForUsersWithOwnerId() As Boolean
        ' Returns True when at least one row was read by the first pass of GetDataFromFile; as a
        ' side effect this instance's sub-user lists are filled.
        Return GetDataFromFile()
    End Function
    ''' <summary>
    ''' This functions fills the ArrayList with the Userdetails
    ''' </summary>
    Private Function GetDataFromFile() As Boolean

        ' Becomes True on the first row accepted by the query pass and is what the method returns,
        ' including from both catch blocks.
        Dim lblnDataRetrieved As Boolean = False
        Dim lblnReturnValue As Boolean
        Dim objUsdRow As DataRow
        Dim lstrErrorDetails As ArrayList
        Dim mobjSubUser As Utilities.UserDetails
        Dim myConnection As OleDb.OleDbConnection = Nothing
        Dim dadapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim download_data As New System.Data.DataTable
        ' Collects the ids of rows that came back from the driver without a login id or back
        ' office id, so the raw-file pass below can rebuild them.
        lstrErrorDetails = New ArrayList
        If DoseFileExists() Then
            ' Top 100 limits the query pass to the first 100 rows of the file, so larger files are
            ' only partly loaded.
            Dim strQueryUsersWithOwnerID As String = "Select Top 100 UsId,USLoginid,USBackOfficeId,USFirstName,USLastName,USStatus,USType,USCreatedAt,IS_InstitutionClient,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt"


            Try
                myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                dadapter = New System.Data.OleDb.OleDbDataAdapter(strQueryUsersWithOwnerID, myConnection)
                ' Fill opens the connection itself and closes it again, so no explicit Open is
                ' needed here.
                dadapter.Fill(download_data)

                For lintCounter As Integer = 0 To download_data.Rows.Count - 1
                    Try
                        objUsdRow = download_data.Rows(lintCounter)
                        mobjSubUser = New Utilities.UserDetails
                        mobjSubUser.UserId = objUsdRow(USERS.USId)

                        ' A missing login id records the user id and throws into the per-row catch
                        ' below, which skips the rest of this row and moves to the next; the id is
                        ' recorded once, so the raw-file pass rebuilds that user only once.
                        If Not objUsdRow(USERS.USLoginId) Is DBNull.Value Then
                            mobjSubUser.LoginId = objUsdRow(USERS.USLoginId)
                        Else
                            If lstrErrorDetails.Contains(mobjSubUser.UserId) = False Then
                                lstrErrorDetails.Add(mobjSubUser.UserId)
                                Throw New Exception("Intenitionally raised to continue the loop :)")
                            End If
                        End If

                        If Not objUsdRow(USERS.USBackOfficeID) Is DBNull.Value Then
                            mobjSubUser.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(objUsdRow(USERS.USBackOfficeID))
                        Else
                            If lstrErrorDetails.Contains(mobjSubUser.UserId) = False Then
                                lstrErrorDetails.Add(mobjSubUser.UserId)
                                Throw New Exception("Intenitionally raised to continue the loop :)")
                            End If
                        End If
                        ' Unlike the login and back office ids, the names and OFS fields go
                        ' through GetStringValue and do not cause the row to be skipped.
                        mobjSubUser.FirstName = Utilities.LocalDbUtility.GetStringValue(objUsdRow(USERS.USFirstName))
                        mobjSubUser.LastName = Utilities.LocalDbUtility.GetStringValue(objUsdRow(USERS.USLastName))
                        mobjSubUser.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(objUsdRow(USERS.OFSCategory))
                        mobjSubUser.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(objUsdRow(USERS.OFSCPCode))
                        mobjSubUser.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(objUsdRow(USERS.OFSCustodianCode))

                        ' ParticipantCode is read by column name and only set when the field holds
                        ' a value, leaving the UserDetails default otherwise.
                        If objUsdRow("ParticipantCode") IsNot Nothing AndAlso objUsdRow("ParticipantCode") IsNot DBNull.Value Then
                            mobjSubUser.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(objUsdRow("ParticipantCode"))
                        End If
                        ' The ids are stored as strings through CStr, so callers comparing against
                        ' these lists must use string values.
                        mobjSubUsersIds.Add(CStr(objUsdRow(USERS.USId)))
                        mobjSubUsersBackOfficeIds.Add(CStr(objUsdRow(USERS.USBackOfficeID)))
                        mobjSubUsersLoginIds.Add(CStr(objUsdRow(USERS.USLoginId)))
                        mobjSubUsersSmartDetailWithName.Add(mobjSubUser)
                        ' The flag must equal "Y" exactly for the user to be counted as an
                        ' institutional client; any other value, null or missing leaves the user
                        ' out.
                        If objUsdRow("IS_InstitutionClient") IsNot Nothing AndAlso objUsdRow("IS_InstitutionClient") IsNot DBNull.Value AndAlso objUsdRow("IS_InstitutionClient") = "Y" Then
                            mobjInstrumentClients.Add(mobjSubUser)
                        End If
                        lblnDataRetrieved = True
                    Catch ex As Exception
                        ' Ends the deliberate skip from a missing id as well as any other per-row
                        ' failure; only an empty line is logged, and the loop carries on with the
                        ' next row.
                        Logger.WriteLog("")
                    End Try

                Next
                Dim strSkippedUsers As System.IO.StreamReader = Nothing

                Try
                    ' The raw-file pass runs only when some rows were skipped, reading Users.txt
                    ' line by line with a StreamReader instead of the driver.
                    If lstrErrorDetails.Count > 0 Then
                        strSkippedUsers = New System.IO.StreamReader(mstrFilePath + "\Users.txt")
                        Dim parts() As String
                        Dim lintUsId As String
                        While strSkippedUsers.Peek() <> -1
                            ' Fields are taken by splitting each line on commas, so quoted text
                            ' containing a comma would shift the later fields; the header line is
                            ' read too but its first field does not match any recorded id.
                            parts = strSkippedUsers.ReadLine().Split(","c)

                            lintUsId = parts(0)

                            ' Only lines whose first field is a recorded skipped id are rebuilt;
                            ' they are added to the same four lists, and to the institutional list
                            ' when the ninth field is "Y".
                            If lstrErrorDetails.Contains(lintUsId) Then
                                mobjSubUser = New Utilities.UserDetails
                                mobjSubUser.UserId = parts(0)
                                mobjSubUser.LoginId = parts(3)
                                mobjSubUser.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(parts(4))
                                mobjSubUser.FirstName = Utilities.LocalDbUtility.GetStringValue(parts(1))
                                mobjSubUser.LastName = Utilities.LocalDbUtility.GetStringValue(parts(2))
                                mobjSubUser.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(parts(10))
                                mobjSubUser.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(parts(11))
                                mobjSubUser.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(parts(12))
                                If Not (parts.Length - 1 < 9) Then
                                    mobjSubUser.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(parts(9))
                                End If

                                mobjSubUsersIds.Add(CStr(parts(0)))
                                mobjSubUsersBackOfficeIds.Add(CStr(parts(4)))
                                mobjSubUsersSmartDetailWithName.Add(mobjSubUser)
                                mobjSubUsersLoginIds.Add(CStr(parts(3)))

                                If parts.Length - 1 >= 8 AndAlso parts(8) = "Y" Then
                                    mobjInstrumentClients.Add(mobjSubUser)
                                End If
                            End If
                        End While
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error while fetching skipped users from the textfile.. " + ex.Message)
                    ' Returning here still runs this Finally, which closes the reader, and then
                    ' the outer Finally, which closes the connection; rows added so far stay in
                    ' the lists.
                    Return lblnDataRetrieved
                Finally
                    If strSkippedUsers IsNot Nothing Then
                        strSkippedUsers.Close()
                        strSkippedUsers = Nothing
                    End If
                End Try

            Catch ex As Exception
                Logger.WriteLog("Error while fetching users from the textfile.. " + ex.Message)
                Return lblnDataRetrieved
            Finally
                ' Runs on every exit, including the Returns in both catch blocks, so the
                ' connection and adapter are released whether or not reading failed.
                If Not myConnection Is Nothing Then
                    myConnection.Close()
                End If
                myConnection = Nothing
                If Not dadapter Is Nothing Then
                    dadapter.Dispose()
                End If
                If Not download_data Is Nothing Then
                    download_data = Nothing
                End If

            End Try
        End If
        ' Rows recovered only by the raw-file pass do not set the flag, so when every row was
        ' skipped and then rebuilt the lists are filled but False is returned; False is also
        ' returned when Users.txt is missing.
        Return lblnDataRetrieved
    End Function


    ''' <summary>
    ''' Prefix search against the file for each call: a user matches when the back office id, login
    ''' id, first name or last name starts with the typed text, ignoring case. The optional pair
    ''' filters on IS_InstitutionClient only when pblnCheckInstitutionalFlag is True, with
    ''' pblnSearch_InstitutionalClients choosing 'Y' or 'N'. Results are deduplicated, ordered by
    ''' back office id, raised through SearchedUsers and returned.
    ''' </summary>
    Public Function FetchUsersForSmartSearch(ByVal pstrCharactersPressed As String, Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As Utilities.UserDetails()

        Dim objCommand As System.Data.OleDb.OleDbCommand = Nothing
        Dim dadapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim download_data As New DataSet
        Dim objUsdRow As DataRow
        Dim larySubUserBean As New ArrayList
        Dim htblSubUsers As New Hashtable
        Dim mobjSubUser As Utilities.UserDetails
        Dim strQuery As New System.Text.StringBuilder
        If DoseFileExists() Then
            ' Each of the four Selects returns the same nine columns in the same order, which
            ' UNION requires and which the positional reads of the row below rely on.
            strQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where UCASE(UsBackOfficeId) like ? ")

            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    strQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    strQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            ' UNION drops rows that are identical across the branches, so a user matching on
            ' several fields is returned once by the driver.
            strQuery.Append(" Union ")

            strQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where UCASE(USLOGINID) like ? ")

            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    strQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    strQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            strQuery.Append(" Union ")

            strQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where UCASE(UsFirstName) like ? ")

            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    strQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    strQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            strQuery.Append(" Union ")

            strQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where  UCASE(USLastName) like ? ")

            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    strQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    strQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            strQuery.Append(" ORDER BY USBackOfficeid ")
            Try
                ' Assigns the instance field, not a local, so the connection is shared with
                ' nothing else but is closed and cleared in Finally.
                myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                dadapter = New System.Data.OleDb.OleDbDataAdapter(strQuery.ToString, myConnection)
                ' OLE DB placeholders are positional, so four values are added in the order of the
                ' four ? marks, all with the same text; for "ab" each becomes "AB%", matching
                ' values that start with AB after UCASE, and an empty input becomes "%", which
                ' matches every non-null value.
                For lintParameter As Integer = 1 To 4
                    dadapter.SelectCommand.Parameters.AddWithValue("?", pstrCharactersPressed.ToUpper + "%")
                Next
                dadapter.Fill(download_data, "Users")
                For lintCounter As Integer = 0 To download_data.Tables(0).Rows.Count - 1
                    objUsdRow = download_data.Tables(0).Rows(lintCounter)
                    mobjSubUser = New Utilities.UserDetails
                    mobjSubUser.UserId = objUsdRow(0)
                    mobjSubUser.LoginId = objUsdRow(1)
                    mobjSubUser.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(objUsdRow(2))
                    mobjSubUser.FirstName = Utilities.LocalDbUtility.GetStringValue(objUsdRow(3))
                    mobjSubUser.LastName = Utilities.LocalDbUtility.GetStringValue(objUsdRow(4))
                    mobjSubUser.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(objUsdRow(6))
                    mobjSubUser.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(objUsdRow(7))
                    mobjSubUser.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(objUsdRow(8))
                    If objUsdRow("ParticipantCode") IsNot Nothing AndAlso objUsdRow("ParticipantCode") IsNot DBNull.Value Then
                        mobjSubUser.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(objUsdRow("ParticipantCode"))
                    End If
                    ' A second guard against repeats: rows whose UserDetails.ToString text is
                    ' equal count as one, and the first one in back office id order is kept.
                    If htblSubUsers.Contains(mobjSubUser.ToString) = False Then
                        htblSubUsers.Add(mobjSubUser.ToString, mobjSubUser)
                        larySubUserBean.Add(mobjSubUser)
                    End If
                Next
                Dim lobjFound() As Utilities.UserDetails = larySubUserBean.ToArray(GetType(Utilities.UserDetails))
                ' The same array is raised to the SearchedUsers handlers and then returned, so
                ' both see the same objects.
                RaiseEvent SearchedUsers(lobjFound)
                Return lobjFound

            Catch ex As Exception
                ' Errors are logged and the method falls through to the final Return Nothing;
                ' SearchedUsers is not raised in that case.
                Logger.WriteLog("Error while fetching users from the textfile.. " + ex.Message)


            Finally

                If Not myConnection Is Nothing Then
                    myConnection.Close()
                End If
                myConnection = Nothing
                If Not dadapter Is Nothing Then
                    dadapter.Dispose()
                End If
                If Not download_data Is Nothing Then
                    download_data = Nothing
                End If
            End Try
        Else
            ' Declared with upper bound 0, this is a one-element array whose only entry is
            ' Nothing, returned when Users.txt does not exist; SearchedUsers is not raised.
            Dim larrUsers(0) As Utilities.UserDetails
            Return larrUsers
        End If
        ' Reached only after an exception, so a failed query returns Nothing rather than an empty
        ' array.
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the highest value of the id column, or 0 when the file is missing, holds no data
    ''' rows (MAX gives DBNull) or the query fails.
    ''' </summary>
    Public Shared Function GetMAXUserIdUnderThisOwner() As Long
        Dim strSQL As New StringBuilder
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim myConnection As System.Data.OleDb.OleDbConnection
        Dim objResult As Object
        Dim strMaxUserId As String
        myConnection = Nothing
        If DoseFileExists() Then
            Try
                ' For a folder containing Users.txt, this builds SELECT MAX(<id column>) FROM
                ' Users.txt, with the column name taken from Constants.UserBean.f_Id.
                strSQL.Append("SELECT MAX(").Append(Constants.UserBean.f_Id).Append(") FROM ").Append("Users.txt")
                myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                myConnection.Open()
                objCommand = myConnection.CreateCommand()
                objCommand.CommandText = strSQL.ToString()
                objResult = objCommand.ExecuteScalar()

                If objResult Is DBNull.Value Then
                    strMaxUserId = CStr(0)
                Else
                    strMaxUserId = CStr(objResult)
                End If

            Catch ex As Exception
                strMaxUserId = CStr(0)
            Finally
                If Not (myConnection Is Nothing) Then
                    myConnection.Close()
                    myConnection = Nothing
                End If
            End Try
            ' The result goes through a string and then Long.Parse after the Try, so only numeric
            ' results are expected here.
            Return Long.Parse(strMaxUserId)
        Else
            Return 0

        End If
    End Function
    ''' <summary>
    ''' Counts the data rows of Users.txt; because HDR=YES the header line is not counted. Returns 0
    ''' when the file is missing or the query fails, which FillUserCollection relies on for its
    ''' early exits.
    ''' </summary>
    Public Shared Function GetMAXUserCountInUserFile() As Long
        Dim strSQL As New StringBuilder
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim myConnection As System.Data.OleDb.OleDbConnection
        Dim objResult As Object
        Dim strMaxUserCount As String
        myConnection = Nothing
        If DoseFileExists() Then
            Try
                strSQL.Append("SELECT COUNT(*) FROM ").Append("Users.txt")
                myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                myConnection.Open()
                objCommand = myConnection.CreateCommand()
                objCommand.CommandText = strSQL.ToString()
                objResult = objCommand.ExecuteScalar()

                If objResult Is DBNull.Value Then
                    strMaxUserCount = CStr(0)
                Else
                    strMaxUserCount = CStr(objResult)
                End If

            Catch ex As Exception
                strMaxUserCount = CStr(0)
            Finally
                If Not (myConnection Is Nothing) Then
                    myConnection.Close()
                    myConnection = Nothing
                End If
            End Try
            Return Long.Parse(strMaxUserCount)
        Else
            Return 0

        End If
    End Function
#Region " DATA CACHE FOR USER COLLECTION"

    'Current user count in collection
    Private mobjMaxUserInColl As Long

    ' collection holding the user and object from users file
    Public dctUserColl As Dictionary(Of Long, Utilities.UserDetails)

    ''' <summary>
    ''' Setting this stores the value and immediately tries to load the cache; the value acts as an
    ''' upper limit the file's row count must not exceed.
    ''' </summary>
    Public Property MaxUserInColl() As Long
        Get
            Return mobjMaxUserInColl
        End Get
        Set(ByVal value As Long)
            mobjMaxUserInColl = value
            FillUserCollection()
        End Set

    End Property

    ''' <summary>
    ''' Loads every row of Users.txt into dctUserColl keyed by user id. The MaxUserInColl setter
    ''' calls it with no arguments, so the institutional filter branch is not taken from there.
    ''' </summary>
    Private Sub FillUserCollection(Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False)

        Dim lstrSQL As String
        Dim lcodeSQL As New System.Text.StringBuilder
        Dim ldataComm As System.Data.OleDb.OleDbCommand
        Dim mdbconn As System.Data.OleDb.OleDbConnection
        Dim ldataRead As System.Data.OleDb.OleDbDataReader
        Dim lobjUserDetails As Utilities.UserDetails

        ' Skips loading when the file holds more rows than MaxUserInColl: with 500 rows in the
        ' file, setting 400 loads nothing, while setting 500 or more loads them.
        If MaxUserInColl < GetMAXUserCountInUserFile() Then
            Return
        End If
        If dctUserColl Is Nothing Then
            dctUserColl = New Dictionary(Of Long, Utilities.UserDetails)
        End If
        ' Also skips loading when the cache already holds as many entries as the file has rows, so
        ' repeated sets of MaxUserInColl do not reread the file.
        If dctUserColl.Count = GetMAXUserCountInUserFile() Then
            Return
        End If
        If DoseFileExists() Then

            lcodeSQL.Append("Select USID, USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt ")

            If pblnCheckInstitutionalFlag Then

                lcodeSQL.Append(" where ( ")
                If pblnSearch_InstitutionalClients Then
                    lcodeSQL.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    lcodeSQL.Append(" and  IS_InstitutionClient = 'N' ")
                End If
                lcodeSQL.Append(" ) ")
            End If

            lstrSQL = lcodeSQL.ToString

            If lstrSQL.Trim.Length > 0 Then

                mdbconn = Nothing
                ldataComm = Nothing
                ldataRead = Nothing

                Try
                    mdbconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                    mdbconn.Open()

                    ldataComm = mdbconn.CreateCommand
                    ldataComm.CommandText = lstrSQL

                    ldataRead = ldataComm.ExecuteReader
                    Do While ldataRead.Read

                        lobjUserDetails = New Utilities.UserDetails

                        Try
                            lobjUserDetails.UserId = ldataRead(0)
                            lobjUserDetails.LoginId = ldataRead(1)
                            lobjUserDetails.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(ldataRead(2))
                            lobjUserDetails.FirstName = Utilities.LocalDbUtility.GetStringValue(ldataRead(3))
                            lobjUserDetails.LastName = Utilities.LocalDbUtility.GetStringValue(ldataRead(4))
                            lobjUserDetails.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(ldataRead(6))
                            lobjUserDetails.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(ldataRead(7))
                            lobjUserDetails.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(ldataRead(8))
                            If ldataRead("ParticipantCode") IsNot Nothing AndAlso ldataRead("ParticipantCode") IsNot DBNull.Value Then
                                lobjUserDetails.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(ldataRead("ParticipantCode"))
                            End If
                            ' Keys are the id converted to Long; a repeated id makes Add throw,
                            ' and the empty catch drops that row, so an existing entry is kept and
                            ' a reload adds only ids not yet cached.
                            dctUserColl.Add(CLng(lobjUserDetails.UserId), lobjUserDetails)
                        Catch ex As Exception

                        End Try

                    Loop

                Catch ex As Exception
                    ' Errors are logged except for the message raised by a thread abort, which is
                    ' left out of the log.
                    If ex.Message.ToString <> "Thread was being aborted" Then
                        Logger.WriteLog("Error while fetching users from the textfile.. " + ex.Message)
                    End If
                Finally
                    If Not ldataRead Is Nothing Then
                        ldataRead.Close()
                    End If
                    If Not mdbconn Is Nothing Then
                        mdbconn.Close()
                    End If
                    If Not ldataComm Is Nothing Then
                        ldataComm = Nothing
                    End If

                End Try
            End If

        End If

    End Sub
    Public Function FetchUsersForLinq(ByVal pstrCharactersPressed As String, Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As Utilities.UserDetails()

        Dim lcodeSQL As New System.Text.StringBuilder
        Dim lobjUserDetails As Utilities.UserDetails
        ' An upper bound of -1 makes a zero-length array, so callers get an empty array rather
        ' than Nothing when there is no cache or no match.
        Dim larr As Utilities.UserDetails() = New Utilities.UserDetails(-1) {}
        Dim lobjUserCol As ArrayList

        If dctUserColl IsNot Nothing Then

            ' Searches only the in-memory cache, so the result is empty until MaxUserInColl has
            ' loaded it. Back office id is not matched, and the institutional arguments are not
            ' applied. Like follows the file's Option Compare setting, and ?, # and [ in the input
            ' act as pattern characters. The SearchBy settings choose the fields matched.
            lobjUserCol = New ArrayList((From lcls In dctUserColl Where (SearchByLoginId AndAlso lcls.Value.LoginId Like pstrCharactersPressed + "*") Or
                                                    (SearchByFirstName AndAlso lcls.Value.FirstName Like pstrCharactersPressed + "*") Or
                                                    (SearchByLastName AndAlso lcls.Value.LastName Like pstrCharactersPressed + "*") Select lcls.Value).ToList())
            If lobjUserCol.Count > 0 Then
                larr = lobjUserCol.ToArray(GetType(Utilities.UserDetails))
            End If
        End If

        ' Raised on every call, with the empty array too, so pickers clear their list when nothing
        ' matches.
        RaiseEvent SearchedUsers(larr)
        Return larr

    End Function
    ''' <summary>
    ''' The user whose back office id equals the given one, ignoring case: from the loaded cache
    ''' when it holds the user, else from Users.txt. Nothing when no user has it or on error.
    ''' </summary>
    Public Function GetDataWithBackOfficeId(ByVal pstrBackOfficeId As String) As Utilities.UserDetails
        ' Trimmed and upper-cased once here and used both for the cache comparison and as the
        ' query parameter, which is compared against UCASE of the column.
        Dim lstrBackOfficeId As String = pstrBackOfficeId.Trim.ToUpper
        ' The cache scan is linear over every cached user; entries with no back office id are
        ' passed over.
        If dctUserColl IsNot Nothing Then
            For Each lobjCached As Utilities.UserDetails In dctUserColl.Values
                If lobjCached.BackOfficeId IsNot Nothing AndAlso lobjCached.BackOfficeId.Trim.ToUpper = lstrBackOfficeId Then Return lobjCached
            Next
        End If
        If Not DoseFileExists() Then Return Nothing
        Try
            Using lobjConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                lobjConnection.Open()
                Dim lcomm As System.Data.OleDb.OleDbCommand = lobjConnection.CreateCommand()
                lcomm.CommandText = "Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt where UCASE( UsBackOfficeId ) = ?"
                lcomm.Parameters.AddWithValue("?", lstrBackOfficeId)
                Using lobjReader As System.Data.OleDb.OleDbDataReader = lcomm.ExecuteReader
                    ' Only the first matching row is used; when no row matches, Nothing is
                    ' returned and the Using blocks close the reader and connection.
                    If Not lobjReader.Read Then Return Nothing
                    Dim lobjUser As New Utilities.UserDetails
                    lobjUser.UserId = lobjReader(0)
                    lobjUser.LoginId = lobjReader(1)
                    lobjUser.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(lobjReader(2))
                    lobjUser.FirstName = Utilities.LocalDbUtility.GetStringValue(lobjReader(3))
                    lobjUser.LastName = Utilities.LocalDbUtility.GetStringValue(lobjReader(4))
                    lobjUser.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(lobjReader(5))
                    lobjUser.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(lobjReader(6))
                    lobjUser.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(lobjReader(7))
                    lobjUser.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(lobjReader(8))
                    Return lobjUser
                End Using
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in GetDataWithBackOfficeId : " + ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the id of the user whose back office id matches the input after trimming and
    ''' ignoring case, or an empty string when Users.txt is missing or the query fails.
    ''' </summary>
    Public Shared Function GetUserId(ByVal pstrUserBackOfficeId As String) As String

        Dim str As String
        Dim lcomm As System.Data.OleDb.OleDbCommand
        Dim myConnection As System.Data.OleDb.OleDbConnection = Nothing
        If DoseFileExists() Then
            Dim strQuery As String = "Select Usid From Users.txt where UCASE( UsBackOfficeId ) = ?"
            Try
                myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\" + ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                myConnection.Open()

                lcomm = myConnection.CreateCommand()
                lcomm.CommandText = strQuery
                lcomm.Parameters.AddWithValue("?", pstrUserBackOfficeId.Trim.ToUpper)
                ' ExecuteScalar yields the first column of the first matching row; when no row
                ' matches it yields Nothing, so the method returns Nothing rather than an empty
                ' string.
                str = lcomm.ExecuteScalar

            Catch ex As Exception
                str = ""
            Finally
                If Not myConnection Is Nothing Then
                    myConnection.Close()
                    myConnection = Nothing
                End If
            End Try
        Else
            Return ""

        End If
        Return str
    End Function
#End Region
End Class
