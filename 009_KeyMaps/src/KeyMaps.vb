' Loads and edits the key-mapping tables of a local SQLite database: FormColumnMap, ActionMaster
' and FormKeyMappings. Each entity class has a shared loader that builds a SELECT string, runs it,
' copies every row into a new object through its Set routine and adds that object to a
' CollectionBase-derived collection. The collections offer lookup and removal by id.
' FormKeyMapping rows are joined to ActionMaster so each mapping carries its action name, and
' EditFormKeyMapping writes one mapping back through LocalDbUtility.GetUpdateQuery. The collection
' loaders return Nothing when the connection is Nothing or the query throws, after passing the
' error text to CommonDialog.MyMessage.Show.
Imports Finisar.SQLite


Public Class FormColumnMap
    ''' <summary>
    ''' Column names looked up in each FormColumnMap row. FORM_NAME is used only as the third
    ''' argument of the error dialog in GetFormColumnMap.
    ''' </summary>
    Private Shared FORM_ID As String = "FormId"
    Private Shared FORM_NAME As String = "Name"
    Private Shared COMMON_COLUMN_NAME As String = "CommonColumnName"
    Private Shared ACTUAL_COLUMN_NAME As String = "ActualColumnName"


    Property FormId() As Long
    Property FormName() As String
    Property CommonColumnName() As String
    Property ActualColumnName() As String

    ''' <summary>
    ''' Returns every FormColumnMap row ordered by FormId, or only one form's rows when pintFormId
    ''' is above zero; 0 or a negative id means all forms. An empty collection comes back when
    ''' nothing matches, and Nothing when the connection is Nothing or the query throws.
    ''' </summary>
    Public Shared Function GetFormColumnMap(ByRef pobjConnection As SQLiteConnection, Optional pintFormId As Integer = 0) As FormColumnMapCollection
        If pobjConnection IsNot Nothing Then
            Dim objCommand As SQLiteCommand
            Dim objSQLiteReader As SQLiteDataReader
            Dim strSQL As String
            Dim objFormColumnMap As FormColumnMap

            objSQLiteReader = Nothing
            GetFormColumnMap = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                strSQL = "SELECT * FROM FormColumnMap "
                If pintFormId > 0 Then
                    ' Example: pintFormId 4 builds "SELECT * FROM FormColumnMap  WHERE FormId = 4
                    ' Order By  Formid".
                    strSQL &= " WHERE FormId = " & CStr(pintFormId)
                End If
                strSQL &= " Order By  Formid"
                objCommand.CommandText = strSQL

                objSQLiteReader = objCommand.ExecuteReader()

                If Not objSQLiteReader Is Nothing Then
                    GetFormColumnMap = New FormColumnMapCollection
                    While objSQLiteReader.Read
                        objFormColumnMap = New FormColumnMap
                        SetFormColumnMap(objSQLiteReader, objFormColumnMap)
                        GetFormColumnMap.Add(objFormColumnMap)
                    End While
                End If
                ' A Return inside Try still runs the Finally block first, so the reader is closed
                ' before the caller receives the collection.
                Return GetFormColumnMap

            Catch ex As Exception
                ' After the message is shown, control leaves the Try block and falls through to
                ' the final Return Nothing.
                CommonDialog.MyMessage.Show(ex.Message.ToString(), GUI.Constants.MY_TITLE, FORM_NAME, CommonDialog.CustomDialogIcons.Error)
            Finally
                ' After a full load loop, Read has already returned False, so this loop only
                ' consumes rows when an exception stopped the load partway. The rows are consumed
                ' before Close is called.
                If objSQLiteReader IsNot Nothing Then
                    While objSQLiteReader.Read()
                    End While
                End If
                objCommand = Nothing
                If objSQLiteReader IsNot Nothing Then objSQLiteReader.Close()
                objSQLiteReader = Nothing

            End Try
        End If
        ' Reached when the connection is Nothing or after the Catch block has run.
        Return Nothing
    End Function


    ''' <summary>
    ''' Copies one reader row into the object. ByRef lets a Nothing argument be replaced by a new
    ''' instance that the caller then sees. FormId is converted implicitly from the column value to
    ''' Long.
    ''' </summary>
    Private Shared Sub SetFormColumnMap(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormColumnMap As FormColumnMap)
        If pobjFormColumnMap Is Nothing Then pobjFormColumnMap = New FormColumnMap

        pobjFormColumnMap.FormId = pobjSQLiteReader(FORM_ID)
        pobjFormColumnMap.CommonColumnName = GetStringValue(pobjSQLiteReader(COMMON_COLUMN_NAME))
        pobjFormColumnMap.ActualColumnName = GetStringValue(pobjSQLiteReader(ACTUAL_COLUMN_NAME))

    End Sub

