' Loads a user's key-mapping SQLite database and turns it into in-memory lookups. The constructor
' copies a template database into a per-user folder if needed, opens it, reads forms, actions, key
' mappings and column maps, then builds two hashtables from them. One maps form name to key data
' to action; the other maps uppercased form name to uppercased common column name to column map.
' Both tables are built once, and SaveFormKeyMapping writes to the database without rebuilding
' them. CloseAllDatabases closes the single connection.
Imports Finisar.SQLite
Imports System.Windows.Forms
Imports Infrastructure

Public Class KeyMapController

    Private mlngUserID As Long

    Private mobjConnection As SQLiteConnection
    Private mobjFormMasterCollection As FormMasterCollection
    Private mobjActionMasterCollection As ActionMasterCollection
    Private mobjFormKeyMappingCollection As FormKeyMappingCollection
    Private mobjFormColumnMapCollection As FormColumnMapCollection

    Private mobjFormHash As Hashtable
    Private mobjFormColumnHash As Hashtable


    Public Sub New(ByVal plngUserID As Long, ByVal pstrApplicationName As String)
        mlngUserID = plngUserID
        'this sub is called so that copying happens in case of grey box if application folder is deleted.
        CopyKeyMapToNumericalFolder(plngUserID, pstrApplicationName)
        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
        GetInfo()
    End Sub

    ''' <summary>
    ''' An existing per-user KeyMap.db is never overwritten. The folder is created first because
    ''' File.Copy does not create missing directories. A missing template file makes the copy throw.
    ''' </summary>
    Public Shared Sub CopyKeyMapToNumericalFolder(ByVal plngUserID As Long, ByVal pstrApplicationName As String)
        If Not System.IO.Directory.Exists(Application.StartupPath & "\" & plngUserID) Then
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & plngUserID)
        End If

        If Not System.IO.File.Exists(Application.StartupPath & "\" & plngUserID & "\KeyMap.db") Then
            ' The template is chosen by a case-insensitive substring test on the application name.
            ' For example, "MyBow" contains "BOW", so it gets KeyMap1.db, while "Desk" gets
            ' KeyMap2.db.
            If pstrApplicationName.ToUpper().Contains("ONWEB") OrElse pstrApplicationName.ToUpper().Contains("BOW") Then
                System.IO.File.Copy(Application.StartupPath & "\KeyMap" & 1 & ".db", Application.StartupPath & "\" & plngUserID & "\KeyMap.db")
            Else
                System.IO.File.Copy(Application.StartupPath & "\KeyMap" & 2 & ".db", Application.StartupPath & "\" & plngUserID & "\KeyMap.db")
            End If
        End If
    End Sub
    Private Sub GetInfo()
        mobjFormMasterCollection = FormMaster.GetForms(mobjConnection)
        mobjActionMasterCollection = ActionMaster.GetActions(mobjConnection)
        mobjFormKeyMappingCollection = FormKeyMapping.GetFormKeyMapping(mobjConnection, 0, False)
        mobjFormColumnMapCollection = FormColumnMap.GetFormColumnMap(mobjConnection, 0)
        mobjFormHash = GetFormsHashTable()
        mobjFormColumnHash = GetFormColumnHashTable()
    End Sub
    ''' <summary>
    ''' Every form, action and mapping triple is compared, so the cost is forms × actions ×
    ''' mappings. When two mappings give one form the same KeyData, the one whose action comes first
    ''' in the action collection wins. A form with no mappings still gets an empty inner table. Form
    ''' names are not uppercased here, and a duplicate name makes Hashtable.Add throw.
    ''' </summary>
    Private Function GetFormsHashTable() As Hashtable
        Dim hshFormTable As New Hashtable
        For Each objFormMaster As FormMaster In mobjFormMasterCollection.Values
            Dim hshActionTable As New Hashtable
            For Each objActionMaster As ActionMaster In mobjActionMasterCollection
                For Each objFormKeyMap As FormKeyMapping In mobjFormKeyMappingCollection
                    If objFormKeyMap.FormID = objFormMaster.ID AndAlso objFormKeyMap.ActionCode = objActionMaster.ActionID Then
                        If Not hshActionTable.Contains(objFormKeyMap.KeyData) Then
                            hshActionTable.Add(objFormKeyMap.KeyData, objActionMaster)
                        End If
                    End If
                Next
            Next
            hshFormTable.Add(objFormMaster.Name, hshActionTable)
        Next
        Return hshFormTable
    End Function

    ''' <summary>
    ''' Column maps are grouped per form, and each form's inner table is created the first time that
    ''' form appears. Forms without column maps get no entry, so lookups for them return Nothing.
    ''' </summary>
    Private Function GetFormColumnHashTable() As Hashtable
        Dim hshFormColumnTable As New Hashtable
        For Each objFormColumnMap As FormColumnMap In mobjFormColumnMapCollection
            Dim hshColumnTable As Hashtable
            Dim objFormMaster As FormMaster = mobjFormMasterCollection(Integer.Parse(objFormColumnMap.FormId.ToString()))
            ' The Hashtable indexer returns Nothing for an absent key instead of throwing, and the
            ' check below relies on that.
            hshColumnTable = CType(hshFormColumnTable(objFormMaster.Name.ToUpper()), Hashtable)
            If hshColumnTable Is Nothing Then
                hshColumnTable = New Hashtable
                hshFormColumnTable.Add(objFormMaster.Name.ToUpper(), hshColumnTable)
            End If
            ' A second map with the same uppercased common column name for one form makes Add
            ' throw.
            hshColumnTable.Add(objFormColumnMap.CommonColumnName.ToUpper(), objFormColumnMap)
        Next
        Return hshFormColumnTable
    End Function

    Public ReadOnly Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormMasterCollection
        End Get
    End Property

    Public ReadOnly Property ActionMasterCollection() As ActionMasterCollection
        Get
            Return mobjActionMasterCollection
        End Get
    End Property

    Public ReadOnly Property FormKeyMappingCollection() As FormKeyMappingCollection
        Get
            Return mobjFormKeyMappingCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnMapCollection() As FormColumnMapCollection
        Get
            Return mobjFormColumnMapCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnHash() As Hashtable
        Get
            Return mobjFormColumnHash
        End Get
    End Property

    Public ReadOnly Property FormHash() As Hashtable
        Get
            Return mobjFormHash
        End Get
    End Property

    ''' <summary>
    ''' Mappings with a FormID of zero or below are ignored without any error.
    ''' </summary>
    Public Sub SaveFormKeyMapping(ByVal pobjFormKeyMapping As FormKeyMapping)
        If pobjFormKeyMapping.FormID > 0 Then
            FormKeyMapping.EditFormKeyMapping(mobjConnection, pobjFormKeyMapping)
        End If
    End Sub

    ''' <summary>
    ''' The argument is trimmed and uppercased before comparing, so " frmmain " matches a stored
    ''' "FrmMain". The method returns the first mapping for that form with equal KeyData, or Nothing
    ''' when no form or key matches.
    ''' </summary>
    Public Function GetFormKeyCombination(ByVal pstrFormName As String, ByVal pintKeyData As Integer) As FormKeyMapping
        For Each objFormMaster As FormMaster In mobjFormMasterCollection.Values
            If objFormMaster.Name.ToString().ToUpper() = pstrFormName.Trim().ToUpper() Then
                For Each objFormKeyMapping As FormKeyMapping In Me.FormKeyMappingCollection
                    If objFormKeyMapping.FormID = objFormMaster.ID Then
                        If objFormKeyMapping.KeyData = pintKeyData Then
                            Return objFormKeyMapping
                        End If
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Any exception from Close is logged and swallowed, so the caller never sees it.
    ''' </summary>
    Public Sub CloseAllDatabases()
        Try
            mobjConnection.Close()
        Catch ex As Exception
            Logger.WriteLog("Error while closing Connection in KeyMapController.")
        End Try
    End Sub

End Class
