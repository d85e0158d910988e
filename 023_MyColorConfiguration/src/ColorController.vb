Imports Finisar.SQLite
Imports System.Windows.Forms

''' <summary>
''' Handles colour configuration settings.
''' </summary>
Public Class ColorController

    Private mlngUserId As Long
    ''' <summary>
    ''' Shared, so every ColorController in the process uses this one SQLite connection. The
    ''' constructor opens it on its user's file, where it is not open on that file already.
    ''' </summary>
    Private Shared mobjConnection As SQLiteConnection
    Private Shared mobjSQLConnection As System.Data.SqlClient.SqlConnection
    Private mobjColorInfoCollection As ColorInfoCollection
    Private mobjFormMasterCollection As FormMasterCollection
    Private mblnIS_ZALRORO As Boolean
    ''' <summary>
    ''' Shared, so a path given to any instance stays in effect for later instances that pass
    ''' none.
    ''' </summary>
    Private Shared mstrAppPath As String = ""

    ''' <summary>
    ''' Initializes the current user and opens the
    ''' user-specific database.
    ''' </summary>
    ''' <param name="plngUserId">The ID of the logged in User.</param>
    Public Sub New(ByVal plngUserId As Long, Optional ByVal pstrAppPath As String = "", Optional ByVal IsZALRORO As Boolean = False)
        Dim blnAppPathProvided As Boolean
        mlngUserId = plngUserId
        ' sets the current User ID.
        blnAppPathProvided = pstrAppPath.Length > 0
        If blnAppPathProvided Then
            ' sets AppPath to the folder where all the databases
            ' exist in on this machine. If not provided the default
            ' value of application startup path is used.
            mstrAppPath = pstrAppPath
        End If
        ' This flag picks the store for every later call: False uses SQLite, True uses SQL
        ' Server Express.
        mblnIS_ZALRORO = IsZALRORO
        ' Makes sure that only one copy of user specific database is openend.
        If Not mblnIS_ZALRORO Then
            ' The database is opened only for a user ID above zero, and again for each other user:
            ' the open connection is reused only on this user's file. With a zero or negative ID
            ' the connection stays as it is.
            If mlngUserId > 0 Then
                ' Opens the user-specific database.
                LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            End If
        Else
            If mobjSQLConnection Is Nothing AndAlso mlngUserId > 0 Then
                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjSQLConnection, mlngUserId, "UserScreenFields_Express", False, "")
            ElseIf Not mobjSQLConnection Is Nothing AndAlso mobjSQLConnection.State <> ConnectionState.Open Then
                mobjSQLConnection.Open()
            End If
            ' Removing first keeps this instance from being subscribed twice. Handlers added
            ' by other instances stay attached to the shared connection.
            If Not mobjSQLConnection Is Nothing Then
                RemoveHandler mobjSQLConnection.StateChange, AddressOf Connection_StateChanged
                AddHandler mobjSQLConnection.StateChange, AddressOf Connection_StateChanged
            End If
        End If
        ' Runs after the connection step so that both collections are loaded before any
        ' lookup.
        GetInfo()
    End Sub

    ''' <summary>
    ''' Reopens the shared SQL Server connection whenever it changes to Closed, so later calls
    ''' find it open. The Open call raises StateChange again with state Open, which falls
    ''' through here.
    ''' </summary>
    Private Sub Connection_StateChanged(sender As Object, e As System.Data.StateChangeEventArgs)
        If mobjSQLConnection Is Nothing Then 'LC Express
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjSQLConnection, mlngUserId, "UserScreenFields_Express", False, "")
        ElseIf mobjSQLConnection.State = ConnectionState.Closed Then
            mobjSQLConnection.Open()
        End If
    End Sub

    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal value As ColorInfoCollection)
            mobjColorInfoCollection = value
        End Set
    End Property

    Public Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormMasterCollection
        End Get
        Set(ByVal value As FormMasterCollection)
            mobjFormMasterCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Pops up the Add / Edit Color Configuration window. Ctrl+E on grid.
    ''' </summary>
    Public Function EditInfo() As Boolean
        Dim blnCancelled As Boolean
        If Not mblnIS_ZALRORO Then
            blnCancelled = ColorInfo.EditInfo(mobjConnection, mobjColorInfoCollection)
            ' Make sure we reset the values with what is current in the database.
            If blnCancelled = True Then
                ' On cancel, the in-memory collection is replaced with a fresh read, which
                ' drops any edits made in the window.
                mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
            End If
        Else
            blnCancelled = ColorInfo.EditInfo(mobjSQLConnection, mobjColorInfoCollection)
            If blnCancelled = True Then
                mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjSQLConnection)
            End If
        End If
        Return blnCancelled
    End Function

    Public Function EditInfo(ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not mblnIS_ZALRORO Then
            Return ColorInfo.EditInfo(mobjConnection, pobjColorInfo)
        Else
            Return ColorInfo.EditInfo(mobjSQLConnection, pobjColorInfo)
        End If
    End Function

    Public Function DeleteInfo(ByVal pobjColorInfo As ColorInfo) As Boolean
        Dim lblnDeleted As Boolean
        If Not mblnIS_ZALRORO Then
            lblnDeleted = ColorInfo.DeleteInfo(mobjConnection, pobjColorInfo)
        Else
            lblnDeleted = ColorInfo.DeleteInfo(mobjSQLConnection, pobjColorInfo)
        End If
        ' As AddInfo adds to the rules that the books draw, a deleted rule leaves them.
        If lblnDeleted Then CType(mobjColorInfoCollection, IList).Remove(pobjColorInfo)
        Return lblnDeleted
    End Function

    Public Function AddInfo(ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If Not mblnIS_ZALRORO Then
            ' The new entry is passed with the controller's own collection, not the
            ' pobjColorInfoColl argument.
            Return ColorInfo.AddInfo(mobjConnection, pobjColorInfo, mobjColorInfoCollection)
        Else
            Return ColorInfo.AddInfo(mobjSQLConnection, pobjColorInfo, mobjColorInfoCollection)
        End If
    End Function

    ''' <summary>
    ''' Given the name of the form, the function gets the details of the form
    ''' from MasterFormCollection (Sqlite Object that contains the Id of the form), and gets the 
    ''' ColorInfoCollection (SQlite Object that contains all the background colors of all the forms)
    ''' </summary>
    ''' <param name="pstrFormName">Name of the form</param>
    ''' <returns>ColorInfoCollection (SQlite Object that contains all the background colors of all the forms)</returns>
    Public Function GetInfo(ByVal pstrFormName As String) As ColorInfoCollection
        Dim llnFormID As Integer
        ' Returns Nothing when either collection is not loaded, the name is not found, or the
        ' form's Id is not above zero.
        If Not mobjColorInfoCollection Is Nothing AndAlso Not mobjFormMasterCollection Is Nothing Then
            If mobjFormMasterCollection.ContainsKey(pstrFormName) Then
                llnFormID = mobjFormMasterCollection.Item(pstrFormName).Id
            Else
                ' Zero marks an unknown form. Only an Id above zero is looked up in the colour
                ' collection.
                llnFormID = 0
            End If
            If llnFormID > 0 Then
                Return mobjColorInfoCollection.GetInfo(llnFormID)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Given the form name, retrieves the FormID.
    ''' </summary>
    ''' <param name="pstrFormName">The name of the form.</param>
    ''' <remarks>The table which contains form information is used.</remarks>
    Public Function GetFormID_FromFormName(ByVal pstrFormName As String) As Integer
        If Not mobjColorInfoCollection Is Nothing AndAlso Not mobjFormMasterCollection Is Nothing Then
            ' Gives 0 for a name that is not in the form list.
            If mobjFormMasterCollection.ContainsKey(pstrFormName) Then
                Return mobjFormMasterCollection.Item(pstrFormName).Id
            Else
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Get the entire information related to color of forms
    ''' </summary>
    Private Sub GetInfo()
        If Not mblnIS_ZALRORO Then
            mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
            mobjFormMasterCollection = FormMaster.GetFormMasters(mobjConnection)
        Else
            mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjSQLConnection)
            mobjFormMasterCollection = FormMaster.GetFormMasters(mobjSQLConnection)
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole in-memory collection back through the same EditInfo call that the edit
    ''' window uses.
    ''' </summary>
    Public Function SaveInfo() As Boolean
        If Not mblnIS_ZALRORO Then
            Return ColorInfo.EditInfo(mobjConnection, mobjColorInfoCollection)
        Else
            Return ColorInfo.EditInfo(mobjSQLConnection, mobjColorInfoCollection)
        End If
    End Function
End Class