End Class

Public Class FormColumnMapCollection
    Inherits CollectionBase

    Public Function Add(ByVal pobjFormColumnMap As FormColumnMap) As Boolean
        ' Contains compares with Equals, which FormColumnMap does not override, so only the very
        ' same instance is rejected. Two objects with identical fields are both kept, and each
        ' loaded row is a new instance.
        If Not Me.List.Contains(pobjFormColumnMap) Then
            Return List.Add(pobjFormColumnMap)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Removes only the first entry whose FormId matches and returns True. It returns right after
    ''' removing, so the For loop never indexes past the shortened list. It returns False when
    ''' nothing matches or the list is empty.
    ''' </summary>
    Public Function Remove(ByVal pintFormID As Integer) As Boolean
        Dim intIndex As Integer
        Dim objFormcolumnMap As FormColumnMap

        If List.Count > 0 Then
            For intIndex = 0 To List.Count - 1
                objFormcolumnMap = CType(List(intIndex), FormColumnMap)
                If objFormcolumnMap.FormId = pintFormID Then
                    List.Remove(objFormcolumnMap)
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same first-match removal as above, but compared on FormName with VB string equality.
    ''' </summary>
    Public Function Remove(ByVal pstrFormName As String) As Boolean
        Dim intIndex As Integer
        Dim objFormcolumnMap As FormColumnMap

        If List.Count > 0 Then
            For intIndex = 0 To List.Count - 1
                objFormcolumnMap = CType(List(intIndex), FormColumnMap)
                If objFormcolumnMap.FormName = pstrFormName Then
                    List.Remove(objFormcolumnMap)
                    Return True
                End If
            Next
        End If
        Return False
    End Function


    ''' <summary>
    ''' Linear search that returns the first entry with the given FormId, or Nothing. For Each casts
    ''' each list item to FormColumnMap.
    ''' </summary>
    Public ReadOnly Property GetValues(ByVal pintFormID As Integer) As FormColumnMap
        Get
            Dim objFormcolumnMap As FormColumnMap
            For Each objFormcolumnMap In Me.List
                If objFormcolumnMap.FormId = pintFormID Then
                    Return objFormcolumnMap
                End If
            Next
            Return Nothing
        End Get
    End Property
End Class

''' <summary>
''' One row of the ActionMaster table. Its ActionID is the value that FormKeyMappings.ActionCode is
''' joined against in the FormKeyMapping queries.
''' </summary>
Public Class ActionMaster
    Private Shared ACTION_ID As String = "ActionId"
    Private Shared ACTION_NAME As String = "Name"
    Private Shared FUNCTION_NAME As String = "FunctionName"

    Property ActionID() As Long
    Property Name() As String
    Property FunctionName() As String
    ''' <summary>
    ''' Loads every action ordered by actionid. It returns an empty collection when the table is
    ''' empty, and Nothing when the connection is Nothing or the query throws.
    ''' </summary>
    Public Shared Function GetActions(ByRef pobjConnection As SQLiteConnection) As ActionMasterCollection
        If pobjConnection IsNot Nothing Then
            Dim objCommand As SQLiteCommand
            Dim objSQLiteReader As SQLiteDataReader
            Dim strSQL As String
            Dim objActionMaster As ActionMaster

            objSQLiteReader = Nothing
            GetActions = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                strSQL = "Select * from ActionMaster order by actionid"
                objCommand.CommandText = strSQL

                objSQLiteReader = objCommand.ExecuteReader()

                If Not objSQLiteReader Is Nothing Then
                    GetActions = New ActionMasterCollection

                    While objSQLiteReader.Read
                        objActionMaster = New ActionMaster
                        SetActionMaster(objSQLiteReader, objActionMaster)
                        GetActions.Add(objActionMaster)
                    End While
                End If
                Return GetActions
            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message.ToString(), GUI.Constants.MY_TITLE, "ActionMaster", CommonDialog.CustomDialogIcons.Error)
            Finally
                ' Consumes any rows the load loop did not read, then the reader is closed. A
                ' Return in Try reaches the caller only after this block runs.
                If objSQLiteReader IsNot Nothing Then
                    While objSQLiteReader.Read()
                    End While
                End If
                objCommand = Nothing
                If objSQLiteReader IsNot Nothing Then objSQLiteReader.Close()
                objSQLiteReader = Nothing

            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies one row into the object; ByRef replaces a Nothing argument with a new instance.
    ''' ActionID is converted implicitly to Long.
    ''' </summary>
    Private Shared Sub SetActionMaster(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjActionMaster As ActionMaster)
        If pobjActionMaster Is Nothing Then pobjActionMaster = New ActionMaster
        pobjActionMaster.ActionID = pobjSQLiteReader(ACTION_ID)
        pobjActionMaster.Name = GetStringValue(pobjSQLiteReader(ACTION_NAME))
        pobjActionMaster.FunctionName = GetStringValue(pobjSQLiteReader(FUNCTION_NAME))

    End Sub

