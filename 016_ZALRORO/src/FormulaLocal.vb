' Keeps formula records in a FormulaMaster table of a per-user SQLite database. The constructor
' opens that database on the caller's connection, and the shared methods then add, edit, delete
' and list rows through it. Inserts take their Id from MaxId plus one and start the row-state
' counter at 1. Edits read the current counter with GetRowState and store it plus one. Listing
' returns only rows whose FMRowState is above zero, optionally narrowed to one back office. The
' shared methods catch their own exceptions and report failure by returning False, Nothing or a
' fallback number instead of throwing.
Imports Finisar.SQLite
Imports Infrastructure
Imports MultiLegMW
Imports Utilities.UtilitiesHelper
Imports Utilities.LocalDbUtilitySQL
Public Class FormulaLocal
    Private mlngUsId As Long
    Private mobjUserScreenFieldsConn As SQLiteConnection
    Private APPLICATION_STARTUP_PATH As String
    Private lstrTemp() As String
    Private mobjUtilityLoginDetails As UtilityLoginDetails
    ''' <summary>
    ''' Opens the user's screen-fields database onto the connection and writes it back through the
    ''' ByRef parameter, so the caller's variable holds the opened connection for the shared
    ''' methods. If opening throws, the failure is only logged and the write-back is skipped.
    ''' </summary>
    Sub New(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long)
        mlngUsId = plngUserIdForConnection
        mobjUserScreenFieldsConn = pobjConnection
        mobjUtilityLoginDetails = UtilityLoginDetails.GETInstance

        Try
            Utilities.LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            pobjConnection = mobjUserScreenFieldsConn
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
        End Try
    End Sub
#Region "Add,Delete , Edit"
    ''' <summary>
    ''' Rewrites an existing row from the given data and bumps its row-state counter. Returns False
    ''' when either argument is Nothing or anything throws, and True once the update has run.
    ''' </summary>
    Public Shared Function EditFormula(ByRef pobjConnection As SQLiteConnection, ByVal lobjFormulaData As MultiLegMW.FormulaData) As Boolean
        If pobjConnection IsNot Nothing AndAlso lobjFormulaData IsNot Nothing Then

            Dim lobjSQLiteCmd As SQLiteCommand
            Dim lstrQuery As String
            ' The arrays hold indexes 0 to 7, but only slots 1 to 7 are filled, matching the 1 and
            ' 7 passed to GetUpdateQuery. Slot 0 stays empty.
            Dim lstrFields(7) As String
            Dim lstrValues(7) As String
            Try
                lobjSQLiteCmd = pobjConnection.CreateCommand()

                lstrFields(1) = Constants.Formula.f_Id
                lstrFields(2) = Constants.Formula.f_UsBackOfficeid
                lstrFields(3) = Constants.Formula.f_Name
                lstrFields(4) = Constants.Formula.f_FormuLa
                lstrFields(5) = Constants.Formula.f_NoofleGs
                lstrFields(6) = Constants.Formula.f_LastUpdatedBy
                lstrFields(7) = Constants.Formula.f_RowState

                lstrValues(1) = lobjFormulaData.Id
                lstrValues(3) = GetSQLStringValue(lobjFormulaData.FormulaName)
                lstrValues(4) = GetSQLStringValue(lobjFormulaData.Formula)
                lstrValues(5) = lobjFormulaData.NoOfLegs
                lstrValues(6) = ""
                lstrValues(2) = GetSQLStringValue(lobjFormulaData.BackOfficeId)

                ' Adds one to the stored counter. For example, a row added with 1 and then edited
                ' twice ends at 3. If the lookup throws, GetRowState yields -1, so the value
                ' written here becomes 0.
                lstrValues(7) = GetRowState(pobjConnection, lobjFormulaData.Id) + 1

                lstrQuery = GetUpdateQuery("FormulaMaster", lstrFields, lstrValues, 1, 7, True)
                lobjSQLiteCmd.CommandText = lstrQuery
                lobjSQLiteCmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Debug.Write("Error in Edit Formulas" & ex.Message)
                Return False
            Finally
                lobjSQLiteCmd = Nothing
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Removes the row outright instead of lowering its row state. For an Integer, an Id of 0
    ''' equals Nothing, so it is refused and False is returned without running any SQL.
    ''' </summary>
    Public Shared Function DeleteFormula(ByRef pobjConnection As SQLiteConnection, ByVal lintFormulaId As Integer) As Boolean
        If pobjConnection IsNot Nothing AndAlso lintFormulaId <> Nothing Then
            Dim lstrDeleteQuery As String
            Dim lobjSQLiteCmd As SQLiteCommand
            Try
                Try
                    lobjSQLiteCmd = pobjConnection.CreateCommand()
                    lstrDeleteQuery = " DELETE FROM [FormulaMaster] WHERE " & _
                            Constants.Formula.f_Id & " = " & lintFormulaId & ";"

                    lobjSQLiteCmd.CommandText = lstrDeleteQuery
                    lobjSQLiteCmd.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    Debug.Write("Error in DeleteFormula" & ex.Message)
                    Return False
                End Try
            Finally
                lobjSQLiteCmd = Nothing
            End Try
        End If
        Return False

    End Function
    ''' <summary>
    ''' Inserts a new row with the next Id and a row state of 1. CreatedAt is taken from the local
    ''' clock at the moment of the call.
    ''' </summary>
    Public Shared Function ADDFormula(ByRef pobjConnection As SQLiteConnection, ByVal lobjFormulaData As MultiLegMW.FormulaData) As Boolean
        If pobjConnection IsNot Nothing AndAlso lobjFormulaData IsNot Nothing Then

            Dim lobjSQLiteCmd As SQLiteCommand
            Dim lstrQuery As String
            Dim lstrFields(8) As String
            Dim lstrValues(8) As String
            Try
                lobjSQLiteCmd = pobjConnection.CreateCommand()

                lstrFields(1) = Constants.Formula.f_Id
                lstrFields(3) = Constants.Formula.f_Name
                lstrFields(4) = Constants.Formula.f_FormuLa
                lstrFields(5) = Constants.Formula.f_NoofleGs
                lstrFields(6) = Constants.Formula.f_CreatedBy
                lstrFields(7) = Constants.Formula.f_CreatedAt
                lstrFields(2) = Constants.Formula.f_UsBackOfficeid
                lstrFields(8) = Constants.Formula.f_RowState

                ' MaxId counts only rows with a positive row state. For example, with live Ids 3
                ' and 5 the new Id is 6. With no such rows, MAX gives NULL, CInt fails inside
                ' MaxId, 0 comes back, and the new Id is 1.
                lstrValues(1) = MaxId(pobjConnection) + 1
                lstrValues(3) = GetSQLStringValue(lobjFormulaData.FormulaName)
                lstrValues(4) = GetSQLStringValue(lobjFormulaData.Formula)
                lstrValues(5) = lobjFormulaData.NoOfLegs
                lstrValues(6) = lobjFormulaData.CreatedBy
                lstrValues(7) = GetSQLDateValue(Date.Now)
                lstrValues(2) = GetSQLStringValue(lobjFormulaData.BackOfficeId)
                lstrValues(8) = 1
                ' 8 is the last filled index of both arrays, and slot 0 is left empty as in
                ' EditFormula.
                lstrQuery = GetInsertQuery("FormulaMaster", lstrFields, lstrValues, 8, True)
                lobjSQLiteCmd.CommandText = lstrQuery
                lobjSQLiteCmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Debug.Write("Error in ADD Formulas" & ex.Message)
                Return False
            Finally
                lobjSQLiteCmd = Nothing
            End Try
        End If
        Return False
    End Function
#End Region

#Region "GetDetails"

    ''' <summary>
    ''' Returns the active formulas as an ArrayList of FormulaData. The list is empty when no rows
    ''' match. The result is Nothing when the connection is Nothing or when the query or any column
    ''' conversion throws.
    ''' </summary>
    Public Shared Function GetFormulas(ByRef pobjConnection As SQLiteConnection, Optional ByVal pstrBackOfficeId As String = "") As ArrayList
        If pobjConnection IsNot Nothing Then
            Dim lobjSQLiteDataReader As SQLiteDataReader
            Dim lobjSQLiteCmd As SQLiteCommand
            Dim lstrQuery As String
            Dim lobjFormulaData As MultiLegMW.FormulaData
            lobjSQLiteDataReader = Nothing
            Dim larySymbol As ArrayList = Nothing
            Try
                lobjSQLiteCmd = pobjConnection.CreateCommand()

                ' When a back office is given, the result holds both the rows for that back office
                ' and the rows whose back-office column is blank.
                If pstrBackOfficeId <> "" Then
                    lstrQuery = "SELECT * FROM FormulaMaster WHERE FMRowState > 0 AND ( " & Constants.Formula.f_UsBackOfficeid & " = " & GetSQLStringValue(pstrBackOfficeId) _
                                & " OR " & Constants.Formula.f_UsBackOfficeid & " = '' ) ;"
                Else
                    lstrQuery = "SELECT * FROM FormulaMaster WHERE FMRowState > 0 ;"
                End If


                lobjSQLiteCmd.CommandText = lstrQuery
                lobjSQLiteDataReader = lobjSQLiteCmd.ExecuteReader()
                If lobjSQLiteDataReader IsNot Nothing Then
                    larySymbol = New ArrayList
                    While lobjSQLiteDataReader.Read

                        lobjFormulaData = New MultiLegMW.FormulaData

                        ' Each column is converted directly, so a NULL in any of them throws. The
                        ' whole call then returns Nothing rather than a partial list.
                        lobjFormulaData.Id = CInt(lobjSQLiteDataReader(Constants.Formula.f_Id))
                        lobjFormulaData.BackOfficeId = CStr(lobjSQLiteDataReader(Constants.Formula.f_UsBackOfficeid))
                        lobjFormulaData.FormulaName = CStr(lobjSQLiteDataReader(Constants.Formula.f_Name))
                        lobjFormulaData.Formula = CStr(lobjSQLiteDataReader(Constants.Formula.f_FormuLa))
                        lobjFormulaData.NoOfLegs = CInt(lobjSQLiteDataReader(Constants.Formula.f_NoofleGs))
                        lobjFormulaData.CreatedBy = CInt(lobjSQLiteDataReader(Constants.Formula.f_CreatedBy))
                        larySymbol.Add(lobjFormulaData)
                    End While
                Else
                    Debug.Write("No Formulas Set for the user")
                End If
                Return larySymbol
            Catch ex As Exception
                Debug.Write("Error in GetFormulas " & ex.Message)
            Finally
                ' Closes the reader on every path, including after the Return inside the Try
                ' block.
                If lobjSQLiteDataReader IsNot Nothing Then
                    lobjSQLiteDataReader.Close()
                End If
                lobjSQLiteDataReader = Nothing
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the current row-state counter for one Id. Returns -1 if the query or the conversion
    ''' throws, and 0 (the Integer value of Nothing) when the connection is Nothing.
    ''' </summary>
    Private Shared Function GetRowState(ByRef pobjConnection As SQLiteConnection, ByVal pintFormulaId As Integer) As Integer
        If pobjConnection IsNot Nothing Then
            Dim lstrQuery As String = ""
            Dim lobjReader As SQLiteDataReader : lobjReader = Nothing
            Dim lobjSQLiteCmd As SQLiteCommand
            Try
                lobjSQLiteCmd = pobjConnection.CreateCommand()
                ' An Id of 0 counts as Nothing here, so the query text is left empty.
                If pintFormulaId <> Nothing Then
                    lstrQuery = "Select " & Constants.Formula.f_RowState & " from FormulaMaster where " & Constants.Formula.f_Id & " = " & pintFormulaId & ";"
                End If
                lobjSQLiteCmd.CommandText = lstrQuery
                lobjReader = lobjSQLiteCmd.ExecuteReader()
                If lobjReader IsNot Nothing Then
                    lobjReader.Read()
                    Return CInt(lobjReader(0))
                End If
            Catch ex As Exception
                Debug.Write("Error in GetRowState " & ex.Message)
                Return -1
            Finally
                If lobjReader IsNot Nothing Then
                    lobjReader.Close()
                End If
                lobjReader = Nothing
                lobjSQLiteCmd = Nothing
            End Try
        End If
        Return Nothing
    End Function

