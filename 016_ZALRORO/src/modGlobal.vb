' Holds process-wide helper objects and settings shared by the rest of the program, plus a
' one-time step run on the MarginPositions table. OpenDRP_Table opens the user's transaction
' database when no connection is supplied, then uses DRP_Table and MarginPositions to decide
' whether ZALRORO.MarginPosition.DropTable should run. CreateDRP_Table then records that the step
' has run.
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Infrastructure.Delegates

Module modGlobal
    Public gobjZALROROUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Public gobjZALROROUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Public gobjZALROROUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Public gobjZALROROUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public gintDeltaMaxTries As Int32 = 5
    Public gintDeltaBatchSize As Int32 = 1000
    Public gobjSQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' pobjConnection is ByRef, so a connection opened here goes back to the caller. When
    ''' pblnCheckTable is False nothing is opened or checked, and True is returned.
    ''' </summary>
    Public Function OpenDRP_Table(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                          ByVal plngUserIdForConnection As Int64, _
                                          ByVal pstrAppPath As String, _
                                          ByVal pblnCheckTable As Boolean) As Boolean
        Try

            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, _
                                                                    plngUserIdForConnection, _
                                                                    Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                End If

                If Not pobjConnection Is Nothing Then
                    ' DRP_Table acts as a marker. ZALRORO.MarginPosition.DropTable is called only for
                    ' a database that has MarginPositions but no marker, and the marker is created
                    ' straight after, so this runs once per database. If creating the marker
                    ' fails, False comes back and the next call repeats both steps.
                    If Not Utilities.LocalDbUtilitySQL.DoesTableExist("DRP_Table", pobjConnection) AndAlso Utilities.LocalDbUtilitySQL.DoesTableExist("MarginPositions", pobjConnection) Then
                        ZALRORO.MarginPosition.DropTable(pobjConnection, plngUserIdForConnection)
                        Return CreateDRP_Table(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
                ' Reached when no connection could be opened. Unlike CheckViews in NetPositions,
                ' this case still reports True.
                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in OpenDRP_Table : " & ex.Message)
            ' Exceptions from opening, the existence checks, DropTable or creating the marker all
            ' become False.
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Creates the single-column DRP_Table through CreateUserSpecificTable for the transaction
    ''' database and returns that call's result. OpenDRP_Table only tests whether the table exists
    ''' and never reads its rows.
    ''' </summary>
    Public Function CreateDRP_Table(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                    ByVal plngUserIdForConnection As Int64) As Boolean
        Try

            Dim strSQLCreate As String
            strSQLCreate = "CREATE TABLE DRP_Table ( TABLENAME  varchar(100))"

            If strSQLCreate <> "" Then
                Return Utilities.LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, _
                                                                              strSQLCreate, Constants.General.DATABASE_TRANSACTION, "DRP_Table")
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

End Module