End Class

Public Class ActionMasterCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Ignores a second Add of the same instance; there is no return value, unlike
    ''' FormColumnMapCollection.Add.
    ''' </summary>
    Public Sub Add(ByVal pobjActionMaster As ActionMaster)
        If Not Me.List.Contains(pobjActionMaster) Then
            Me.List.Add(pobjActionMaster)
        End If
    End Sub

    ''' <summary>
    ''' Finds the entry through the ActionMaster property, so only the first entry with that
    ''' ActionID is removed; an unknown id does nothing.
    ''' </summary>
    Public Sub Remove(ByVal pintKey As Integer)
        Dim objActionMaster As ActionMaster = Me.ActionMaster(pintKey)
        If objActionMaster IsNot Nothing Then
            Me.List.Remove(objActionMaster)
        End If
    End Sub

    ''' <summary>
    ''' Linear search by ActionID. It returns the first match, or Nothing when the list is empty or
    ''' no entry matches.
    ''' </summary>
    Public ReadOnly Property ActionMaster(ByVal pintActionID As Integer) As ActionMaster
        Get
            Dim intCtr As Integer
            Dim objActionMaster As ActionMaster

            If List.Count > 0 Then
                For intCtr = 0 To List.Count - 1
                    objActionMaster = CType(List(intCtr), ActionMaster)
                    If objActionMaster.ActionID = pintActionID Then
                        Return objActionMaster
                    End If
                Next intCtr
                Return Nothing
            Else
                Return Nothing
            End If
        End Get
    End Property


End Class