#End Region
    ''' <summary>
    ''' Returns the largest Id among rows with a positive row state. It returns 0 when anything
    ''' throws, for example when no such row exists, MAX yields NULL, and CInt cannot convert it.
    ''' </summary>
    Private Shared Function MaxId(ByRef pobjConnection As SQLiteConnection) As Integer
        Dim lobjSQLiteDataReader As SQLiteDataReader = Nothing
        Dim lobjSQLiteCmd As SQLiteCommand
        Dim lstrQuery As String
        Try
            lobjSQLiteCmd = pobjConnection.CreateCommand()

            ' Rows with a row state of 0 or below are ignored, so Ids held only by such rows can
            ' be handed out again by ADDFormula.
            lstrQuery = "Select  MAX(" & Constants.Formula.f_Id & ") from FormulaMaster where " & Constants.Formula.f_RowState & " > 0;"

            lobjSQLiteCmd.CommandText = lstrQuery
            lobjSQLiteDataReader = lobjSQLiteCmd.ExecuteReader()
            If lobjSQLiteDataReader IsNot Nothing Then
                lobjSQLiteDataReader.Read()
                Return CInt(lobjSQLiteDataReader(0))
            End If
        Catch ex As Exception
            Debug.Write("Error in MaxId " & ex.Message)
            Return 0
        Finally
            If lobjSQLiteDataReader IsNot Nothing Then
                lobjSQLiteDataReader.Close()
            End If
            lobjSQLiteDataReader = Nothing
            lobjSQLiteCmd = Nothing
        End Try
        Return 0
    End Function
End Class
