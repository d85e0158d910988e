' Lets a user pick which fields of one screen are shown as columns, listing them in a checkbox
' ListView and saving the choice with the fields' positions and widths. LoadScreenFields fills the
' screen combo from ScreenId.txt and, when ScreenId is already set, locks the combo and calls
' LoadFields. LoadFields fetches the pre-edit records, either from the local database through
' ScreenSQL or from the server through GetDataForStocks, depending on FetchNSaveToZALRORO.
' SaveData reuses the RecordHelper and the two counters that LoadFields left behind, so it only
' works after a load. PersistInformation runs the load and save together and can take header order
' and width from a live ListView.
Imports System.Windows.Forms
Imports DataForStocks
Imports LocalDb
Imports CommonDialog
Imports GUI.Constants
Imports System.Text
Imports Constants
Imports RecordSplitter

Imports Utilities

Public Class frmScreenFieldsSQL
    ''' <summary>
    ''' Screen being edited. LoadScreenFields and LoadFields skip loading when it is -1; otherwise
    ''' it must match an id from ScreenId.txt.
    ''' </summary>
    Dim mlngScreenId As Long
    ''' <summary>
    ''' Five slots, but only user id, mode and screen id (indices 0 to 2) are filled and sent.
    ''' </summary>
    Dim mstrFetchParameterNames(4) As String
    Dim mstrFetchParameterValues(4) As String
    Dim mstrSaveParameterNames() As String
    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Show records is how many fields LoadFields left checked; records is the row count in the
    ''' fetched data. SaveData sizes its arrays from both.
    ''' </summary>
    Dim mintNumberOfShowRecords, mintNumberOfRecords As Integer
    Dim mobjGetDataForStocks As GetDataForStocks
    ''' <summary>
    ''' Created on the first local load and then reused by later loads and saves, so its user and
    ''' screen ids come from that first call.
    ''' </summary>
    Dim mobjScreens As ScreenSQL
    Dim mlngUserId As Long
    Dim mblnFetchNSaveToZALRORO As Boolean
    Dim mobjSQLLiteScreensCon As SqlClient.SqlConnection
    Dim mobjSQLLiteUserScreenFieldsCon As SqlClient.SqlConnection

    ''' <summary>
    ''' Column ordinals 0 to 14 of each fetched record, in the same order as mstrSaveParameterNames;
    ''' SIZE is the count, 15. LoadFields also reads columns 15, 16 and 17, which are beyond this
    ''' list.
    ''' </summary>
    Private Enum UserScreenFields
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
    ''' Managed layout of the Win32 LVCOLUMN structure, passed ByRef to SendMessage. Only mask and
    ''' iOrder are used here.
    ''' </summary>
    Structure LV_COLUMN
        Dim mask As Int32
        Dim fmt As Int32
        Dim cx As Int32
        Dim pszText As String
        Dim cchTextMax As Int32
        Dim iSubItem As Int32
        Dim iImage As Int32
        Dim iOrder As Int32
    End Structure


    ''' <summary>
    ''' Base of the Win32 list-view message range; the column messages are offsets from it.
    ''' </summary>
    Private Const LVM_FIRST As Int32 = &H1000
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Int32, ByVal wParam As Int32, ByRef objLVCOLUMN As LV_COLUMN) As Int32
    End Function

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#Region "Property Methods"
    ''' <summary>
    ''' Also copies the object's UserId into mlngUserId, so setting this after UserId overwrites
    ''' that value.
    ''' </summary>
    Public WriteOnly Property DataForStocks() As GetDataForStocks
        Set(ByVal Value As GetDataForStocks)
            mobjGetDataForStocks = Value
            If mobjGetDataForStocks IsNot Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set
    End Property


#End Region

