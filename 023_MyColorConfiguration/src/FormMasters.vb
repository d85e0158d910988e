' Loads every row of the FormMaster table into a collection keyed by form name, from either a
' SQLite or a SQL Server connection. Each GetFormMasters overload runs one query, passes each row
' to the matching SetFormMasterData overload to fill Id, Name and Description, then stores the
' object under its Name. A Nothing connection gives an empty collection instead of an error.
' FormMasterCollection is a Hashtable with typed wrappers around it.
Imports Finisar.SQLite
Imports System.Data.SqlClient

Public Class FormMaster
    Public Property Id As Integer
    Public Property Name As String
    Public Property Description As String

    Public Shared Function GetFormMasters(pobjConnection As SQLiteConnection) As FormMasterCollection
        Dim objFormMasterCollection As New FormMasterCollection

        ' With no connection, the query is skipped and the empty collection created above is
        ' returned.
        If Not pobjConnection Is Nothing Then
            Dim strSQL As String = ""
            Dim objReader As SQLiteDataReader = Nothing
            Dim objFormMaster As FormMaster = Nothing
            Dim objCmd As SQLiteCommand = Nothing

            ' Any exception, including a non-numeric Id, ends the loop and is passed on to the
            ' caller.
            Try
                objCmd = pobjConnection.CreateCommand()
                strSQL = "SELECT * FROM FormMaster "
                objCmd.CommandText = strSQL
                objReader = objCmd.ExecuteReader()

                If Not objReader Is Nothing Then
                    While objReader.Read()
                        objFormMaster = New FormMaster

                        SetFormMasterData(objReader, objFormMaster)

                        ' When two rows share a Name, the first one read is kept and the later
                        ' ones are dropped. Hashtable.Add would throw on a duplicate key.
                        If Not objFormMasterCollection.ContainsKey(objFormMaster.Name) Then
                            objFormMasterCollection.Add(objFormMaster.Name, objFormMaster)
                        End If

                        objFormMaster = Nothing
                    End While
                End If
            Catch ex As Exception
                Throw
            Finally
                If Not objCmd Is Nothing Then
                    objCmd = Nothing
                End If
                ' The reader may still hold unread rows, for example after an exception. Any
                ' remaining rows are read before Close releases it.
                If Not objReader Is Nothing Then
                    While objReader.Read()
                    End While
                    objReader.Close()
                    objReader = Nothing
                End If
            End Try
        End If

        Return objFormMasterCollection
    End Function

    ''' <summary>
    ''' This SQL Server overload follows the SQLite one step for step, so a change to either one
    ''' usually belongs in both.
    ''' </summary>
    Public Shared Function GetFormMasters(pobjConnection As SqlConnection) As FormMasterCollection
        Dim objFormMasterCollection As New FormMasterCollection

        If Not pobjConnection Is Nothing Then
            Dim strSQL As String = ""
            Dim objReader As SqlDataReader = Nothing
            Dim objFormMaster As FormMaster = Nothing
            Dim objCmd As SqlCommand = Nothing

            Try
                objCmd = pobjConnection.CreateCommand()
                strSQL = "SELECT * FROM FormMaster "
                objCmd.CommandText = strSQL
                objReader = objCmd.ExecuteReader()

                If Not objReader Is Nothing Then
                    While objReader.Read()
                        objFormMaster = New FormMaster

                        SetFormMasterData(objReader, objFormMaster)

                        If Not objFormMasterCollection.ContainsKey(objFormMaster.Name) Then
                            objFormMasterCollection.Add(objFormMaster.Name, objFormMaster)
                        End If

                        objFormMaster = Nothing
                    End While
                End If
            Catch ex As Exception
                Throw
            Finally
                If Not objCmd Is Nothing Then
                    objCmd = Nothing
                End If
                If Not objReader Is Nothing Then
                    While objReader.Read()
                    End While
                    objReader.Close()
                    objReader = Nothing
                End If
            End Try
        End If

        Return objFormMasterCollection
    End Function

    ''' <summary>
    ''' Id is read as a string and converted with CInt, so "12" becomes 12 and "12.5" rounds to
    ''' even, giving 12.
    ''' </summary>
    Private Shared Sub SetFormMasterData(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormMaster As FormMaster)
        ' Both callers pass a new object, so this branch only matters for other callers. ByRef
        ' hands the created object back to them.
        If pobjFormMaster Is Nothing Then
            pobjFormMaster = New FormMaster
        End If
        pobjFormMaster.Id = CInt(LocalDbUtility.GetStringValue(pobjSQLiteReader("Id")))
        pobjFormMaster.Name = LocalDbUtility.GetStringValue(pobjSQLiteReader("Name"))
        pobjFormMaster.Description = LocalDbUtility.GetStringValue(pobjSQLiteReader("Description"))
    End Sub

    ''' <summary>
    ''' Does the same mapping as the SQLite overload, but reads the columns through the SQL Server
    ''' helper.
    ''' </summary>
    Private Shared Sub SetFormMasterData(ByRef pobjSQLiteReader As SqlDataReader, ByRef pobjFormMaster As FormMaster)
        If pobjFormMaster Is Nothing Then
            pobjFormMaster = New FormMaster
        End If
        pobjFormMaster.Id = CInt(Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader("Id")))
        pobjFormMaster.Name = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader("Name"))
        pobjFormMaster.Description = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader("Description"))
    End Sub

    ''' <summary>
    ''' Anything that shows the object as text shows its Description, not its Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Description
    End Function

End Class

''' <summary>
''' Keys are form names compared with the default string equality, so the comparison is
''' case-sensitive.
''' </summary>
Public Class FormMasterCollection
    Inherits Hashtable

    Public Sub Add(pstrFormName As String, pobjFormMaster As FormMaster)
        MyBase.Add(pstrFormName, pobjFormMaster)
    End Sub

    ''' <summary>
    ''' A missing key returns Nothing rather than throwing.
    ''' </summary>
    Public Shadows Function Item(pstrFormName As String) As FormMaster
        Return CType(MyBase.Item(pstrFormName), FormMaster)
    End Function

    ''' <summary>
    ''' Searches the values, not the keys. FormMaster does not override Equals, so only the same
    ''' instance matches, and each call scans every entry.
    ''' </summary>
    Public Shadows Function Contains(pobjFormMaster As FormMaster) As Boolean
        Return MyBase.ContainsValue(pobjFormMaster)
    End Function

    Public Shadows Function ContainsKey(pstrFormName As String) As Boolean
        Return MyBase.ContainsKey(pstrFormName)
    End Function

End Class
