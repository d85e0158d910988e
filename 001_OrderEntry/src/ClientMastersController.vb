' Loads the downloaded Users.txt for the logged-in user through the Jet OLE DB text driver and
' turns its rows into ClientMastersInfo objects held in a ClientMastersHash keyed by USID. The
' constructor sets the shared folder path, fills the shared status and type name arrays, and then
' loads. The shared query methods rely on that state, because the file stores status and type as
' numeric codes that become names by indexing these arrays. GetClientMastersInfo replaces the
' shared collection, while the search and column queries build fresh results. A missing file shows
' a message, and any failure yields Nothing.
Imports System.Data.OleDb
Imports Constants
Imports Infrastructure
Imports CommonDialog
''' <summary>
''' Manages basic operations on Users.txt file from data access layer.
''' </summary>
Public Class ClientMastersController
#Region "KEY VARIABLES"
    Private mlngUserID As Long
    Private Shared mstrUserTypeArray As String() 'Array of User Types
    Private Shared mstrUserStatusArray As String() 'Array of User Status
    ''' <summary>
    ''' This is the folder holding Users.txt, formed from the startup path plus the logged-in user's
    ''' ID. Jet's text driver takes this folder as its data source and the file name as the table.
    ''' </summary>
    Private Shared mstrFilePath As String
    ''' <summary>
    ''' Each call to GetClientMastersInfo replaces this whenever the file exists. It is set to
    ''' Nothing after a load error.
    ''' </summary>
    Public Shared mobjClientMastersCollection As ClientMastersHash
#End Region

#Region "CONSTRUCTOR"
    ''' <summary>
    ''' The order below matters because GetClientMastersInfo needs both the path and the name
    ''' arrays. Every new instance resets this shared state for all callers.
    ''' </summary>
    Public Sub New(ByVal plngUserID As Long)

        mlngUserID = plngUserID

        mstrFilePath = Application.StartupPath + "\" + CStr(gobjUtilityLoginDetails.UserId)
        LoadStatusNames()
        LoadTypeNames()
        GetClientMastersInfo()
    End Sub
#End Region

#Region "FILL COMBOBOXES"
    Private Sub LoadStatusNames()
        ' ReDim takes the upper bound, so this makes NO_OF_USER_STATUS + 2 slots starting at 0.
        ' Each status code constant is its own index, and slots without a name stay Nothing.
        ReDim mstrUserStatusArray(UserBean.NO_OF_USER_STATUS + 1)
        mstrUserStatusArray(UserBean.USER_Status_Active) = "ACTIVE"
        mstrUserStatusArray(UserBean.USER_Status_InActive) = "IN ACTIVE"
        mstrUserStatusArray(UserBean.USER_Status_Suspended) = "SUSPENDED"
    End Sub
    Private Sub LoadTypeNames()
        ' An upper bound of 12 gives 13 slots, 0 to 12, but only the five type codes below get
        ' names. A stored code with no name yields Nothing, and a code above 12 throws when
        ' indexed.
        ReDim mstrUserTypeArray(12)
        mstrUserTypeArray(UserBean.USER_TYPE_NORMAL) = "NORMAL USER"
        mstrUserTypeArray(UserBean.USER_TYPE_EMPLOYEE) = "EMPLOYEE"
        mstrUserTypeArray(UserBean.USER_TYPE_ADMINISTRATOR) = "ADMIN"
        mstrUserTypeArray(UserBean.USER_TYPE_NRI) = "NRI"
        mstrUserTypeArray(UserBean.USER_TYPE_PROFILE) = "PROFILE"
    End Sub
#End Region

#Region "Get USSTATUS value"
    'Converts USSTATUS From Name To Numeric Value
    Private Shared Function GetUSstatusValue(ByVal pstrUSstatusName As String) As String
        ' Reverse lookup that scans the status names case-insensitively and returns the first
        ' matching index as text. For example, "active" gives the index stored for "ACTIVE". Empty
        ' or Nothing input, no match, or any exception, such as the array not yet being filled,
        ' all give an empty string.
        Dim i As Integer
        Try
            If pstrUSstatusName <> String.Empty Then
                For i = 0 To mstrUserStatusArray.Length - 1
                    If UCase(mstrUserStatusArray(i)) = UCase(pstrUSstatusName) Then
                        Return CStr(i)
                    End If
                Next
                Return String.Empty
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
#End Region

#Region "Get USTYPE value"
    'Converts USTYPE From Name To Numeric Value
    Private Shared Function GetUSTypeValue(ByVal pstrUSTypeName As String) As String
        ' Same reverse lookup over the type names. An unknown name gives an empty string, which
        ' turns the matching search filter into just "%".
        Dim i As Integer
        Try
            If pstrUSTypeName <> String.Empty Then
                For i = 0 To mstrUserTypeArray.Length - 1
                    If UCase(mstrUserTypeArray(i)) = UCase(pstrUSTypeName) Then
                        Return CStr(i)
                    End If
                Next
                Return String.Empty
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
#End Region

#Region "Check Does file exists"
    'Checks Users.txt file exists or not
    Private Shared Function DoseFileExists() As Boolean
        ' Each query method checks this first, so a missing file produces a user message rather
        ' than a driver error.
        If System.IO.File.Exists(mstrFilePath + "/Users.txt") Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Get ClientMaster Info"
    ''' <summary>
    ''' Rebuilds the shared collection from every row of Users.txt and returns it. Null columns
    ''' leave the ClientMastersInfo defaults in place. A row whose USID is already present is
    ''' dropped, so the first row for an ID wins. When the file is missing, the previous shared
    ''' collection is left untouched, yet Nothing is returned.
    ''' </summary>
    Public Shared Function GetClientMastersInfo() As ClientMastersHash
        Dim objOleDbConnection As OleDbConnection = Nothing
        Dim objOleDbCommand As OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader = Nothing
        Dim strQuery As String
        Dim objClientMasters As ClientMastersInfo
        Try
            If DoseFileExists() Then
                If Not mobjClientMastersCollection Is Nothing Then
                    mobjClientMastersCollection = Nothing
                    mobjClientMastersCollection = New ClientMastersHash
                Else
                    mobjClientMastersCollection = New ClientMastersHash
                End If

                ' HDR=YES makes the first line of the file supply the column names matched by the
                ' UserBean field constants. FMT=Delimited parses the remaining lines as delimited
                ' text.
                objOleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                objOleDbConnection.Open()
                objOleDbCommand = objOleDbConnection.CreateCommand()
                strQuery = "Select * from Users.txt"
                objOleDbCommand.CommandText = strQuery
                objOleDbDataReader = objOleDbCommand.ExecuteReader()
                If Not objOleDbDataReader Is Nothing Then
                    Do While objOleDbDataReader.Read()
                        objClientMasters = New ClientMastersInfo
                        ' A row with no ID leaves USID at 0, so only the first such row is kept.
                        If objOleDbDataReader(UserBean.f_Id) IsNot DBNull.Value Then
                            objClientMasters.USID = CInt(objOleDbDataReader(UserBean.f_Id))
                        End If

                        If objOleDbDataReader(UserBean.f_LoginId) IsNot DBNull.Value Then
                            objClientMasters.USLoginID = CStr(objOleDbDataReader(UserBean.f_LoginId))
                        End If

                        If objOleDbDataReader(UserBean.f_BackOfficeId) IsNot DBNull.Value Then
                            objClientMasters.USBackOfficeID = CStr(objOleDbDataReader(UserBean.f_BackOfficeId))
                        End If

                        If objOleDbDataReader(UserBean.f_FirstName) IsNot DBNull.Value Then
                            objClientMasters.FirstName = CStr(objOleDbDataReader(UserBean.f_FirstName))
                        End If

                        If objOleDbDataReader(UserBean.f_LastName) IsNot DBNull.Value Then
                            objClientMasters.LastName = CStr(objOleDbDataReader(UserBean.f_LastName))
                        End If

                        If objOleDbDataReader(UserBean.f_Status) IsNot DBNull.Value Then
                            ' The stored code indexes the name array directly. A code outside its
                            ' bounds throws, which aborts the whole load and clears the shared
                            ' collection in the catch.
                            objClientMasters.USstatus = mstrUserStatusArray(CInt(objOleDbDataReader(UserBean.f_Status)))
                        End If

                        If objOleDbDataReader(UserBean.f_Type) IsNot DBNull.Value Then
                            objClientMasters.USType = mstrUserTypeArray(CInt(objOleDbDataReader(UserBean.f_Type)))
                        End If

                        If objOleDbDataReader(UserBean.f_CreatedAt) IsNot DBNull.Value Then
                            objClientMasters.USCreatedAt = CStr(objOleDbDataReader(UserBean.f_CreatedAt))
                        End If

                        If Not mobjClientMastersCollection.ContainsKey(objClientMasters.USID) Then
                            mobjClientMastersCollection.Add(objClientMasters.USID, objClientMasters)
                        End If
                    Loop
                End If
                ' The Finally block still closes the connection and reader before this value
                ' reaches the caller.
                Return mobjClientMastersCollection
            Else
                MyMessage.Show("Please Download The Users First.", gstrMyTitle, "View Client Master.", CustomDialogIcons.Information)
                Return Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ClientMasterForm forFunction GetClientMastersInfo: " & ex.Message)
            mobjClientMastersCollection = Nothing
        Finally
            If Not objOleDbConnection Is Nothing Then
                objOleDbConnection.Close()
                objOleDbConnection = Nothing
            End If
            If Not objOleDbDataReader Is Nothing Then
                objOleDbDataReader.Close()
                objOleDbDataReader = Nothing
            End If
            objOleDbCommand = Nothing
        End Try
        ' Reached after a logged error. The collection has been cleared, so it returns Nothing.
        Return mobjClientMastersCollection
    End Function
#End Region

#Region "Get Column Name Details"

    ''' <summary>
    ''' Returns the distinct non-null values of one column in ascending order, as strings. Status
    ''' and type columns are deduplicated and sorted by their stored codes and only then turned into
    ''' names, so their order follows the codes, not the names.
    ''' </summary>
    Public Shared Function GetColumnDetailsInArray(ByVal pstrColumnName As String) As String()
        Dim objOleDbConnection As OleDbConnection = Nothing
        Dim objOleDbCommand As OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader = Nothing
        Dim lstrColuDetails As String() = Nothing
        Dim lArrListToStoreColumnsDetails As ArrayList
        Dim strQuery As String
        Try
            If DoseFileExists() Then

                ' The column name is joined into the SQL text because identifiers cannot be passed
                ' as parameters, so only word characters (letters, digits and underscore) are
                ' accepted. The ArgumentException is caught below and logged, and the method
                ' returns Nothing.
                If pstrColumnName Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(pstrColumnName, "^\w+$") Then
                    Throw New ArgumentException("Invalid column name: " & pstrColumnName)
                End If

                ' For example, the name Login gives "Select DISTINCT Login from Users.txt ORDER BY
                ' Login asc".
                strQuery = "Select  DISTINCT " + pstrColumnName + " from Users.txt ORDER BY " + pstrColumnName + " asc"
                objOleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                objOleDbConnection.Open()
                objOleDbCommand = objOleDbConnection.CreateCommand()
                objOleDbCommand.CommandType = CommandType.Text
                objOleDbCommand.CommandText = strQuery
                objOleDbDataReader = objOleDbCommand.ExecuteReader()

                lArrListToStoreColumnsDetails = New ArrayList
                Do While objOleDbDataReader.Read

                    If objOleDbDataReader(pstrColumnName) IsNot DBNull.Value Then
                        ' These comparisons ignore case, so any casing of the status or type field
                        ' name still gets the code-to-name translation.
                        If UCase(pstrColumnName) = UCase(UserBean.f_Status) Then
                            lArrListToStoreColumnsDetails.Add(mstrUserStatusArray(CInt(objOleDbDataReader(pstrColumnName))))
                        ElseIf UCase(pstrColumnName) = UCase(UserBean.f_Type) Then
                            lArrListToStoreColumnsDetails.Add(mstrUserTypeArray(CInt(objOleDbDataReader(pstrColumnName))))
                        Else
                            lArrListToStoreColumnsDetails.Add(CStr(objOleDbDataReader(pstrColumnName)))
                        End If
                    End If
                Loop
                ' With no rows this gives an empty String array, not Nothing, so callers can tell
                ' "no values" apart from an error.
                lstrColuDetails = CType(lArrListToStoreColumnsDetails.ToArray(GetType(String)), String())
                Return lstrColuDetails
            Else
                MyMessage.Show("Please Download The Users First.", gstrMyTitle, "View Client Master.", CustomDialogIcons.Information)
                Return Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ClientMasterForm forFunction GetColumnDetailsInArray: " & ex.Message)
        Finally
            If Not objOleDbConnection Is Nothing Then
                objOleDbConnection.Close()
                objOleDbConnection = Nothing
            End If
            If Not objOleDbDataReader Is Nothing Then
                objOleDbDataReader.Close()
                objOleDbDataReader = Nothing
            End If

            objOleDbCommand = Nothing
        End Try
        Return lstrColuDetails
    End Function