#Region "Public Methods"
    ''' <summary>
    ''' ScreenSQL is built from these on the first local load, so they must be set before LoadFields
    ''' when FetchNSaveToZALRORO is True.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SqlClient.SqlConnection, ByRef pobjUserScreenFieldsConnections As SqlClient.SqlConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Each line of ScreenId.txt in the startup folder is split on commas, and its first two fields
    ''' become one combo item. Because the catch is empty, a missing file or a line without a comma
    ''' silently ends reading. Items added before the failure stay in the combo.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim fstrData As String = ""
        Dim fstrDelimeters As String = ","
        Dim fstrFields As String()
        Dim fstrReader As System.IO.StreamReader = Nothing

        Try
            fstrReader = New System.IO.StreamReader(Application.StartupPath & "\ScreenId.txt")

            ' IsDBNull is never true for a String, so the loop really ends on the Nothing check
            ' when ReadLine reaches end of file.
            While Not IsDBNull(fstrData)
                fstrData = fstrReader.ReadLine
                If fstrData Is Nothing Then
                    Exit While
                End If
                fstrFields = fstrData.Split(fstrDelimeters)
                cboScreenName.Items.Add(New ScreenIds(fstrFields(0), fstrFields(1)))
            End While
        Catch ex As Exception
        Finally
            ' Runs on both normal and failed reads, so the file handle is always released.
            If fstrReader IsNot Nothing Then
                fstrReader.Close()
                fstrReader = Nothing
            End If
        End Try
    End Sub

    Private Sub InitializeComponentCustom()
        cboScreenName.DisplayMember = "Text"
    End Sub

    Private Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadScreenFields()
    End Sub

    ''' <summary>
    ''' Runs on form load and again from PersistInformation. It re-reads ScreenId.txt into the combo
    ''' on each call.
    ''' </summary>
    Private Sub LoadScreenFields()
        ' Gives the save-name array an upper bound of the bean's parameter count. Indices 0 to 14
        ' are filled below, so that bound must be at least 14.
        ReDim mstrSaveParameterNames(UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)
        ReadScreenNames()

        mstrFetchParameterNames(0) = UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = UserScreenFieldBean.f_ScrId

        ' These names follow the UserScreenFields order, because SaveData pairs name index k with
        ' record column k.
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

        Dim fo As ScreenIdsSQL
        ' A preset ScreenId loads that screen directly and disables manual selection. An id not
        ' found in the combo leaves the list empty.
        If mlngScreenId <> -1 Then
            For Each fo In cboScreenName.Items
                If fo.ScreenId = mlngScreenId Then
                    cboScreenName.Text = fo.ScreenName
                    cboScreenName.Enabled = False
                    btnGetScreenFields.Enabled = False
                    LoadFields()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' If several items share the typed name, the last one wins. If none matches, the previous
    ''' ScreenId is kept and reloaded.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetScreenFields.Click
        Dim fo As ScreenIdsSQL
        For Each fo In cboScreenName.Items
            If fo.ScreenName = cboScreenName.Text Then
                mlngScreenId = fo.ScreenId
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

    ''' <summary>
    ''' The response's row 0 holds the status code in field 0, a message in field 1 and the record
    ''' count in field 2. Rows 1 to N are the records.
    ''' </summary>
    Private Sub LoadFields()
        Dim pstrData As String
        If mlngScreenId <> -1 Then
            mstrFetchParameterValues(0) = mlngUserId
            mstrFetchParameterValues(1) = ScreenConstants.MODE_THICK_CLIENT
            mstrFetchParameterValues(2) = mlngScreenId
            If FetchNSaveToZALRORO Then
                ' Built only once; the local connections must already have been supplied through
                ' SetLocalDatabaseConnections.
                If mobjScreens Is Nothing Then
                    mobjScreens = New ScreenSQL(mlngUserId, CInt(mlngScreenId), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                End If
                pstrData = mobjScreens.GetPreEditUserScreenFields
            Else
                pstrData = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If

            mobjRecordHelper = New RecordHelper(pstrData)

            ' A non-zero status means failure. The message is shown and the old list contents are
            ' kept.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
                Exit Sub
            End If

            lvwScreenFields.Items.Clear()
            ' Clear removes the columns as well as the items, so the four columns are rebuilt on
            ' each load.
            lvwScreenFields.Clear()
            lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
            lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
            ' Id and Width have zero width, so they stay hidden. SaveData and ItemCheck read them
            ' as SubItems(2) and SubItems(3).
            lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)

            lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)

            lvwScreenFields.CheckBoxes = True

            Dim fintNoOfRows, i As Integer
            mintNumberOfShowRecords = 0
            fintNoOfRows = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            For i = 1 To fintNoOfRows
                lvwScreenFields.Items.Add("")
                ' Record column 15 is the display name, which SaveData matches against header
                ' text. The field id and the width (USFFIELD3) follow it.
                lvwScreenFields.Items.Item(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(i, 15))
                lvwScreenFields.Items.Item(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(i, UserScreenFields.USFSFID))


                lvwScreenFields.Items.Item(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(i, UserScreenFields.USFFIELD3))


                ' Column 16 equal to "N" also makes IsRemovable return False. Such fields
                ' therefore always start checked and cannot be unchecked.
                If mobjRecordHelper.getField(i, 17) = "Y" Or mobjRecordHelper.getField(i, 16) = "N" Then
                    lvwScreenFields.Items.Item(lvwScreenFields.Items.Count - 1).Checked = True
                    mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                Else : lvwScreenFields.Items.Item(lvwScreenFields.Items.Count - 1).Checked = False
                End If

            Next
            mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
        End If
    End Sub

    ''' <summary>
    ''' Returns the save response text on success, or only its message part on failure. Passing
    ''' Nothing saves with the list's own order and widths.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim fblnFound As Boolean

        Dim fintCount, fintNumberOfColumns, fintRecordsSelected, fintIndex As Integer
        Dim fstrFieldNames(), fstrFieldValues() As String
        Dim fstrColumnName As String
        Dim fobjColumnData As New LV_COLUMN
        Dim fobjColumnHeaderOut As ColumnHeader
        ' &H20 is the Win32 LVCF_ORDER flag, so LVM_GETCOLUMN fills only iOrder.
        fobjColumnData.mask = &H20

        fintNumberOfColumns = UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
        fintRecordsSelected = lvwScreenFields.CheckedItems.Count
        ' Arrays are sized for whichever is larger, the currently checked count or the originally
        ' shown count. This leaves room to blank out fields that were unchecked.
        If fintRecordsSelected > mintNumberOfShowRecords Then
            ReDim fstrFieldNames(fintNumberOfColumns * fintRecordsSelected + 2)  '+2 for ,rowcount and recordset delimiter
            ReDim fstrFieldValues(fintNumberOfColumns * fintRecordsSelected + 2)
        Else
            ReDim fstrFieldNames(fintNumberOfColumns * mintNumberOfShowRecords + 2) '+2 for ,rowcount and recordset delimiter
            ReDim fstrFieldValues(fintNumberOfColumns * mintNumberOfShowRecords + 2)
        End If
        For fintCount = 0 To lvwScreenFields.CheckedIndices.Count - 1
            For fintIndex = 0 To fintNumberOfColumns

                ' Names carry the record ordinal as a suffix. For example, the second checked item
                ' (fintCount 1) gets each save name followed by "1".
                fstrFieldNames(fintCount * fintNumberOfColumns + fintIndex) = mstrSaveParameterNames(fintIndex) & fintCount
                If (fintCount < mintNumberOfRecords) Then
                    ' Values start as a copy of the record at the same ordinal, not the record of
                    ' the checked item. The lines below overwrite the parts that belong to the
                    ' item.
                    fstrFieldValues(fintCount * fintNumberOfColumns + fintIndex) = mobjRecordHelper.getField(fintCount + 1, fintIndex)
                End If

            Next
            If fintCount <= mintNumberOfRecords Then
                fstrFieldValues(fintCount * fintNumberOfColumns + 1) = mlngUserId
                fstrFieldValues(fintCount * fintNumberOfColumns + 2) = ScreenConstants.MODE_THICK_CLIENT
                fstrFieldValues(fintCount * fintNumberOfColumns + 3) = mlngScreenId

                ' By default, position is the order among checked items, and width is the stored
                ' width of the checked field id.
                fstrFieldValues(fintCount * fintNumberOfColumns + 5) = fintCount   'position
                fstrFieldValues(fintCount * fintNumberOfColumns + 12) = GetWidth(lvwScreenFields.Items.Item(lvwScreenFields.CheckedIndices(fintCount)).SubItems(2).Text)
                ' When the copied record has no id, the width is taken from the item's hidden
                ' Width subitem instead.
                If fstrFieldValues(fintCount * fintNumberOfColumns + 0).Trim.Length = 0 Then
                    fstrFieldValues(fintCount * fintNumberOfColumns + 12) = lvwScreenFields.Items.Item(lvwScreenFields.CheckedIndices(fintCount)).SubItems(3).Text
                End If

            End If
            ' Field id always comes from the checked item, so each ordinal slot describes that
            ' item.
            fstrFieldValues(fintCount * fintNumberOfColumns + 4) = lvwScreenFields.Items.Item(lvwScreenFields.CheckedIndices(fintCount)).SubItems(2).Text


            fstrColumnName = lvwScreenFields.Items.Item(lvwScreenFields.CheckedIndices(fintCount)).SubItems(1).Text
            If pobjColumnHeader IsNot Nothing Then
                For Each fobjColumnHeaderOut In pobjColumnHeader
                    If fobjColumnHeaderOut.Text = fstrColumnName Then
                        Try
                            ' When a header text matches the field's display name, its display
                            ' order (iOrder) replaces the position and its width replaces the
                            ' stored width. The search stops at the first match, and a failing
                            ' call leaves the defaults.
                            fblnFound = SendMessage(fobjColumnHeaderOut.ListView.Handle, LVM_GETCOLUMN, fobjColumnHeaderOut.Index, fobjColumnData)
                            fstrFieldValues(fintCount * fintNumberOfColumns + 5) = fobjColumnData.iOrder
                            fstrFieldValues(fintCount * fintNumberOfColumns + 12) = fobjColumnHeaderOut.Width
                        Catch ex As Exception
                        End Try
                        Exit For
                    End If
                Next fobjColumnHeaderOut
            End If
        Next

        ' Ordinals from the checked count up to the original shown count are fields that were
        ' unchecked. Each is sent blank except its record id and the value in the last column
        ' slot, both copied from the record at that ordinal.
        For fintIndex = lvwScreenFields.CheckedItems.Count To mintNumberOfShowRecords - 1
            For fintCount = 0 To fintNumberOfColumns
                fstrFieldNames(fintIndex * fintNumberOfColumns + fintCount) = mstrSaveParameterNames(fintCount) & fintIndex
                fstrFieldValues(fintIndex * fintNumberOfColumns + fintCount) = ""
            Next
            fstrFieldValues(fintIndex * fintNumberOfColumns) = mobjRecordHelper.getField(fintIndex + 1, 0)
            fstrFieldValues(fintIndex * fintNumberOfColumns + fintNumberOfColumns - 1) = mobjRecordHelper.getField(fintIndex + 1, fintNumberOfColumns - 1)
        Next
        'rowcount
        fstrFieldNames(fstrFieldNames.Length - 3) = ScreenConstants.PARAMROWCOUNT
        ' Row count is the larger of the two counts, matching how the arrays were sized.
        If fintRecordsSelected > mintNumberOfShowRecords Then
            fstrFieldValues(fstrFieldValues.Length - 3) = fintRecordsSelected
        Else : fstrFieldValues(fstrFieldValues.Length - 3) = mintNumberOfShowRecords
        End If

        Dim pstrData As String
        If FetchNSaveToZALRORO Then
            Try
                ' Local payload format: "0||", then the row count and "~", then every value with
                ' "|" between them, starting a new record with "~" at each multiple of 15. For
                ' example, index 15 is preceded by "~".
                Dim lstData As New StringBuilder
                'RowState
                lstData.Append("0||")
                'Row Count
                lstData.Append(Math.Max(fintRecordsSelected, mintNumberOfShowRecords))
                lstData.Append("~")
                For fintIndex = 0 To fstrFieldValues.Length - 1
                    If fintIndex > 0 AndAlso (fintIndex Mod 15) = 0 Then
                        lstData.Append("~")
                    ElseIf (fintIndex > 0) Then
                        lstData.Append("|")
                    End If
                    lstData.Append(fstrFieldValues(fintIndex))
                Next
                mobjScreens.SetPreEditUserScreenFields(lstData.ToString)
                ' A status-first string is built here so the response check below treats local and
                ' server saves the same way.
                pstrData = "0|Column Settings Successfully Saved"
            Catch ex As Exception
                pstrData = "1|Error while Saving to Local Database : " & ex.Message
            End Try
        Else
            pstrData = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, fstrFieldNames, fstrFieldValues, False, Nothing)
        End If

        Try
            mobjRecordHelper = New RecordHelper(pstrData)
            ' On failure only field 1, the message, is returned. On success the full response
            ' string is returned as it is.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                pstrData = mobjRecordHelper.getField(0, 1)

            End If
        Catch ex As Exception
            pstrData = "Error while Saving to Local Database : " & ex.Message
        End Try

        Return pstrData

    End Function

    ''' <summary>
    ''' Saves with the list's own order and widths, shows the result and closes the form whether or
    ''' not the save succeeded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim pstrMsg As String

        pstrMsg = SaveData(Nothing)
        MyMessage.Show(pstrMsg, "", MY_TITLE, CustomDialogIcons.Information)
        Me.Close()
    End Sub

    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim fstrFieldIdToSave As String = lvwScreenFields.Items.Item(e.Index).SubItems(2).Text
        ' For screens 5, 11 and 86, every change is forced back to Checked, so nothing can be
        ' hidden. On other screens, only unchecking a non-removable field is reverted.
        If mlngScreenId <> 5 AndAlso mlngScreenId <> 11 AndAlso mlngScreenId <> 86 Then
            If IsRemovable(fstrFieldIdToSave) = False And e.NewValue = CheckState.Unchecked Then
                lvwScreenFields.Items.Item(e.Index).Checked = True
                e.NewValue = CheckState.Checked
            End If
        Else
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Finds the first record with the given field id. It is removable only if column 16 is "Y".
    ''' Unknown ids count as not removable.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim i As Integer
        For i = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(i, UserScreenFields.USFSFID) = pstrFieldId Then
                If mobjRecordHelper.getField(i, 16) = "Y" Then
                    Return True
                End If
                Return False
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the stored width of the first record with the given id, or 0 if none matches. CInt
    ''' throws on a blank or non-numeric width.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim i As Integer
        For i = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(i, UserScreenFields.USFSFID) = pstrFieldId Then
                Return CInt(mobjRecordHelper.getField(i, UserScreenFields.USFFIELD3))
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Reloads the data and then saves using the caller's column headers. Loading errors become a
    ''' fixed message; errors raised by SaveData are not caught here.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Try
            Call LoadScreenFields()
        Catch ex As Exception
            Return "Some Error Occured while Loading ScreenFields"
        End Try
        Return SaveData(pobjColumnHeader)

    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the text between index 2 and the next "|". For example, "0|NULL|x" gives "NULL", which
    ''' is replaced by " NO RECORDS CHANGED". With no second "|" the substring call throws and "" is
    ''' returned.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Dim fstrMsg As String
        Try
            fstrMsg = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            If fstrMsg.ToUpper = "NULL" Then
                fstrMsg = " NO RECORDS CHANGED"
            End If
            Return fstrMsg
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens the screens connection when none exists, and reopens it when it is closed. If it is
    ''' still not open, it is dropped and ConnectToSQLExpressScreens is called.
    ''' </summary>
    Private Function ConnectToSQLLiteScreens() As Boolean
        Try
            If mobjSQLLiteScreensCon Is Nothing Then
                LocalDbUtilitySQL.OpenDatabase(mobjSQLLiteScreensCon, General.DATABASE_SCREENS, False)
            Else
                If mobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    mobjSQLLiteScreensCon.Open()
                End If
                'Resolves the issue of Connection null
                If (Not mobjSQLLiteScreensCon.State = ConnectionState.Open) Then
                    mobjSQLLiteScreensCon = Nothing
                    Call ConnectToSQLExpressScreens()
                End If
            End If
            ' True is also returned after the fallback call. False comes only from an exception,
            ' which also clears the connection.
            Return True
        Catch ex As Exception
            mobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function
#End Region

End Class