''' <summary>
''' Column names read from the joined FormKeyMappings/ActionMaster rows. ACTION_Name reads the Name
''' column that the queries take from ActionMaster.
''' </summary>
Public Class FormKeyMapping
    Private Shared FORM_ID As String = "FormID"
    Private Shared ACTION_CODE As String = "ActionCode"
    Private Shared ACTION_Name As String = "Name"
    Private Shared KEY_CODE As String = "KeyCode"
    Private Shared KEY_DATA As String = "KeyData"
    Private Shared IS_MODIFIABLE As String = "Modifiable"
    Private Shared MENU_ID As String = "MenuID"
    Private Shared SHOW_VALUE As String = "Show"

    ''' <summary>
    ''' Slot positions in the column and value arrays of EditFormKeyMapping. Numbering starts at 1
    ''' and SIZE equals the last member, so an array declared with bound SIZE has eight slots: 0
    ''' stays empty and 1 through 7 are filled.
    ''' </summary>
    Public Enum KeyMapping
        FormID = 1
        ActionCode = 2
        KeyCode = 3
        KeyData = 4
        Modifiable = 5
        MenuId = 6
        Show = 7
        SIZE = 7
    End Enum

    Property FormID() As Integer
    Property ActionCode() As Integer
    Property KeyCode() As String
    Property KeyData() As Integer
    Property IsModifiable() As Boolean
    Property MenuID() As Integer
    Property Show() As Boolean
    Property ActionName() As String

    ''' <summary>
    ''' Returning ActionName means a mapping placed in a list control, or converted to a string,
    ''' shows its action name. The result is Nothing if the name was never loaded.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ActionName
    End Function

    ''' <summary>
    ''' Writes one mapping back to FormKeyMappings. It returns True once ExecuteNonQuery runs
    ''' without throwing. It returns False when the connection or mapping is Nothing or any step
    ''' throws; unlike the loaders, no error dialog is shown.
    ''' </summary>
    Public Shared Function EditFormKeyMapping(ByRef pobjConnection As SQLiteConnection, ByRef pobjFormKeyMapping As FormKeyMapping) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjFormKeyMapping IsNot Nothing Then
            ' Holds the FormID and ActionCode slot numbers. They are handed to GetUpdateQuery
            ' together with both arrays and SIZE.
            Dim intColumns() As Integer = {KeyMapping.FormID, KeyMapping.ActionCode}
            Dim aryColumns(KeyMapping.SIZE) As String
            Dim aryValues(KeyMapping.SIZE) As String
            Dim objCommand As SQLiteCommand = pobjConnection.CreateCommand
            Dim strSql As String

            Try

                aryColumns(KeyMapping.FormID) = FORM_ID
                aryColumns(KeyMapping.ActionCode) = ACTION_CODE
                aryColumns(KeyMapping.KeyCode) = KEY_CODE
                aryColumns(KeyMapping.KeyData) = "KeyData"
                aryColumns(KeyMapping.Modifiable) = IS_MODIFIABLE
                aryColumns(KeyMapping.MenuId) = MENU_ID
                aryColumns(KeyMapping.Show) = SHOW_VALUE

                ' Numeric fields are converted to text implicitly; KeyCode and the two Boolean
                ' fields go through GetSQLStringValue1 instead. CStr on a Boolean yields "True" or
                ' "False". That is the text that the Upper(Show) = 'TRUE' filter and Boolean.Parse
                ' in SetFormKeyMappings work with.
                aryValues(KeyMapping.FormID) = pobjFormKeyMapping.FormID
                aryValues(KeyMapping.ActionCode) = pobjFormKeyMapping.ActionCode
                aryValues(KeyMapping.KeyCode) = GetSQLStringValue1(pobjFormKeyMapping.KeyCode)
                aryValues(KeyMapping.KeyData) = pobjFormKeyMapping.KeyData
                aryValues(KeyMapping.Modifiable) = GetSQLStringValue1(CStr(pobjFormKeyMapping.IsModifiable))
                aryValues(KeyMapping.MenuId) = pobjFormKeyMapping.MenuID
                aryValues(KeyMapping.Show) = GetSQLStringValue1(CStr(pobjFormKeyMapping.Show))


                strSql = LocalDbUtility.GetUpdateQuery("FormKeyMappings", aryColumns, aryValues, intColumns, KeyMapping.SIZE)

                objCommand.CommandText = strSql
                objCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not objCommand Is Nothing Then objCommand = Nothing
            End Try
        End If

        Return False

    End Function
    ''' <summary>
    ''' Loads mappings joined with ActionMaster, so each one carries the action's Name. The inner
    ''' join drops mappings whose ActionCode has no matching ActionID. Only shown mappings are
    ''' returned unless pblnShowAll is True, pintFormID above zero narrows the result to one form,
    ''' and rows are ordered by FormID, then ActionCode.
    ''' </summary>
    Public Shared Function GetFormKeyMapping(ByRef pobjConnection As SQLiteConnection, Optional pintFormID As Integer = 0, Optional ByVal pblnShowAll As Boolean = False) As FormKeyMappingCollection
        Dim strCriteria As String = ""
        If pobjConnection IsNot Nothing Then
            Dim objCommand As SQLiteCommand
            Dim objSQLiteReader As SQLiteDataReader = Nothing
            Dim strSQL As String
            Dim objFormKeyMapping As KeyMaps.FormKeyMapping
            GetFormKeyMapping = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                strSQL = "SELECT F.*,A.Name FROM FormKeyMappings F ,ActionMaster A"
                strCriteria = " Where F.ActionCode = A.ActionID"
                If Not pblnShowAll Then
                    ' Upper makes "True", "TRUE" and "true" all pass. A NULL Show compares as
                    ' unknown, so such rows are dropped unless pblnShowAll is set.
                    strCriteria &= " And Upper(Show) = 'TRUE' "
                End If
                If pintFormID > 0 Then
                    If strCriteria.Length > 0 Then
                        strCriteria &= " AND FormId  = " & CStr(pintFormID)
                    Else
                        strCriteria = " WHERE FormId = " & CStr(pintFormID)
                    End If
                End If
                ' Example: form 3 without pblnShowAll gives "... WHERE F.ActionCode = A.ActionID
                ' And Upper(Show) = 'TRUE'  AND FormId  = 3 Order By FormID,ActionCode".
                strSQL = strSQL & " " & strCriteria & " Order By FormID,ActionCode"
                objCommand.CommandText = strSQL

                objSQLiteReader = objCommand.ExecuteReader()

                If Not objSQLiteReader Is Nothing Then
                    GetFormKeyMapping = New KeyMaps.FormKeyMappingCollection
                    Do While objSQLiteReader.Read
                        objFormKeyMapping = New FormKeyMapping
                        SetFormKeyMappings(objSQLiteReader, objFormKeyMapping)

                        GetFormKeyMapping.Add(objFormKeyMapping)
                    Loop
                End If
                Return GetFormKeyMapping

            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message.ToString(), GUI.Constants.MY_TITLE, "FormKeyMapping Collection", CommonDialog.CustomDialogIcons.Error)
            Finally
                ' Consumes any unread rows before the reader is closed. This also runs on the
                ' successful Return path above.
                If objSQLiteReader IsNot Nothing Then
                    While objSQLiteReader.Read()
                    End While
                End If
                objCommand = Nothing
                If objSQLiteReader IsNot Nothing Then objSQLiteReader.Close()
                objSQLiteReader = Nothing
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the mapping attached to one menu id, or Nothing when no row matches or the query
    ''' throws before a row is read. Each row read overwrites objFormKeyMapping, so with several
    ''' matches the last one read is returned; the query has no ORDER BY.
    ''' </summary>
    Public Shared Function GetFormKeyMappingFromMenuId(ByRef pobjConnection As SQLiteConnection, ByVal pintMenuID As Integer, Optional ByVal pblnShowAll As Boolean = False) As FormKeyMapping
        Dim objFormKeyMapping As FormKeyMapping = Nothing
        Dim objSQLiteReader As SQLiteDataReader = Nothing


        Try
            If pobjConnection IsNot Nothing Then
                Dim objCommand As SQLiteCommand
                Dim strSQL As String

                objCommand = pobjConnection.CreateCommand()
                ' Unlike GetFormKeyMapping, the Show test here is qualified with the F alias.
                strSQL = "Select F.*,A.Name from FormKeyMappings F ,ActionMaster A where F.ActionCode = A.ActionID and F.MenuId =" & CStr(pintMenuID)
                If Not pblnShowAll Then
                    strSQL &= " and Upper(F.Show) = 'TRUE'"
                End If

                objCommand.CommandText = strSQL

                objSQLiteReader = objCommand.ExecuteReader()

                If Not objSQLiteReader Is Nothing Then
                    While objSQLiteReader.Read
                        objFormKeyMapping = New FormKeyMapping
                        SetFormKeyMappings(objSQLiteReader, objFormKeyMapping)


                    End While
                End If
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message.ToString(), GUI.Constants.MY_TITLE, "FormKeyMapping Collection", CommonDialog.CustomDialogIcons.Error)
        Finally
            ' Here Finally only closes the reader, and the single Return below serves the success,
            ' empty and error paths alike.
            If objSQLiteReader IsNot Nothing Then objSQLiteReader.Close()

        End Try

        Return objFormKeyMapping
    End Function
    ''' <summary>
    ''' Public so that both FormKeyMapping loaders can fill objects. It needs the Name column from
    ''' the ActionMaster join, which both queries select. FormID, ActionCode, KeyData and MenuID are
    ''' converted implicitly from the column values.
    ''' </summary>
    Public Shared Sub SetFormKeyMappings(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormKeyMapping As FormKeyMapping)

        If pobjFormKeyMapping Is Nothing Then pobjFormKeyMapping = New FormKeyMapping

        pobjFormKeyMapping.FormID = pobjSQLiteReader(FORM_ID)
        pobjFormKeyMapping.ActionCode = pobjSQLiteReader(ACTION_CODE)
        pobjFormKeyMapping.KeyCode = GetStringValue(pobjSQLiteReader(KEY_CODE))
        pobjFormKeyMapping.KeyData = pobjSQLiteReader(KEY_DATA)
        pobjFormKeyMapping.ActionName = pobjSQLiteReader(ACTION_Name)
        ' Modifiable and Show are parsed from text, and Boolean.Parse accepts any letter case.
        ' DBNull or text that does not parse, such as "1", leaves the property at its default
        ' False, because the exception is swallowed here.
        Try
            If pobjSQLiteReader(IS_MODIFIABLE) IsNot DBNull.Value Then
                pobjFormKeyMapping.IsModifiable = Boolean.Parse(pobjSQLiteReader(IS_MODIFIABLE))
            End If
        Catch ex As Exception

        End Try
        pobjFormKeyMapping.MenuID = pobjSQLiteReader(MENU_ID)
        Try
            If pobjSQLiteReader(SHOW_VALUE) IsNot DBNull.Value Then
                pobjFormKeyMapping.Show = Boolean.Parse(pobjSQLiteReader(SHOW_VALUE))
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
