' Looks up menu items and their mapped keys in a SQLite database through mobjKeyMapConn. The
' user-id constructor calls two helpers that set up that connection; the parameterless one leaves
' it Nothing, so AssignShortCuts then returns an empty table and GetMenuNames throws.
' AssignShortCuts maps each menu id to a key code and GetMenuNames maps each id to its name, so
' callers can join the two on id.
Imports System.Data.SqlClient
Imports LocalDbUtility

Public Class MenuDataAccess
    Private mobjKeyMapConn As Finisar.SQLite.SQLiteConnection
    Private mobjMenuArrayList As New ArrayList
    ''' <summary>
    ''' AssignShortCuts clears and refills this same instance and returns it, so a table a caller
    ''' got from an earlier call changes as well.
    ''' </summary>
    Private mobjMenuColl As New Hashtable

#Region "Constructor Part"

    Public Sub New()

    End Sub

    Public Sub New(ByVal plngUserId As Long)
        KeyMaps.KeyMapController.CopyKeyMapToNumericalFolder(plngUserId, gstrMyTitle)
        Call OpenUserSpecificDatabase(mobjKeyMapConn, plngUserId, Constants.General.DATABASE_KEYMAP, False)
    End Sub

#End Region

    ''' <summary>
    ''' to assign shortcuts to each screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Function AssignShortCuts() As Hashtable
        Try
            mobjMenuColl.Clear()

            Using lCommand As Finisar.SQLite.SQLiteCommand = mobjKeyMapConn.CreateCommand()
            lCommand.CommandType = CommandType.Text
            lCommand.Connection = mobjKeyMapConn
            ' The left join plus the keydata filter keeps only items with a nonzero mapping, and
            ' the ordering decides which row is kept first for a repeated id.
            lCommand.CommandText = "SELECT MYMenuItem.*, ifnull(FormKeyMappings.Keydata,0) As KeyData,keyCode FROM MYMenuItem left outer join FormKeyMappings on ID=Menuid where keydata <> 0 order by parentId, displayorder, FormId"
            Using lRdr As Finisar.SQLite.SQLiteDataReader = lCommand.ExecuteReader()

            While lRdr.Read()
                If Not String.IsNullOrEmpty(lRdr("Id").ToString()) AndAlso Not mobjMenuColl.ContainsKey(lRdr("Id")) Then
                    mobjMenuColl.Add(lRdr("Id"), lRdr("KeyCode"))
                End If
            End While
            Return mobjMenuColl
            End Using
            End Using
        Catch ex As Exception
            Return mobjMenuColl
        End Try
    End Function

    ''' <summary>
    ''' The event name of each menu id (MYMenuItem.Name), so that a mapped key runs the same
    ''' handler as its menu item.
    ''' </summary>
    Public Function GetMenuNames() As Hashtable
        Dim lobjNames As New Hashtable
        Dim lCommand As Finisar.SQLite.SQLiteCommand = mobjKeyMapConn.CreateCommand()
        lCommand.CommandText = "SELECT Id, Name FROM MYMenuItem"
        Using lRdr As Finisar.SQLite.SQLiteDataReader = lCommand.ExecuteReader()
            While lRdr.Read()
                lobjNames(lRdr("Id")) = lRdr("Name").ToString()
            End While
        End Using
        Return lobjNames
    End Function
End Class
