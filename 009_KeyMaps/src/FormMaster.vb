' Loads every row of the FormMaster table over an open SQLite connection into a
' FormMasterCollection keyed by form name. GetForms walks the reader and hands each row to
' SetFormMaster to fill a new FormMaster. A failure is shown in a message dialog and the caller
' gets Nothing.
Option Strict Off
Option Explicit On

Imports Finisar.SQLite

Public Class FormMaster

    Public Property ID As Integer

    Public Property Description As String

    Public Property Name As String

    Private Shared FORM_ID As String = "Id"
    Private Shared FORM_NAME As String = "Name"
    Private Shared FORM_DESCRIPTION As String = "Description"

    ''' <summary>
    ''' Anything that displays the object through ToString shows the description, not the name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    Public Shared Function GetForms(ByRef pobjConnection As SQLiteConnection) As FormMasterCollection
        Dim objSQLiteCommand As SQLiteCommand
        Dim objSQLiteReader As SQLiteDataReader
        Dim strSql As String
        Dim objFormMaster As FormMaster

        If Not pobjConnection Is Nothing Then

            objSQLiteReader = Nothing

            Dim objCollection As FormMasterCollection = Nothing
            Try
                objSQLiteCommand = pobjConnection.CreateCommand

                strSql = "Select * from FormMaster order by id"
                objSQLiteCommand.CommandText = strSql

                objSQLiteReader = objSQLiteCommand.ExecuteReader

                If Not objSQLiteReader Is Nothing Then

                    objCollection = New FormMasterCollection

                    While (objSQLiteReader.Read())
                        objFormMaster = New FormMaster
                        SetFormMaster(objSQLiteReader, objFormMaster)
                        ' The Hashtable does not keep the id order of the query, and a later row
                        ' whose Name is already present is skipped.
                        objCollection.Add(objFormMaster.Name, objFormMaster)
                    End While
                End If

                Return objCollection

            Catch objException As System.Exception
                CommonDialog.MyMessage.Show(objException.Message.ToString(), GUI.Constants.MY_TITLE, "Form Master", CommonDialog.CustomDialogIcons.Error)

            Finally
                ' The reader is drained before Close on both the success and the error path.
                If Not objSQLiteReader Is Nothing Then
                    While (objSQLiteReader.Read())
                    End While
                End If
                objSQLiteCommand = Nothing
                If Not objSQLiteReader Is Nothing Then
                    objSQLiteReader.Close()
                End If
                objSQLiteReader = Nothing
            End Try
        End If

        ' Reached after a caught exception or when pobjConnection is Nothing.
        Return Nothing

    End Function

    Private Shared Sub SetFormMaster(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormMaster As FormMaster)

        If pobjFormMaster Is Nothing Then
            pobjFormMaster = New FormMaster
        End If

        ' Option Strict Off lets these conversions from the reader's Object values compile; a
        ' value that cannot convert throws at run time and is caught in GetForms.
        pobjFormMaster.ID = pobjSQLiteReader(FORM_ID)
        pobjFormMaster.Name = pobjSQLiteReader(FORM_NAME)
        pobjFormMaster.Description = LocalDbUtility.GetStringValue(pobjSQLiteReader(FORM_DESCRIPTION))

    End Sub

End Class
