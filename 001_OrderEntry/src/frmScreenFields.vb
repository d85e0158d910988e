' Lets the user choose which fields of a screen are shown, and in what order and width, and stores
' that choice either through a local SQLite-backed Screen object or on a server. Screen names come
' from ScreenId.txt. LoadScreenFields sets up the fetch and save parameter names and, when a
' screen id is preset, loads that screen's fields at once. LoadFields parses the fetched records
' into mobjRecordHelper, which SaveData, IsRemovable and GetWidth later read by row and column.
' SaveData flattens the checked rows into parallel name and value arrays. PersistInformation lets
' another form save its live column layout through the same path.
Option Explicit On

Imports System.IO
Imports Utilities
Imports LocalDb
Imports System.Data
Imports Constants
Imports GUI
Imports SQLLiteConnection = Finisar.SQLite.SQLiteConnection

Public Class frmScreenFields
    Inherits cmpForm

#Region "Code for All Forms"

    ''' <summary>
    ''' Mirrors the native list view column structure so that SendMessage can fill it in place;
    ''' field order and types must keep the native layout because the structure is passed by
    ''' reference.
    ''' </summary>
    Public Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure


    ''' <summary>
    ''' lParam is the column structure passed ByRef, so values written by the native side come back
    ''' in the caller's variable.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" _
        (ByVal hWnd As IntPtr, ByVal Message As Int32, _
         ByVal wParam As Int32, ByRef objLVCOLUMN As LV_COLUMN) As Int32

    ''' <summary>
    ''' The get and set column messages are offsets 95 and 96 from this base.
    ''' </summary>
    Const LVM_FIRST As Integer = &H1000
    Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

#End Region

    ''' <summary>
    ''' A value of -1 makes LoadScreenFields skip selection and LoadFields return early; the field
    ''' starts at 0, not -1.
    ''' </summary>
    Dim mlngScreenId As Long
    'Data Portion
    Dim mstrFetchParameterNames(4) As String
    ''' <summary>
    ''' Paired by index with mstrFetchParameterNames; only slots 0 to 2 are filled.
    ''' </summary>
    Dim mstrFetchParameterValues(4) As String
    ''' <summary>
    ''' Sized in LoadScreenFields with NUMBER_OF_USERSCREENFIELD_PARAMETERS as upper bound; SaveData
    ''' appends the row index to each name.
    ''' </summary>
    Dim mstrSaveParameterNames() As String

    ''' <summary>
    ''' Holds the last parsed reply: row 0 has status, message and record count, rows 1 onward one
    ''' field each. SaveData replaces it with the save reply, so later IsRemovable and GetWidth
    ''' calls read that reply.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Number of rows checked at load. It is only ever incremented, so a second load adds to the
    ''' earlier count.
    ''' </summary>
    Dim mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Record count from row 0, column 2 of the last fetch.
    ''' </summary>
    Dim mintNumberOfRecords As Integer

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mobjScreens As InheritedList.LocalDb.Screen
    Private mlngUserId As Long
    ''' <summary>
    ''' True routes reads and writes through mobjScreens; False routes them to the server through
    ''' mobjGetDataForStocks.
    ''' </summary>
    Private mblnFetchNSaveToZALRORO As Boolean
    ''' <summary>
    ''' Set by SetLocalDatabaseConnections and handed to the Screen object when it is first built.
    ''' </summary>
    Dim mobjSQLLiteScreensCon As SQLLiteConnection
    Dim mobjSQLLiteUserScreenFieldsCon As SQLLiteConnection

    ' Defines Col for UserScreenFields Sp.
    Private Enum UserScreenFields
        ''' <summary>
        ''' Column positions of a user screen field record, numbered from 0, with SIZE equal to
        ''' their count, 15. USFSFID (4) and USFFIELD3 (12) match the literal columns LoadFields
        ''' reads for field id and width.
        ''' </summary>
        USFID
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
        SIZE
    End Enum

    ''' <summary>
    ''' InitializeComponentCustom must follow InitializeComponent because it configures the combo
    ''' created there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Public WriteOnly Property DataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = value
            ' Takes the user id from the supplied object, overwriting any earlier UserId; Nothing
            ' leaves the user id unchanged.
            If mobjGetDataForStocks IsNot Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set
    End Property

    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SQLLiteConnection, ByRef pobjUserScreenFieldsConnections As SQLLiteConnection)
        ' Stores the references only; nothing is opened here.
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub

    ''' <summary>
    ''' Fills the screen combo from ScreenId.txt in the startup folder, one "id,name" per line, so
    ''' "12,Name" becomes ScreenIds(12, "Name").
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim objStreamReader As StreamReader = Nothing
        Dim strText As String = Nothing
        Dim strSplitter As String = ","
        Dim strArr() As String

        Try
            objStreamReader = New StreamReader(Application.StartupPath & "\ScreenId.txt")

            ' The loop ends only when ReadLine returns Nothing at end of file, because IsDBNull is
            ' false for any string.
            While Not IsDBNull(strText)
                strText = objStreamReader.ReadLine
                If strText Is Nothing = True Then
                    Exit While
                End If
                ' Only the first two parts are used; a line without a comma or with a non-numeric
                ' id throws and ends reading.
                strArr = strText.Split(CType(strSplitter, Char))
                Me.cboScreenName.Items.Add(New ScreenIds(CType(strArr(0), Long), strArr(1)))
            End While
        Catch ex As Exception
            ' Any failure, including a missing file, silently keeps the items added so far.
            Exit Sub
        Finally
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
                objStreamReader = Nothing
            End If
        End Try
    End Sub
    Private Sub InitializeComponentCustom()
        Me.cboScreenName.DisplayMember = "Text"
    End Sub
    Private Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadScreenFields()
    End Sub
    Private Sub LoadScreenFields()
        ' The constant is the upper bound, so the array has one more slot than its value.
        ReDim mstrSaveParameterNames(UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)

        ReadScreenNames()

        mstrFetchParameterNames(0) = UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = UserScreenFieldBean.f_ScrId

        mstrSaveParameterNames(0) = UserScreenFieldBean.f_Id
        mstrSaveParameterNames(1) = UserScreenFieldBean.f_UsId
        mstrSaveParameterNames(2) = UserScreenFieldBean.f_ModeId
        mstrSaveParameterNames(3) = UserScreenFieldBean.f_ScrId
        mstrSaveParameterNames(4) = UserScreenFieldBean.f_SfId
        mstrSaveParameterNames(5) = UserScreenFieldBean.f_Position
        mstrSaveParameterNames(6) = UserScreenFieldBean.f_CreatedBy
        mstrSaveParameterNames(7) = UserScreenFieldBean.f_CreatedAt
        mstrSaveParameterNames(8) = UserScreenFieldBean.f_LastUpdatedBy
        mstrSaveParameterNames(9) = UserScreenFieldBean.f_LastUpdatedAt
        mstrSaveParameterNames(10) = UserScreenFieldBean.f_Field1
        mstrSaveParameterNames(11) = UserScreenFieldBean.f_Field2
        mstrSaveParameterNames(12) = UserScreenFieldBean.f_Field3
        mstrSaveParameterNames(13) = UserScreenFieldBean.f_Field4
        mstrSaveParameterNames(14) = UserScreenFieldBean.f_RowState

        ' With a preset id, selects the matching screen, locks the combo and fetch button so only
        ' that screen is edited, and loads it; no match loads nothing.
        If mlngScreenId <> -1 Then
            For Each objScreen As ScreenIds In Me.cboScreenName.Items
                If objScreen.ScreenId = mlngScreenId Then
                    Me.cboScreenName.Text = objScreen.ScreenName
                    Me.cboScreenName.Enabled = False
                    btnGetScreenFields.Enabled = False
                    LoadFields()

                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetScreenFields.Click
        ' Matches by displayed name; with no match the previous id stays, and with duplicate names
        ' the last one wins.
        For Each objScreen As ScreenIds In Me.cboScreenName.Items
            If objScreen.ScreenName = Me.cboScreenName.Text Then
                mlngScreenId = objScreen.ScreenId
            End If
        Next

        LoadFields()
    End Sub
    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property

    Public Property FetchNSaveToZALRORO() As Boolean
        Get
            Return mblnFetchNSaveToZALRORO
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToZALRORO = Value
        End Set
    End Property

    Private Sub LoadFields()
        If mlngScreenId = -1 Then
            Exit Sub
        End If

        mstrFetchParameterValues(0) = mlngUserId
        mstrFetchParameterValues(1) = ScreenConstants.MODE_THICK_CLIENT
        mstrFetchParameterValues(2) = mlngScreenId

        Dim strReply As String
        If FetchNSaveToZALRORO Then
            ' Built once with the user and screen ids current at that moment, then reused by later
            ' loads.
            If mobjScreens Is Nothing Then
                mobjScreens = New InheritedList.LocalDb.Screen(mlngUserId, mlngScreenId, mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
            End If
            strReply = mobjScreens.GetPreEditUserScreenFields()
        Else
            strReply = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, _
                                                        mstrFetchParameterValues, False, Nothing)
        End If
        mobjRecordHelper = New RecordSplitter.RecordHelper(strReply)
        ' A non-zero status in row 0, column 0 means failure; column 1 holds the message and the
        ' list is left unchanged.
        If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
            MessageBox_Show(Me, mobjRecordHelper.getField(0, 1), gstrMyTitle, GUI.Constants.MY_TITLE, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Me.lvwScreenFields.Items.Clear()

            ' Clear also removes columns. Four are rebuilt: the checkbox column, the visible name,
            ' and hidden zero-width id and width columns that later code reads as SubItems 2 and
            ' 3.
            Me.lvwScreenFields.Clear()
            Me.lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
            Me.lvwScreenFields.Columns.Add("Columns", Me.lvwScreenFields.Width, HorizontalAlignment.Left)
            Me.lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
            Me.lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
            Me.lvwScreenFields.CheckBoxes = True

            Dim intStartFrom As Integer
            ' For record i, column 15 gives the display name, 4 the field id and 12 the width.
            For intStartFrom = 1 To Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                Me.lvwScreenFields.Items.Add("")
                Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intStartFrom, 15))
                Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intStartFrom, 4))
                Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intStartFrom, 12))
                ' Checked when column 17 is "Y" or column 16 is "N", so a record with "N" in 16 is
                ' checked whatever 17 holds.
                If mobjRecordHelper.getField(intStartFrom, 17) = "Y" Or mobjRecordHelper.getField(intStartFrom, 16) = "N" Then
                    Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).Checked = True
                    mintNumberOfShowRecords += 1
                Else
                    Me.lvwScreenFields.Items(Me.lvwScreenFields.Items.Count - 1).Checked = False
                End If
            Next

            mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
        End If
    End Sub
    ''' <summary>
    ''' Builds the save request from checked items in list order and returns the reply, or its error
    ''' message, for display.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim lngCCount As Integer
        Dim lngRowCount As Integer
        Dim llngNoOfParamsInSave As Integer
        Dim llngCount As Integer
        Dim lArrCol() As String
        Dim lArrVal() As String
        ' Passed to LVM_GETCOLUMN with mask 32, after which iOrder is read back from it.
        Dim objLVCOLUMN As LV_COLUMN
        objLVCOLUMN = New LV_COLUMN()
        objLVCOLUMN.mask = 32

        llngNoOfParamsInSave = UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
        lngRowCount = Me.lvwScreenFields.CheckedItems.Count

        ' Sized for the larger of the rows checked now and those checked at load, plus three spare
        ' slots. For example, with 15 parameters, 3 checked and 2 shown, the upper bound is 47,
        ' the length 48, and the row count goes at index 45.
        If lngRowCount > mintNumberOfShowRecords Then
            ReDim lArrCol(llngNoOfParamsInSave * lngRowCount + 2)
            ReDim lArrVal(llngNoOfParamsInSave * lngRowCount + 2)
        Else
            ReDim lArrCol(llngNoOfParamsInSave * mintNumberOfShowRecords + 2)
            ReDim lArrVal(llngNoOfParamsInSave * mintNumberOfShowRecords + 2)
        End If

        For lngCCount = 0 To Me.lvwScreenFields.CheckedIndices.Count - 1
            For llngCount = 0 To llngNoOfParamsInSave
                ' Row k uses slots starting at k times the parameter count, and each name gets the
                ' row suffix, so a name "X" in row 2 becomes "X2". Values start as fetched record
                ' k+1 when it exists, so ids carry over.
                lArrCol(lngCCount * llngNoOfParamsInSave + llngCount) = mstrSaveParameterNames(llngCount) & lngCCount
                If mintNumberOfRecords > lngCCount Then
                    lArrVal(lngCCount * llngNoOfParamsInSave + llngCount) = mobjRecordHelper.getField(lngCCount + 1, llngCount)
                End If
            Next
            If lngCCount <= mintNumberOfRecords Then
                ' Overwrites user, mode, screen and position (the row index), and sets width from
                ' GetWidth for the field id in SubItem 2.
                lArrVal(lngCCount * llngNoOfParamsInSave + 1) = mlngUserId
                lArrVal(lngCCount * llngNoOfParamsInSave + 2) = ScreenConstants.MODE_THICK_CLIENT
                lArrVal(lngCCount * llngNoOfParamsInSave + 3) = mlngScreenId
                lArrVal(lngCCount * llngNoOfParamsInSave + 5) = lngCCount
                lArrVal(lngCCount * llngNoOfParamsInSave + 12) = GetWidth(Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lngCCount)).SubItems(2).Text)

                ' An empty record id means no stored row exists, so width comes from the hidden
                ' width column instead.
                If lArrVal(lngCCount * llngNoOfParamsInSave + 0).Trim.Length = 0 Then
                    lArrVal(lngCCount * llngNoOfParamsInSave + 12) = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lngCCount)).SubItems(3).Text
                End If
            End If
            ' The field id always comes from the list item.
            lArrVal(lngCCount * llngNoOfParamsInSave + 4) = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lngCCount)).SubItems(2).Text

            Dim lstrCol As String = Me.lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lngCCount)).SubItems(1).Text

            ' When live headers are passed, the header whose text equals the display name supplies
            ' its real display order (iOrder) and current width, overriding position and width. If
            ' this throws, the earlier values stay.
            If pobjColumnHeader IsNot Nothing Then
                For Each oColumnHeader As ColumnHeader In pobjColumnHeader
                    If oColumnHeader.Text = lstrCol Then
                        Dim m_is_reordered As Boolean
                        Try
                            m_is_reordered = SendMessage(oColumnHeader.ListView.Handle, _
                            LVM_GETCOLUMN, oColumnHeader.Index, objLVCOLUMN) <> 0
                            lArrVal(lngCCount * llngNoOfParamsInSave + 5) = objLVCOLUMN.iOrder
                            lArrVal(lngCCount * llngNoOfParamsInSave + 12) = oColumnHeader.Width
                        Catch ex As Exception
                            '' Don't do anything
                            ' Keep default value
                        End Try
                        Exit For
                    End If
                Next
            End If

        Next lngCCount

        ' Calling code for Screen SPs requires the file missing columns to be passed appropriately
        For lngCCount = Me.lvwScreenFields.CheckedItems.Count To mintNumberOfShowRecords - 1
            ' Rows shown at load but now unchecked are sent blank, carrying only slot 0 and the
            ' last slot from the record at the same position. Rows are matched by position, not by
            ' which item was unchecked.
            For llngCount = 0 To llngNoOfParamsInSave
                lArrCol(lngCCount * llngNoOfParamsInSave + llngCount) = mstrSaveParameterNames(llngCount) & lngCCount
                lArrVal(lngCCount * llngNoOfParamsInSave + llngCount) = ""
            Next
            lArrVal(lngCCount * llngNoOfParamsInSave + 0) = mobjRecordHelper.getField(lngCCount + 1, 0)
            lArrVal(lngCCount * llngNoOfParamsInSave + llngNoOfParamsInSave - 1) = mobjRecordHelper.getField(lngCCount + 1, llngNoOfParamsInSave - 1)
        Next


        ' The row count goes in the third-from-last slot, using the same larger count that sized
        ' the arrays.
        lArrCol(lArrCol.Length - 3) = ScreenConstants.PARAMROWCOUNT

        If lngRowCount > mintNumberOfShowRecords Then
            lArrVal(lArrCol.Length - 3) = lngRowCount
        Else
            lArrVal(lArrCol.Length - 3) = mintNumberOfShowRecords
        End If

        Dim strReply As String

        If FetchNSaveToZALRORO Then
            Try
                ' Serialises values only: "0||" and the checked count, then "~", then values
                ' joined by "|", with "~" before each index that is a multiple of 15, so index 15
                ' starts the second group.
                Dim objStrBuilder As New Text.StringBuilder
                objStrBuilder.Append("0||")
                objStrBuilder.Append(lngRowCount)
                objStrBuilder.Append("~")

                For lngCCount = 0 To lArrVal.Length - 1
                    If lngCCount > 0 AndAlso lngCCount Mod 15 = 0 Then
                        objStrBuilder.Append("~")
                    ElseIf lngCCount > 0 Then
                        objStrBuilder.Append("|")
                    End If

                    objStrBuilder.Append(lArrVal(lngCCount))
                Next
                mobjScreens.SetPreEditUserScreenFields(objStrBuilder.ToString)
                ' A fixed success reply is used so the parsing below sees status 0.
                strReply = "0|Column Settings Successfully Saved"
            Catch ex As Exception
                strReply = "1|Error while Saving to Local Database : " & ex.Message
            End Try
        Else
            ' The server receives names and values as parallel arrays.
            strReply = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, lArrCol, lArrVal, False, Nothing)
        End If

        Try
            mobjRecordHelper = New RecordSplitter.RecordHelper(strReply)
            ' A non-zero status replaces the reply with its message. Otherwise the raw reply is
            ' returned, such as "0|Column Settings Successfully Saved". A parse failure returns a
            ' local database error text.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                strReply = mobjRecordHelper.getField(0, 1)
            End If
        Catch Ex As Exception
            strReply = "Error while Saving to Local Database : " & Ex.Message
        End Try

        Return strReply
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Passing Nothing means order and width come only from the list data; the form closes
        ' whatever the result.
        MessageBox_Show(Me, SaveData(Nothing), gstrMyTitle, GUI.Constants.MY_TITLE, MessageBoxIcon.Information)
        Me.Close()
    End Sub
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim strText As String
        strText = lvwScreenFields.Items(e.Index).SubItems(2).Text
        ' For screens 5, 11 and 86 every field stays checked. Elsewhere, unchecking is refused for
        ' fields IsRemovable rejects. The final state is whatever e.NewValue holds.
        If mlngScreenId <> 5 AndAlso mlngScreenId <> 11 AndAlso mlngScreenId <> 86 Then
            If IsRemovable(strText) = False And e.NewValue = CheckState.Unchecked Then
                Me.lvwScreenFields.Items(e.Index).Checked = True
                e.NewValue = CheckState.Checked
            End If
        Else
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Searches records from row 2 up to the record count minus one for the id in column 4. A field
    ''' is removable only when column 16 is "Y"; an id that is not found counts as not removable.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim index As Integer
        For index = 2 To mintNumberOfRecords - 1
            If mobjRecordHelper.getField(index, 4) = pstrFieldId Then
                If mobjRecordHelper.getField(index, 16) = "Y" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns column 12 of the first record whose column 4 matches, implicitly converted to
    ''' Integer. If rows 1 to the count minus one give no match, it returns 0.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim index As Integer
        For index = 1 To mintNumberOfRecords - 1
            If mobjRecordHelper.getField(index, 4) = pstrFieldId Then
                Return mobjRecordHelper.getField(index, 12)
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Lets another form store its list view layout: reloads fields with the current ScreenId, user
    ''' and connections, then saves using that form's headers. A load failure returns a fixed
    ''' message without saving.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Try
            LoadScreenFields()
        Catch ex As Exception
            Return "Some Error Occured while Loading ScreenFields"
        End Try
        Return SaveData(pobjColumnHeader)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns the text from index 2 up to the next "|": "0|abc|x" gives "abc". "NULL" in any case
    ''' becomes " NO RECORDS CHANGED". Input that is too short, or has no later "|", makes Substring
    ''' throw and returns an empty string.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Try
            Dim strMsg As String
            strMsg = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            If strMsg.ToUpper = "NULL" Then
                strMsg = " NO RECORDS CHANGED"
            End If
            Return strMsg
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Creates and opens a connection to the screens database in the startup folder, or reopens a
    ''' closed one. If it is still not open, the connection is discarded and a fresh one is tried.
    ''' That retry takes the create branch, which does not recurse, so recursion is at most one
    ''' level. Any exception clears the field and returns False.
    ''' </summary>
    Private Function ConnectToSQLLiteScreens() As Boolean
        Try
            If mobjSQLLiteScreensCon Is Nothing Then
                mobjSQLLiteScreensCon = New SQLLiteConnection()
                mobjSQLLiteScreensCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & General.DATABASE_SCREENS & ".db;New=False;Synchronous=False"
                mobjSQLLiteScreensCon.Open()
            Else
                If mobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    mobjSQLLiteScreensCon.Open()
                End If
                If mobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    mobjSQLLiteScreensCon = Nothing
                    Return ConnectToSQLLiteScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            mobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function
End Class