#End Region

#Region "Search ClientMaster"
    ''' <summary>
    ''' Runs a prefix search over Users.txt in which each non-blank argument adds one "column starts
    ''' with this text" condition, and all conditions must hold. The result is a new
    ''' ClientMastersHash mapped the same way as in GetClientMastersInfo, and the shared collection
    ''' is not touched. With every argument blank, all rows are returned.
    ''' </summary>
    Public Shared Function SearchClientMaster(ByVal pstrLoginId As String, ByVal pstrBackofficeId As String, ByVal pstrFirstName As String, _
                                              ByVal pstrLastName As String, ByVal pstrUSstatus As String, ByVal pstrUSType As String, _
                                              ByVal pstrUSCreatedAt As String) As ClientMastersHash
        Dim strQuery As New System.Text.StringBuilder
        Dim lstParameterValues As New List(Of String)
        Dim objOleDbConnection As OleDbConnection = Nothing
        Dim objOleDbCommand As OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader = Nothing
        Dim objClientMastersCollectionReturn As ClientMastersHash = Nothing
        Dim objUserBeanInfo As ClientMastersInfo
        Try

            If DoseFileExists() Then

                strQuery.Append("SELECT *  FROM Users.txt ")
                ' This condition is always true and lets every optional filter below begin with
                ' AND, whichever of them are present.
                strQuery.Append(" WHERE 1 = 1 ")

                ' Blank means Nothing, empty or whitespace only. The test trims but the value sent
                ' does not, so " ab" searches for a leading space.
                If pstrLoginId IsNot Nothing AndAlso pstrLoginId.Trim.Length > 0 Then
                    ' Only the column name from UserBean goes into the SQL text, while the user's
                    ' text travels as a parameter value. For example, login "ab" and last name "k"
                    ' give two LIKE ? conditions bound to "ab%" and "k%".
                    strQuery.Append(" AND " & Constants.UserBean.f_LoginId & " LIKE ? ")
                    lstParameterValues.Add(pstrLoginId & "%")
                End If
                If pstrBackofficeId IsNot Nothing AndAlso pstrBackofficeId.Trim.Length > 0 Then
                    strQuery.Append(" AND " & Constants.UserBean.f_BackOfficeId & " LIKE ? ")
                    lstParameterValues.Add(pstrBackofficeId & "%")
                End If
                If pstrFirstName IsNot Nothing AndAlso pstrFirstName.Trim.Length > 0 Then
                    strQuery.Append(" AND " & Constants.UserBean.f_FirstName & " LIKE ? ")
                    lstParameterValues.Add(pstrFirstName & "%")
                End If
                If pstrLastName IsNot Nothing AndAlso pstrLastName.Trim.Length > 0 Then
                    strQuery.Append(" AND " & Constants.UserBean.f_LastName & " LIKE ? ")
                    lstParameterValues.Add(pstrLastName & "%")
                End If
                If pstrUSstatus IsNot Nothing AndAlso pstrUSstatus.Trim.Length > 0 Then
                    strQuery.Append(" AND " & Constants.UserBean.f_Status & " LIKE ? ")
                    ' The status name is converted back to its code first. An unknown name gives
                    ' an empty code, so the pattern is just "%".
                    lstParameterValues.Add(GetUSstatusValue(pstrUSstatus) & "%")
                End If
                If pstrUSType IsNot Nothing AndAlso pstrUSType.Trim.Length > 0 Then
                    strQuery.Append(" AND " & Constants.UserBean.f_Type & " LIKE ? ")
                    lstParameterValues.Add(GetUSTypeValue(pstrUSType) & "%")
                End If
                If pstrUSCreatedAt IsNot Nothing AndAlso pstrUSCreatedAt.Trim.Length > 0 Then
                    strQuery.Append(" AND " & Constants.UserBean.f_CreatedAt & " LIKE ? ")
                    lstParameterValues.Add(pstrUSCreatedAt & "%")
                End If

                objOleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                objOleDbConnection.Open()
                objOleDbCommand = objOleDbConnection.CreateCommand()
                objOleDbCommand.CommandType = CommandType.Text
                objOleDbCommand.CommandText = strQuery.ToString()
                ' OLE DB parameters are positional: the "?" name is ignored and values bind in the
                ' order added. That order is the order in which the conditions were appended, so
                ' any new or moved filter must keep both in step.
                For Each strParameterValue As String In lstParameterValues
                    objOleDbCommand.Parameters.AddWithValue("?", strParameterValue)
                Next
                objOleDbDataReader = objOleDbCommand.ExecuteReader()

                objClientMastersCollectionReturn = New ClientMastersHash
                Do While objOleDbDataReader.Read()
                    objUserBeanInfo = New ClientMastersInfo

                    If objOleDbDataReader(UserBean.f_Id) IsNot DBNull.Value Then
                        objUserBeanInfo.USID = CInt(objOleDbDataReader(UserBean.f_Id))
                    End If

                    If objOleDbDataReader(UserBean.f_LoginId) IsNot DBNull.Value Then
                        objUserBeanInfo.USLoginID = CStr(objOleDbDataReader(UserBean.f_LoginId))
                    End If

                    If objOleDbDataReader(UserBean.f_BackOfficeId) IsNot DBNull.Value Then
                        objUserBeanInfo.USBackOfficeID = CStr(objOleDbDataReader(UserBean.f_BackOfficeId))
                    End If

                    If objOleDbDataReader(UserBean.f_FirstName) IsNot DBNull.Value Then
                        objUserBeanInfo.FirstName = CStr(objOleDbDataReader(UserBean.f_FirstName))
                    End If

                    If objOleDbDataReader(UserBean.f_LastName) IsNot DBNull.Value Then
                        objUserBeanInfo.LastName = CStr(objOleDbDataReader(UserBean.f_LastName))
                    End If

                    ' A status or type code outside the name arrays throws here, and the whole
                    ' search then returns Nothing.
                    If objOleDbDataReader(UserBean.f_Status) IsNot DBNull.Value Then
                        objUserBeanInfo.USstatus = mstrUserStatusArray(CInt(objOleDbDataReader(UserBean.f_Status)))
                    End If

                    If objOleDbDataReader(UserBean.f_Type) IsNot DBNull.Value Then
                        objUserBeanInfo.USType = mstrUserTypeArray(CInt(objOleDbDataReader(UserBean.f_Type)))
                    End If

                    If objOleDbDataReader(UserBean.f_CreatedAt) IsNot DBNull.Value Then
                        objUserBeanInfo.USCreatedAt = CStr(objOleDbDataReader(UserBean.f_CreatedAt))
                    End If

                    ' As in the full load, a duplicate ID keeps the first matching row.
                    If Not objClientMastersCollectionReturn.ContainsKey(objUserBeanInfo.USID) Then
                        objClientMastersCollectionReturn.Add(objUserBeanInfo.USID, objUserBeanInfo)
                    End If

                Loop
                Return objClientMastersCollectionReturn
            Else
                MyMessage.Show("Please Download The Users First.", gstrMyTitle, "View Client Master.", CustomDialogIcons.Information)
                Return Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ClientMasterForm for Function SearchClientMaster: " & ex.Message)
            objClientMastersCollectionReturn = Nothing
        Finally
            If Not objOleDbConnection Is Nothing Then
                objOleDbConnection.Close()
                objOleDbConnection = Nothing
            End If
            If Not objOleDbDataReader Is Nothing Then
                objOleDbDataReader.Close()
                objOleDbDataReader = Nothing
            End If
            objOleDbCommand = Nothing
        End Try
        ' This is Nothing after a logged error.
        Return objClientMastersCollectionReturn
    End Function

#End Region

End Class
