' Lets the user choose which columns of a list screen are shown, in what order and how wide, and
' saves that choice to the server, to a local database, or to a per-user text file. The screen id
' and FetchNSaveToZALRORO, both set before the form loads, decide the path. Eight list screens
' keep their settings in one-line "name,position,width,flag|..." files under a folder named by the
' user id. The other screens fetch and save user screen field records through GetDataForStocks or
' LocalDb.ScreenSQL. Every path fills lvwScreenFields with one row per column, whose hidden
' subitems 1 to 4 hold name, id or order, width and a selection flag, and the save code reads
' those subitems back by index. The shared functions let a grid reorder a server response to match
' the saved file without opening the form.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Constants

Public Class frmScreenFields

#Region "Declarations"

#Region "Enums"
    ''' <summary>
    ''' Field order of one column entry in the local column files, "name,position,width,flag".
    ''' OldPosition is the extra response index that IS_ColumnStructureSame appends as a fifth
    ''' field. ItemCheck also uses SelectUnselect and OldPosition (3 and 4) as list subitem indexes,
    ''' and there they address the width subitem and the selection-flag subitem.
    ''' </summary>
    Private Enum FileStructure
        ColumnName
        Position
        Width
        SelectUnselect
        OldPosition
    End Enum
    ''' <summary>
    ''' Flag written in the fourth field of a file entry. Its numbers are the reverse of
    ''' IsColumnSelected, so a selected column is "1" in a file but "0" in list subitem 4.
    ''' </summary>
    Private Enum FileSelectUnselect
        Selected = 1
        Unselected = 0
    End Enum
    ''' <summary>
    ''' Value kept in list subitem 4: Selected is 0 and UnSelected is 1. The save code keeps a row
    ''' when this is Selected, or when AdditionalCheckForIsRemovable says the column cannot be
    ''' removed.
    ''' </summary>
    Private Enum IsColumnSelected
        Selected
        UnSelected
    End Enum
    ''' <summary>
    ''' Field order of one user screen field record as the save code lays it out. SIZE (15) is the
    ''' number of values per record that SaveData uses to place a "~" between records in the local
    ''' database message.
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
    ''' Field indexes inside each response record. Width shares index 12 with USFFIELD3, RowState
    ''' matches USFROWSTATE, and DisplayName, IsRemovable and IsDefault lie after the fields named
    ''' in UserScreenFields.
    ''' </summary>
    Private Enum UserScreenFieldsPosition
        ID = 0
        USID = 1
        Mode = 2
        SCRID = 3
        SFId = 4
        POSITION = 5
        CreatedBy = 6
        CreatedAt = 7
        UpdatedBy = 8
        UpdatedAt = 9
        Width = 12
        RowState = 14
        DisplayName = 15
        IsRemovable = 16
        IsDefault = 17
    End Enum
    ''' <summary>
    ''' Screen ids compared with mlngScreenId. NetPosition, NetPositionCons, MarketMovement,
    ''' TopGainers, TopLosers, Most_Active_by_Value, Most_Active_by_Volume and StrarMF are the eight
    ''' screens whose settings live in a local column file unless FetchNSaveToZALRORO is set. Every
    ''' other id goes through the user screen field records.
    ''' </summary>
    Private Enum ScreenFieldsMapping

        ActivityLog = 8
        ZALVITRO_Auction_List = 107
        Bhav_Copy = 155
        Contract_margin = 70
        Formula_Master = 140
        Ip_Address = 6
        Index_Movement = 94
        LoginInfo = 92
        Most_Active_by_Value = 89
        Most_Active_by_Volume = 90
        Market_Movement = 91
        MarketWatch = 61
        Margin_Summary = 14
        Margin_Details = 16
        DRARINEX_Limit_Summary = 17
        NSE_Auction_List = 108
        NSE_Contracts = 80
        NetPosition = 86
        Orders = 11
        Right_Limits = 71
        Trades = 5
        TradingRights = 85
        TopGainers = 87
        TopLosers = 88
        TurnoverSummary = 13
        TurnoverDetails = 15
        UserDeposit = 72
        UserMarginDetails = 7
        UserStocks = 12
        UserAdminMessages = 145
        Order_Trade_Summary = 1004
        StrarMF = 2000
        MarketMovement = 911
        TradeWiseNetPosition = 861
        ExecutedOrderSummary = 11005
        OFSOrderbulkModify = 11006
        NetPositionCons = 9000

    End Enum
#End Region

#Region "Controls"
    ''' <summary>
    ''' Managed copy of the Win32 LVCOLUMN layout, passed by reference to SendMessage with
    ''' LVM_GETCOLUMN. The field the code reads back is iOrder, the column's current display
    ''' position.
    ''' </summary>
    Public Structure LV_COLUMN
        ' Struct declaration.
        Public mask As Int32
        Public fmt As Int32
        Public cx As Int32
        Public pszText As String
        Public cchTextMax As Int32
        Public iSubItem As Int32
        Public iImage As Int32
        Public iOrder As Int32
    End Structure
#End Region
    ''' <summary>
    ''' Screen being edited. A value of -1 makes LoadScreenFields and LoadFields do nothing. Set it
    ''' through ScreenId before the form loads, because Load branches on it.
    ''' </summary>
    Private mlngScreenId As Long
    ''' <summary>
    ''' Request names and values for the pre-edit fetch. LoadScreenFields fills names 0 to 3 and
    ''' LoadFields fills the matching values: user, mode, screen and the Y/N default flag.
    ''' </summary>
    Private mstrFetchParameterNames(5) As String
    Private mstrFetchParameterValues(5) As String
    ''' <summary>
    ''' Field names for the save request, indexed by field position. SaveData appends the record
    ''' number to each, so the name at index 0 is sent as that name plus "2" for record 2.
    ''' </summary>
    Private mstrSaveParameterNames() As String
    ''' <summary>
    ''' Last parsed response. Record 0 is a header: field 0 is an error number, field 1 a message
    ''' and field 2 the row count. Records 1 onward hold one screen field each. SaveData,
    ''' IsRemovable and GetScreenFieldDetail read it, so LoadFields must have run first, and
    ''' SaveData replaces it with the save reply.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Row count used as the upper bound by IsRemovable and GetWidth. It is set by LoadFields from
    ''' header field 2, by SetDefaultFromFile from the file entries, or by GetColumnListFrmFile from
    ''' the grid's column count.
    ''' </summary>
    Private mintNumberOfRecords As Integer
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Local database access. LoadFields creates it once, in FetchNSaveToZALRORO mode, with the
    ''' user id, screen id and connections current at that moment. SaveData writes back through the
    ''' same instance.
    ''' </summary>
    Private mobjScreens As LocalDb.ScreenSQL
    Private mlngUserId As Long
    ''' <summary>
    ''' When True, fetch and save go to the local database for every screen, including the eight
    ''' file-based ones.
    ''' </summary>
    Private mblnFetchNSaveToZALRORO As Boolean
    ''' <summary>
    ''' True while code fills the list, so the file-screen branch of ItemCheck does not overwrite
    ''' widths and flags as rows are checked.
    ''' </summary>
    Private mblnIsLoading As Boolean = False
    ''' <summary>
    ''' Headers of the caller's grid. When set, GetColumnListFrmFile builds the list from them
    ''' instead of from stored settings.
    ''' </summary>
    Private mobjColunmHeaderColl As System.Windows.Forms.ListView.ColumnHeaderCollection

    ''' <summary>
    ''' Handed to LocalDb.ScreenSQL when it is first built. In local database mode, set them through
    ''' SetLocalDatabaseConnections before Load.
    ''' </summary>
    Private mobjSQLLiteScreensCon As SqlClient.SqlConnection
    Private mobjSQLLiteUserScreenFieldsCon As SqlClient.SqlConnection

    ''' <summary>
    ''' Column names that Load marks as required for some screens. GetColumnListFrmFile gives them
    ''' the Selected flag even when their grid width is 0, so they stay in the saved file.
    ''' </summary>
    Private mobjMandatoryCols4NetPos As ArrayList

    Private IsCalledFromButtonClick As Boolean

    Public Delegate Sub ColumnSettingsChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event ColSetChanged As ColumnSettingsChanged

    Private Const LVM_FIRST As Integer = 4096
    ''' <summary>
    ''' LVM_GETCOLUMN is the message sent through SendMessage to read a header's display order.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Integer = 4191
    Private Const LVM_SETCOLUMN As Integer = 4192

    ''' <summary>
    ''' Declared with a ByRef LV_COLUMN so the control fills the structure in place. For
    ''' LVM_GETCOLUMN the result is nonzero on success.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function

#End Region


#Region "Initalizing Control "

    Private Sub InitializeComponentCustom()

        Me.cboScreenName.DisplayMember = "Text"
    End Sub

#End Region

#Region "Constructor"
    ''' <summary>
    ''' InitializeComponent has to run first, because InitializeComponentCustom sets a property on
    ''' cboScreenName, which InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting the data source also copies its user id. A UserId assigned earlier is overwritten,
    ''' and one assigned later wins.
    ''' </summary>
    Public WriteOnly Property DataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
            If Not mobjGetDataForStocks Is Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set

    End Property
    Public WriteOnly Property ColumnsForNetPosition() As System.Windows.Forms.ListView.ColumnHeaderCollection
        Set(ByVal value As System.Windows.Forms.ListView.ColumnHeaderCollection)
            mobjColunmHeaderColl = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the connections. They take effect when LoadFields first creates mobjScreens, so
    ''' calling this again does not reach an instance that already exists.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SqlClient.SqlConnection, ByRef pobjUserScreenFieldsConnections As SqlClient.SqlConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub
    ''' <summary>
    ''' Each line of ScreenId.txt is "id,name". Items are replaced on every call. A
    ''' line without a comma throws, and the catch stops reading the rest of the file.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim objStreamReader As StreamReader = Nothing
        Try
            Dim strTempData As String = ""
            Dim strSperator As String = ","
            Dim strArray As String()
            ' The path is in the application folder, not a user folder, so every user shares the
            ' same screen list.
            objStreamReader = New StreamReader(Application.StartupPath & "\ScreenId.txt")
            cboScreenName.Items.Clear()
            ' The loop ends through the Nothing check below, once ReadLine reaches the end of the
            ' file.
            Do While Not IsDBNull(strTempData)
                strTempData = objStreamReader.ReadLine
                If strTempData Is Nothing Then
                    Exit Do
                End If
                strArray = strTempData.Split(strSperator)
                ' Only the first two comma fields are used; any further fields on the line are
                ' ignored.
                cboScreenName.Items.Add(New ScreenIds(strArray(0), strArray(1)))
            Loop
        Catch expException As System.Exception
        Finally
            If Not objStreamReader Is Nothing Then
                objStreamReader.Close()
                objStreamReader = Nothing
            End If
        End Try
    End Sub
#End Region

#Region "Form Control"
    Private Sub frmScreenFields_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
    ''' <summary>
    ''' mlngScreenId, FetchNSaveToZALRORO, the user id and the grid headers must be set before the
    ''' form loads, because every decision here and in the loaders reads them.
    ''' </summary>
    Public Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These three screens get a list of column names that GetColumnListFrmFile keeps as
        ' selected even at width 0. NetPosition gets 24 names, NetPositionCons the same 24 plus
        ' four more, and StrarMF one. Other screens leave the list Nothing.
        If mlngScreenId = ScreenFieldsMapping.NetPosition Then
            mobjMandatoryCols4NetPos = New ArrayList
            mobjMandatoryCols4NetPos.Add("Select")
            mobjMandatoryCols4NetPos.Add("Symbol")
            mobjMandatoryCols4NetPos.Add("CMP")
            mobjMandatoryCols4NetPos.Add("LTP")
            mobjMandatoryCols4NetPos.Add("M2M+PL")
            mobjMandatoryCols4NetPos.Add("M2M")
            mobjMandatoryCols4NetPos.Add("P/L")
            mobjMandatoryCols4NetPos.Add("Del/CNC")
            mobjMandatoryCols4NetPos.Add("UserId")
            mobjMandatoryCols4NetPos.Add("Exch")
            mobjMandatoryCols4NetPos.Add("Mkt")
            mobjMandatoryCols4NetPos.Add("Seg")
            mobjMandatoryCols4NetPos.Add("B. Qty")
            mobjMandatoryCols4NetPos.Add("S. Qty.")
            mobjMandatoryCols4NetPos.Add("C/F Qty")
            mobjMandatoryCols4NetPos.Add("C/F Av Pr")
            mobjMandatoryCols4NetPos.Add("B. Val")
            mobjMandatoryCols4NetPos.Add("S. Val")
            mobjMandatoryCols4NetPos.Add("CMP Identifier")
            mobjMandatoryCols4NetPos.Add("Unique Identifier")
            mobjMandatoryCols4NetPos.Add("Dealer Id")
            mobjMandatoryCols4NetPos.Add("Intra/CNC Flag")
            mobjMandatoryCols4NetPos.Add("MarketLot")
            mobjMandatoryCols4NetPos.Add("Client Name")
        ElseIf mlngScreenId = ScreenFieldsMapping.NetPositionCons Then
            mobjMandatoryCols4NetPos = New ArrayList
            mobjMandatoryCols4NetPos.Add("Select")
            mobjMandatoryCols4NetPos.Add("Symbol")
            mobjMandatoryCols4NetPos.Add("CMP")
            mobjMandatoryCols4NetPos.Add("LTP")
            mobjMandatoryCols4NetPos.Add("M2M+PL")
            mobjMandatoryCols4NetPos.Add("M2M")
            mobjMandatoryCols4NetPos.Add("P/L")
            mobjMandatoryCols4NetPos.Add("Del/CNC")
            mobjMandatoryCols4NetPos.Add("UserId")
            mobjMandatoryCols4NetPos.Add("Exch")
            mobjMandatoryCols4NetPos.Add("Mkt")
            mobjMandatoryCols4NetPos.Add("Seg")
            mobjMandatoryCols4NetPos.Add("B. Qty")
            mobjMandatoryCols4NetPos.Add("S. Qty.")
            mobjMandatoryCols4NetPos.Add("C/F Qty")
            mobjMandatoryCols4NetPos.Add("C/F Av Pr")
            mobjMandatoryCols4NetPos.Add("B. Val")
            mobjMandatoryCols4NetPos.Add("S. Val")
            mobjMandatoryCols4NetPos.Add("CMP Identifier")
            mobjMandatoryCols4NetPos.Add("Unique Identifier")
            mobjMandatoryCols4NetPos.Add("Dealer Id")
            mobjMandatoryCols4NetPos.Add("Intra/CNC Flag")
            mobjMandatoryCols4NetPos.Add("MarketLot")
            mobjMandatoryCols4NetPos.Add("Client Name")
            mobjMandatoryCols4NetPos.Add("CMP_NSE")
            mobjMandatoryCols4NetPos.Add("M2M_NSE")
            mobjMandatoryCols4NetPos.Add("M2M+PL_NSE")
            mobjMandatoryCols4NetPos.Add("CMPNSEIdentifier")
        ElseIf mlngScreenId = ScreenFieldsMapping.StrarMF Then
            mobjMandatoryCols4NetPos = New ArrayList
            mobjMandatoryCols4NetPos.Add("SchemeCode")
        End If

        ' File-based screens read their columns from the grid, unless FetchNSaveToZALRORO routes them
        ' to the local database. mblnIsLoading keeps ItemCheck from rewriting widths while rows
        ' are checked from code.
        If (mlngScreenId = ScreenFieldsMapping.NetPosition OrElse mlngScreenId = ScreenFieldsMapping.NetPositionCons OrElse mlngScreenId = ScreenFieldsMapping.MarketMovement OrElse mlngScreenId = ScreenFieldsMapping.TopGainers OrElse mlngScreenId = ScreenFieldsMapping.TopLosers OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Value OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Volume OrElse _
        mlngScreenId = ScreenFieldsMapping.StrarMF) AndAlso FetchNSaveToZALRORO = False Then
            mblnIsLoading = True
            GetColumnListFrmFile()
            mblnIsLoading = False
        Else
            mblnIsLoading = True
            LoadScreenFields()
            mblnIsLoading = False
        End If
    End Sub

#End Region

#Region "Screen Fields"
    ''' <summary>
    ''' Prepares the request field names and fills the screen combo. When mlngScreenId appears in
    ''' ScreenId.txt, it locks the combo to that screen and loads its fields; when the id is not
    ''' listed, the list is left untouched. pblnSetToDefault is passed on so LoadFields sends the
    ''' default flag.
    ''' </summary>
    Private Sub LoadScreenFields(Optional ByVal pblnSetToDefault As Boolean = False)
        ' ReDim sets the upper bound, so the array has NUMBER_OF_USERSCREENFIELD_PARAMETERS + 1
        ' slots, matching the inclusive field loop in SaveData.
        ReDim mstrSaveParameterNames(Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)
        ReadScreenNames()
        mstrFetchParameterNames(0) = UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = UserScreenFieldBean.f_ScrId
        ' Its value, Y or N, is set by LoadFields from pblnSetToDefault.
        mstrFetchParameterNames(3) = "SETDEFAULT"

        ' Slots 0 to 9 are named through UserScreenFieldsPosition and slots 10 to 14 through
        ' UserScreenFields. Both enums agree on indexes 0 to 9, so each name sits at the position
        ' its value takes in a response record.
        mstrSaveParameterNames(UserScreenFieldsPosition.ID) = UserScreenFieldBean.f_Id
        mstrSaveParameterNames(UserScreenFieldsPosition.USID) = UserScreenFieldBean.f_UsId
        mstrSaveParameterNames(UserScreenFieldsPosition.Mode) = UserScreenFieldBean.f_ModeId
        mstrSaveParameterNames(UserScreenFieldsPosition.SCRID) = UserScreenFieldBean.f_ScrId
        mstrSaveParameterNames(UserScreenFieldsPosition.SFId) = UserScreenFieldBean.f_SfId
        mstrSaveParameterNames(UserScreenFieldsPosition.POSITION) = UserScreenFieldBean.f_Position
        mstrSaveParameterNames(UserScreenFieldsPosition.CreatedBy) = UserScreenFieldBean.f_CreatedBy
        mstrSaveParameterNames(UserScreenFieldsPosition.CreatedAt) = UserScreenFieldBean.f_CreatedAt
        mstrSaveParameterNames(UserScreenFieldsPosition.UpdatedBy) = UserScreenFieldBean.f_LastUpdatedBy
        mstrSaveParameterNames(UserScreenFieldsPosition.UpdatedAt) = UserScreenFieldBean.f_LastUpdatedAt
        mstrSaveParameterNames(UserScreenFields.USFFIELD1) = UserScreenFieldBean.f_Field1
        mstrSaveParameterNames(UserScreenFields.USFFIELD2) = UserScreenFieldBean.f_Field2
        mstrSaveParameterNames(UserScreenFields.USFFIELD3) = UserScreenFieldBean.f_Field3
        mstrSaveParameterNames(UserScreenFields.USFFIELD4) = UserScreenFieldBean.f_Field4
        mstrSaveParameterNames(UserScreenFields.USFROWSTATE) = UserScreenFieldBean.f_RowState

        If mlngScreenId <> -1 Then
            Dim objItem As ScreenIds
            For Each objItem In cboScreenName.Items
                If objItem.ScreenId = mlngScreenId Then
                    cboScreenName.Text = objItem.ScreenName
                    cboScreenName.Enabled = False
                    LoadFields(pblnSetToDefault)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Looks up the id by the combo text. With duplicate names the last match wins. If nothing
    ''' matches, the previous mlngScreenId is kept and LoadFields reloads that screen.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objItem As ScreenIds

        For Each objItem In cboScreenName.Items
            If objItem.ScreenName = cboScreenName.Text Then
                mlngScreenId = objItem.ScreenId
            End If
        Next
        LoadFields()
    End Sub
    ''' <summary>
    ''' Builds the list straight from the caller's grid headers, so each row reflects the column's
    ''' current text, display order and width. When no headers were given, or the screen is one of
    ''' the two net position lists in ScreenConstants, it falls back to LoadScreenFields. Errors are
    ''' logged, and the list stays as far as it got.
    ''' </summary>
    Private Sub GetColumnListFrmFile()
        Try
            Dim lvcolumn As LV_COLUMN
            If Not (mobjColunmHeaderColl Is Nothing OrElse mlngScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION OrElse mlngScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED) Then
                ReadScreenNames()
                Dim objItem As ScreenIds
                For Each objItem In cboScreenName.Items
                    If objItem.ScreenId = mlngScreenId Then
                        cboScreenName.Text = objItem.ScreenName
                        cboScreenName.Enabled = False
                        Exit For
                    End If
                Next
                lvcolumn = New LV_COLUMN
                lvcolumn.mask = 32 'LVIF_ORDER
                lvwScreenFields.Items.Clear()
                ' Clear removes the columns as well as the items, so five columns are rebuilt: a
                ' narrow checkbox column, the visible name column, and three zero-width columns
                ' that hold id or order, width and selection flag as subitems 2 to 4.
                lvwScreenFields.Clear()
                lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Selected", 0, HorizontalAlignment.Left)

                lvwScreenFields.CheckBoxes = True
                lvwScreenFields.FullRowSelect = True

                Dim bRet As Boolean
                Dim chdColumn As System.Windows.Forms.ColumnHeader

                ' One row per grid column, in the grid's collection order rather than its display
                ' order. The display order goes into subitem 2.
                For Each chdColumn In mobjColunmHeaderColl

                    lvwScreenFields.Items.Add("")
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(chdColumn.Text)

                    'Send the LVM_GETCOLUMN message to get the display order
                    'of the column.
                    bRet = SendMessage(chdColumn.ListView.Handle, _
                    LVM_GETCOLUMN, chdColumn.Index, lvcolumn) <> 0

                    ' The same lvcolumn is reused for every header; each SendMessage refills
                    ' iOrder with that header's display position.
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(lvcolumn.iOrder)
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(chdColumn.Width)

                    ' A column is flagged Selected when it is visible or is in the mandatory list,
                    ' but it is checked only when visible. For StrarMF, a SchemeCode column of
                    ' width 0 gets flag Selected (0) and an empty checkbox, while any other
                    ' width-0 column gets UnSelected (1).
                    If (chdColumn.Width > 0 OrElse (Not mobjMandatoryCols4NetPos Is Nothing AndAlso mobjMandatoryCols4NetPos.Contains(chdColumn.Text))) Then
                        If chdColumn.Width > 0 Then
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                        End If
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.Selected)
                    Else
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.UnSelected)
                    End If

                Next chdColumn

                mintNumberOfRecords = mobjColunmHeaderColl.Count
            Else
                LoadScreenFields()
            End If
        Catch objException As Exception
            Infrastructure.Logger.WriteLog("Error In GetColumnListFrmFile : " + objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one line, replacing the user's file in a subfolder of the application folder named by
    ''' the user id. Entries are "name,position,width,flag" joined by "|". Without headers the
    ''' entries come from the list rows; with headers they come straight from the grid. Returns a
    ''' status text: Nothing for a Nothing file name, or the failure text when anything throws, for
    ''' example when the user folder does not exist.
    ''' </summary>
    Private Function SaveNetColumnListToFile(ByVal pstrFileName As String, Optional ByRef pobjColumnHeader As ListView.ColumnHeaderCollection = Nothing) As String
        Dim fsStream As FileStream = Nothing
        Dim swStream As StreamWriter = Nothing
        Try
            If pstrFileName Is Nothing Then
                Return Nothing
            End If
            Dim strFullPath As String = Application.StartupPath & "\" & mlngUserId & "\" & pstrFileName

            ' The file is deleted first, so opening it in Append mode starts from an empty file.
            If File.Exists(strFullPath) = True Then
                File.Delete(strFullPath)
            End If

            fsStream = New FileStream(strFullPath, FileMode.Append, FileAccess.Write)
            swStream = New StreamWriter(fsStream)

            Dim strBuilder As New Text.StringBuilder
            Dim i As Integer
            Dim strSelectUnselect As String

            If pobjColumnHeader Is Nothing Then
                ' The position is subitem 2, which btnSave_Click overwrites with the row index
                ' just before saving, so the file keeps the list order.
                For i = 0 To lvwScreenFields.Items.Count - 1
                    strBuilder.Append(lvwScreenFields.Items(i).SubItems(1).Text & ",")
                    strBuilder.Append(lvwScreenFields.Items(i).SubItems(2).Text & ",")

                    ' A row keeps its width and flag 1 when its flag is Selected or
                    ' AdditionalCheckForIsRemovable marks the column as fixed; otherwise width 0
                    ' and flag 0 are written. For example, a removable row named Name, flagged
                    ' UnSelected, at position 3 with width 75 becomes "Name,3,0,0".
                    If Not (lvwScreenFields.Items(i).SubItems(4).Text <> IsColumnSelected.Selected AndAlso AdditionalCheckForIsRemovable(lvwScreenFields.Items(i).SubItems(1).Text)) Then
                        strBuilder.Append(lvwScreenFields.Items(i).SubItems(3).Text & ",")
                        strSelectUnselect = FileSelectUnselect.Selected & "|"
                    Else
                        strBuilder.Append("0,")
                        strSelectUnselect = FileSelectUnselect.Unselected & "|"
                    End If
                    strBuilder.Append(strSelectUnselect)
                Next
            Else
                Dim lvcolumn As LV_COLUMN
                lvcolumn = New LV_COLUMN
                lvcolumn.mask = 32 'LVIF_ORDER

                For Each chdColumn As System.Windows.Forms.ColumnHeader In pobjColumnHeader
                    strBuilder.Append(chdColumn.Text & ",")

                    Dim bRet As Boolean
                    'Send the LVM_GETCOLUMN message to get the display order
                    'of the column.
                    bRet = SendMessage(chdColumn.ListView.Handle, _
                    LVM_GETCOLUMN, chdColumn.Index, lvcolumn) <> 0

                    ' A column named Select, in any case and with outer spaces, is written at
                    ' position 0. Any other column whose display order is 0 is written at the
                    ' header count, so with 10 headers a column shown first is saved as position
                    ' 10 and sorts after the others when IS_ColumnStructureSame orders by
                    ' position.
                    If chdColumn.Text.Trim.ToUpper <> "SELECT" Then
                        If lvcolumn.iOrder <> 0 Then
                            strBuilder.Append(lvcolumn.iOrder & ",")
                        Else
                            strBuilder.Append(pobjColumnHeader.Count & ",")
                        End If
                    Else
                        strBuilder.Append("0,")
                    End If

                    strBuilder.Append(chdColumn.Width & ",")
                    ' In this branch every column is written with flag 1, so visibility is carried
                    ' by the width alone.
                    strBuilder.Append(FileSelectUnselect.Selected & "|")
                Next chdColumn
            End If

            ' Drops the trailing "|". With no rows or headers the builder is empty, Remove throws,
            ' and the catch returns the failure text.
            strBuilder.Remove(strBuilder.Length - 1, 1)
            swStream.WriteLine(strBuilder.ToString)
            swStream.Close()
            fsStream.Close()
            strBuilder.Length = 0
            Return "Successfully Saved"
        Catch objException As Exception
            Return "Unable to save column details"
        Finally
            ' Closing the writer also closes the stream it wraps, so the stream is closed directly
            ' only when the writer was never created.
            If Not swStream Is Nothing Then
                swStream.Close()
            ElseIf Not fsStream Is Nothing Then
                fsStream.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Must be set before Load. Load, the save handlers, ItemCheck and
    ''' AdditionalCheckForIsRemovable all branch on it.
    ''' </summary>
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
    ''' <summary>
    ''' Set this before Load. It decides whether the eight file screens use their file, and whether
    ''' LoadFields and SaveData talk to the server or to LocalDb.ScreenSQL.
    ''' </summary>
    Public Property FetchNSaveToZALRORO() As Boolean
        Get
            Return mblnFetchNSaveToZALRORO
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToZALRORO = Value
        End Set
    End Property

    ''' <summary>
    ''' Fetches the pre-edit field records for mlngScreenId and fills the list. A positive error
    ''' number in the header shows the message and leaves the list unchanged. The two net position
    ''' screens then take their rows from their column file instead of from the records. Every other
    ''' screen gets one row for each of records 1 to N, where N is header field 2.
    ''' </summary>
    Private Sub LoadFields(Optional ByVal pblnSetToDefault As Boolean = False)

        ' IsColumnSelected.Selected is 0, so this writes "0" into subitem 4.
        Const INDEX_CONST As Integer = CInt(IsColumnSelected.Selected)

        Dim intRowIndex As Integer
        Dim strResponse As String
        Dim intNumberLinesResponse As Integer

        If mlngScreenId <> -1 Then
            mstrFetchParameterValues(0) = mlngUserId
            mstrFetchParameterValues(1) = ScreenConstants.MODE_THICK_CLIENT
            mstrFetchParameterValues(2) = mlngScreenId


            If pblnSetToDefault = True Then
                mstrFetchParameterValues(3) = "Y"
            Else
                mstrFetchParameterValues(3) = "N"
            End If
            ' mobjScreens is built only once per form, so it keeps the user, screen and
            ' connections it was created with.
            If FetchNSaveToZALRORO = True Then
                If mobjScreens Is Nothing Then
                    mobjScreens = New LocalDb.ScreenSQL(mlngUserId, mlngScreenId, mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                End If
                strResponse = mobjScreens.GetPreEditUserScreenFields(pblnSetToDefault)
            Else
                strResponse = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
            ' Convert.ToInt16 throws on a non-numeric or out-of-range error field, and the
            ' exception propagates to the caller.
            Dim intErrorNumber As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 0))

            If intErrorNumber > 0 Then
                MessageBox.Show(Me.Parent, mobjRecordHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            lvwScreenFields.Items.Clear()
            lvwScreenFields.Clear()
            ' Same five-column layout as GetColumnListFrmFile. The save and check code read
            ' subitems 2 to 4 by index, so this order has to stay the same everywhere.
            lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
            lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
            lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
            lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
            lvwScreenFields.Columns.Add("Selected", 0, HorizontalAlignment.Left)

            lvwScreenFields.CheckBoxes = True
            lvwScreenFields.FullRowSelect = True
            ' For these two screens the fetched records still become mobjRecordHelper, but the
            ' rows come from the file GetBookFileNameForScreen names: the shared default file when
            ' resetting, or the user's own copy otherwise.
            If mlngScreenId = ScreenFieldsMapping.NetPosition OrElse mlngScreenId = ScreenFieldsMapping.NetPositionCons Then
                SetDefaultFromFile(GetBookFileNameForScreen(mlngScreenId), pblnSetToDefault)
            Else
                intNumberLinesResponse = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                For intRowIndex = 1 To intNumberLinesResponse
                    lvwScreenFields.Items.Add("")
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.DisplayName))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.SFId))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.Width))

                    ' A record is Selected when it is a default column or cannot be removed, and
                    ' it is then checked only if its width is not 0. For example, IsDefault "Y"
                    ' with width "0" gives flag Selected and an empty box, while IsDefault "N"
                    ' with IsRemovable "Y" is UnSelected and unchecked whatever its width.
                    If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.IsDefault) = "Y" OrElse mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.IsRemovable) = "N" Then
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(INDEX_CONST)
                        If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.Width) <> 0 Then
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                        Else
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                        End If
                        'For Show Number of Records
                        If pblnSetToDefault = False Then
                            mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                        End If
                    Else
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.UnSelected)
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                    End If
                Next
                mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads only the first line of the column file: "|" separates columns and "," separates name,
    ''' position, width and flag. When resetting it reads the shared file in the application folder;
    ''' otherwise it reads the user's copy in the folder named by the user id. A missing file adds
    ''' nothing and leaves mintNumberOfRecords as it was. A parse error is logged and keeps the rows
    ''' added so far.
    ''' </summary>
    Private Sub SetDefaultFromFile(ByVal pstrFileName As String, ByVal pblnIS_SettingToDefault As Boolean)
        Dim objStreamReader As StreamReader = Nothing
        Try
            Dim strFullPath As String

            If pblnIS_SettingToDefault Then
                strFullPath = Application.StartupPath & "\" & pstrFileName
            Else
                strFullPath = Application.StartupPath & "\" & mlngUserId & "\" & pstrFileName
            End If

            Dim strData As String
            Dim strAllColumns As String()
            Dim strColumnDetail As String
            Dim strColumnDetails As String()

            If IO.File.Exists(strFullPath) Then
                ' The count is reset only once the file exists, so an empty first line leaves it
                ' at 0.
                mintNumberOfRecords = 0
                objStreamReader = New StreamReader(strFullPath)
                strData = objStreamReader.ReadLine
                If strData Is Nothing OrElse strData.Trim = "" Then
                    Exit Sub
                End If

                strAllColumns = strData.Split("|")

                If strAllColumns.Length > 0 Then
                    For Each strColumnDetail In strAllColumns
                        ' Every entry is counted, including short ones skipped below, so the count
                        ' can exceed the number of rows.
                        mintNumberOfRecords = mintNumberOfRecords + 1
                        strColumnDetails = strColumnDetail.Split(",")
                        ' Example: "Symbol,1,80,1|M2M,2,0,1|ISIN,3,75,0" gives Symbol checked and
                        ' Selected, M2M Selected but unchecked because its width is 0, and ISIN
                        ' UnSelected and unchecked. The count becomes 3.
                        If strColumnDetails.Length >= 4 Then
                            lvwScreenFields.Items.Add("")
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(strColumnDetails(0).Trim)
                            ' The id subitem stays empty, and the entry's position field is not
                            ' put into the list. The file save path renumbers subitem 2 from the
                            ' row order.
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add("")
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(strColumnDetails(FileStructure.Width).Trim.ToUpper)

                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True

                            If strColumnDetails(FileStructure.SelectUnselect).Trim = FileSelectUnselect.Selected Then
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.Selected)
                                ' The width text is compared as a number, so a non-numeric width
                                ' throws and ends the load through the catch.
                                If strColumnDetails(FileStructure.Width).Trim = 0 Then
                                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                                Else
                                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                                End If
                            Else
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.UnSelected)
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                            End If
                        End If
                    Next
                End If
            End If
        Catch expException As Exception
            Infrastructure.Logger.WriteLog("Error in SetDefaultFromFile." & expException.Message.ToString)
        Finally
            If objStreamReader Is Nothing = False Then
                objStreamReader.Close()
            End If
            objStreamReader = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds parallel name and value arrays for the edit request and sends them to the server or
    ''' to the local database. It writes a record for every row the user keeps, plus a removal
    ''' record for each field the stored settings showed that is no longer kept. Returns field 1 of
    ''' the reply header, the status message. It needs mobjRecordHelper and mstrSaveParameterNames
    ''' from LoadScreenFields and LoadFields.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As System.Windows.Forms.ListView.ColumnHeaderCollection) As String
        Dim arrSaveParameterValues() As String
        Dim arrResponse() As String
        Dim strResponse As String
        Dim lntSaveRecordCounter As Integer
        Dim lngSelectedRecord As Integer
        Dim intClmnCounter As Integer
        Dim objFields As IEnumerator
        Dim intRowIndexInUserSelectionArr As Integer
        Dim objChangedUserSelecelctionFields As Hashtable

        Dim objUserSelecedColIDs As ArrayList

        Dim objListViewFields() As String
        Dim blnRet As Boolean


        Dim lvcolumn As LV_COLUMN
        lvcolumn = New LV_COLUMN
        lvcolumn.mask = 32 'LVIF_ORDER


        objUserSelecedColIDs = New ArrayList  'to get all the column ids which are selected now by the user.

        objChangedUserSelecelctionFields = New Hashtable     'column ids for which there is change in selection.
        'filling only the data for those records which are either changed or newly selected or unselected.
        For intClmnCounter = 0 To mobjRecordHelper.getRecords().Length - 1
            ' Collects field id to row state for every record the stored settings show (default or
            ' fixed, with width not 0). These are the candidates for removal records further down.
            ' A duplicated id keeps its first row state.
            If (mobjRecordHelper.getField(intClmnCounter, UserScreenFieldsPosition.IsDefault) = "Y" OrElse mobjRecordHelper.getField(intClmnCounter, UserScreenFieldsPosition.IsRemovable) = "N") Then
                If mobjRecordHelper.getField(intClmnCounter, UserScreenFieldsPosition.Width) <> 0 Then
                    If Not objChangedUserSelecelctionFields.ContainsKey(mobjRecordHelper.getField(intClmnCounter, UserScreenFieldsPosition.SFId)) Then
                        objChangedUserSelecelctionFields.Add(mobjRecordHelper.getField(intClmnCounter, UserScreenFieldsPosition.SFId), mobjRecordHelper.getField(intClmnCounter, UserScreenFieldsPosition.RowState))
                    End If
                End If
            End If
        Next

        ' Same keep rule as SaveNetColumnListToFile: flag Selected, or fixed by
        ' AdditionalCheckForIsRemovable. lngSelectedRecord counts these rows for the local
        ' database message.
        For intClmnCounter = 0 To lvwScreenFields.Items.Count - 1
            'priority should be given to IsRemovable field
            If Not (lvwScreenFields.Items(intClmnCounter).SubItems(4).Text <> IsColumnSelected.Selected AndAlso AdditionalCheckForIsRemovable(lvwScreenFields.Items(intClmnCounter).SubItems(1).Text)) Then
                objUserSelecedColIDs.Add(lvwScreenFields.Items(intClmnCounter).SubItems(2).Text)
                lngSelectedRecord = lngSelectedRecord + 1
            End If
        Next
        ' Room is reserved for every kept row plus every stored field, even though stored fields
        ' that are still kept get no record of their own. The ReDim upper bound adds 2, so the
        ' array ends with three spare slots, and the row count lands in the first of them, right
        ' after the reserved records.
        ReDim arrResponse(((objChangedUserSelecelctionFields.Count + objUserSelecedColIDs.Count) * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + 2)
        ReDim arrSaveParameterValues(((objChangedUserSelecelctionFields.Count + objUserSelecedColIDs.Count) * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + 2)
        For intClmnCounter = 0 To lvwScreenFields.Items.Count - 1
            'priority should be given to IsRemovable field
            If Not (lvwScreenFields.Items(intClmnCounter).SubItems(4).Text <> IsColumnSelected.Selected AndAlso AdditionalCheckForIsRemovable(lvwScreenFields.Items(intClmnCounter).SubItems(1).Text)) Then
                ' Finds the response record with this field id, searching from record 1. If none
                ' matches, row index + 1 is used, which lines up with the order in which
                ' LoadFields added rows.
                Dim intRecordIndex As Integer = GetScreenFieldRecordIndex(lvwScreenFields.Items(intClmnCounter).SubItems(2).Text, intClmnCounter + 1)
                ' Copies the stored record field by field into the record slot that starts at
                ' lntSaveRecordCounter times NUMBER_OF_USERSCREENFIELD_PARAMETERS. Each name gets
                ' the record number appended, so record 0's fields carry suffix 0, record 1's
                ' suffix 1, and so on.
                For intRowIndexInUserSelectionArr = 0 To Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
                    arrResponse(lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + intRowIndexInUserSelectionArr) = mstrSaveParameterNames(intRowIndexInUserSelectionArr) & lntSaveRecordCounter
                    ' Each list row is filled from the response record with the same field id;
                    ' record 0 is the header.
                    arrSaveParameterValues(lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS + intRowIndexInUserSelectionArr) = mobjRecordHelper.getField(intRecordIndex, intRowIndexInUserSelectionArr)
                Next

                ' User, mode, screen, position, width and field id are then taken from the current
                ' state rather than from the stored record. Position is the row index, so the list
                ' order becomes the saved order.
                arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.USID) = mlngUserId
                arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.Mode) = ScreenConstants.MODE_THICK_CLIENT
                arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.SCRID) = mlngScreenId
                arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.POSITION) = intClmnCounter
                arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.Width) = lvwScreenFields.Items(intClmnCounter).SubItems(3).Text
                arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.SFId) = lvwScreenFields.Items(intClmnCounter).SubItems(2).Text
                ' With live grid headers, the header whose text matches the row's name supplies
                ' the display order and width instead. For example, "Qty" shown fifth at 60 pixels
                ' saves position 4 and width 60. A blank name saves position 0 and width 10.
                If Not pobjColumnHeader Is Nothing Then
                    Dim strwidth As String = lvwScreenFields.Items(intClmnCounter).SubItems(1).Text
                    If Not strwidth.Trim.Length = 0 Then
                        For Each chdColumn As System.Windows.Forms.ColumnHeader In pobjColumnHeader
                            blnRet = chdColumn.Text = strwidth
                            If blnRet Then
                                Try
                                    blnRet = SendMessage(chdColumn.ListView.Handle, _
                                LVM_GETCOLUMN, chdColumn.Index, lvcolumn) <> 0

                                    arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.POSITION) = lvcolumn.iOrder
                                    arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.Width) = chdColumn.Width
                                Catch expError As Exception
                                End Try
                                Exit For
                            End If
                        Next chdColumn

                    Else
                        arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.POSITION) = 0
                        arrSaveParameterValues((lntSaveRecordCounter * UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.Width) = 10
                    End If
                End If
                lntSaveRecordCounter = lntSaveRecordCounter + 1                  'to set the count of selected record and parameter value as per disired.
            End If

        Next


        objFields = objChangedUserSelecelctionFields.Keys.GetEnumerator
        While objFields.MoveNext
            'Following condition will fullfill to just put all the id in array which are added and subtracted.
            If Not objUserSelecedColIDs.Contains(objFields.Current) Then
                ' Only fields that the stored settings showed and the user no longer keeps get a
                ' removal record.
                objListViewFields = GetScreenFieldDetail(objFields.Current)

                For intRowIndexInUserSelectionArr = 0 To Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
                    arrResponse((lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + intRowIndexInUserSelectionArr) = mstrSaveParameterNames(intRowIndexInUserSelectionArr) & lntSaveRecordCounter

                    ' Field values become empty strings when the stored record is removable by
                    ' both its IsRemovable field and AdditionalCheckForIsRemovable, or when no
                    ' record is found. Otherwise those slots stay unset.
                    If Not objListViewFields Is Nothing Then
                        'if local array return data
                        If objListViewFields(UserScreenFieldsPosition.IsRemovable) = "Y" AndAlso AdditionalCheckForIsRemovable(objListViewFields(UserScreenFieldsPosition.DisplayName)) Then
                            arrSaveParameterValues((lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + intRowIndexInUserSelectionArr) = ""
                        End If
                    Else
                        'if response array return data
                        arrSaveParameterValues((lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + intRowIndexInUserSelectionArr) = ""
                    End If
                Next
                ' A field the record marks as not removable is sent with width 0.
                If objListViewFields(UserScreenFieldsPosition.IsRemovable) = "N" Then
                    arrSaveParameterValues((lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + UserScreenFieldsPosition.Width) = 0
                End If

                ' Each removal record gets the record id in field 0 and, in its last field, the
                ' row state gathered in the first pass, so it can be matched to the stored row.
                arrSaveParameterValues(lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) = objListViewFields(UserScreenFieldsPosition.ID)
                arrSaveParameterValues((lntSaveRecordCounter * Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) + Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS - 1) = objChangedUserSelecelctionFields.Item(objFields.Current)
                lntSaveRecordCounter = lntSaveRecordCounter + 1
            End If
        End While
        ' Marks the slot after all reserved records with the PARAMROWCOUNT name and the number of
        ' records actually written.
        arrResponse(arrResponse.Length - 3) = ScreenConstants.PARAMROWCOUNT
        arrSaveParameterValues(arrSaveParameterValues.Length - 3) = lntSaveRecordCounter

        If FetchNSaveToZALRORO = True Then
            Try
                Dim strRecordMsg As System.Text.StringBuilder = New System.Text.StringBuilder
                Dim objTempList As ArrayList

                ' Local database message: the header "0||" plus the kept-row count, then the
                ' values joined with "|", with "~" before every 15th value. For example, 30 values
                ' and 2 kept rows give "0||2~v0|...|v14~v15|...|v29". The fixed success text is
                ' parsed like a server reply below.
                strRecordMsg.Append("0||")
                strRecordMsg.Append(lngSelectedRecord)
                strRecordMsg.Append("~")

                Dim intCounter As Integer
                For intCounter = 0 To arrSaveParameterValues.Length - 1
                    If intCounter > 0 AndAlso intCounter Mod UserScreenFields.SIZE = 0 Then
                        strRecordMsg.Append("~")
                    ElseIf intCounter > 0 Then
                        strRecordMsg.Append("|")
                    End If
                    strRecordMsg.Append(arrSaveParameterValues(intCounter))
                Next
                objTempList = New ArrayList
                mobjScreens.SetPreEditUserScreenFields(strRecordMsg.ToString())
                strResponse = "0|Column Settings Successfully Saved"
            Catch objException As Exception
                strResponse = "1|Error while Saving to Local Database : " & objException.Message
            End Try
        Else
            strResponse = mobjGetDataForStocks.GetDataFromServer(ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, arrResponse, arrSaveParameterValues, False, Nothing)
        End If

        ' The reply replaces mobjRecordHelper, so the field records are no longer held after a
        ' save. Field 1 of its header is returned, or an error text if parsing fails.
        Try
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
            strResponse = mobjRecordHelper.getField(0, 1)
        Catch objException As Exception
            strResponse = "Error while Saving to Local Database : " & objException.Message
        End Try
        Return strResponse

    End Function


    ''' <summary>
    ''' Returns the first record whose field id matches, counting the header as record 0. Returns
    ''' Nothing when none matches or nothing has been loaded.
    ''' </summary>
    Private Function GetScreenFieldDetail(ByVal pstrScreenFieldId As String) As String()
        Dim intRowIndex As Integer
        If Not mobjRecordHelper Is Nothing Then
            For intRowIndex = 0 To mobjRecordHelper.getRecords.Length - 1
                If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.SFId) = pstrScreenFieldId Then
                    Return mobjRecordHelper.getRecord(intRowIndex)
                End If
            Next
        End If
        Return (Nothing)
    End Function
    ''' <summary>
    ''' Starts at record 1, so the header record never matches.
    ''' </summary>
    Private Function GetScreenFieldRecordIndex(ByVal pstrScreenFieldId As String, ByVal pintDefaultIndex As Integer) As Integer
        Dim intRowIndex As Integer
        For intRowIndex = 1 To mobjRecordHelper.getRecords.Length - 1
            If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.SFId) = pstrScreenFieldId Then
                Return intRowIndex
            End If
        Next
        Return pintDefaultIndex
    End Function
    ''' <summary>
    ''' For the eight file screens outside local database mode, each row's index is written into
    ''' subitem 2 so the file records the list order, and then the file is written. Other screens
    ''' save through SaveData without grid headers, so positions and widths come from the list. A
    ''' blank result shows " Saved Successfully", and the form closes after the message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strMsg As String
        IsCalledFromButtonClick = True
        strMsg = Nothing
        If (mlngScreenId = ScreenFieldsMapping.NetPosition OrElse mlngScreenId = ScreenFieldsMapping.NetPositionCons OrElse mlngScreenId = ScreenFieldsMapping.MarketMovement OrElse mlngScreenId = ScreenFieldsMapping.TopGainers OrElse mlngScreenId = ScreenFieldsMapping.TopLosers OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Value OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Volume OrElse _
        mlngScreenId = ScreenFieldsMapping.StrarMF) AndAlso FetchNSaveToZALRORO = False Then

            Dim intRowIndex As Integer
            For intRowIndex = 0 To lvwScreenFields.Items.Count - 1
                lvwScreenFields.Items(intRowIndex).SubItems(2).Text = intRowIndex
            Next
            strMsg = SaveColumnSettingsToLocalFile()
        Else
            strMsg = SaveData(Nothing)
        End If
        If strMsg Is Nothing OrElse strMsg.Trim.Length = 0 Then
            strMsg = " Saved Successfully"
        End If
        MessageBox.Show(Me.Parent, strMsg, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Public Sub SaveColumnsWithoutopenForm()
        IsCalledFromButtonClick = True
        Dim strMsg As String
        strMsg = Nothing
        ' Same as btnSave_Click but without a message box.
        If (mlngScreenId = ScreenFieldsMapping.NetPosition OrElse mlngScreenId = ScreenFieldsMapping.NetPositionCons OrElse mlngScreenId = ScreenFieldsMapping.MarketMovement OrElse mlngScreenId = ScreenFieldsMapping.TopGainers OrElse mlngScreenId = ScreenFieldsMapping.TopLosers OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Value OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Volume OrElse _
        mlngScreenId = ScreenFieldsMapping.StrarMF) AndAlso FetchNSaveToZALRORO = False Then

            Dim intRowIndex As Integer
            For intRowIndex = 0 To lvwScreenFields.Items.Count - 1
                lvwScreenFields.Items(intRowIndex).SubItems(2).Text = intRowIndex
            Next
            strMsg = SaveColumnSettingsToLocalFile()
        Else
            Dim objRecordHelper As RecordSplitter.RecordHelper
            strMsg = SaveData(Nothing)
            ' SaveData already returns the message text; it is split again here and its second
            ' field is kept, with the same default for an empty result.
            objRecordHelper = New RecordSplitter.RecordHelper(strMsg)
            strMsg = objRecordHelper.getField(0, 1)
        End If
        If strMsg Is Nothing OrElse strMsg.Trim.Length = 0 Then
            strMsg = " Saved Successfully"
        End If
        Me.Close()
        Infrastructure.Logger.WriteLog("SaveColumnsWithoutopenForm : Saved Successfully")

    End Sub


    ''' <summary>
    ''' Maps the screen to its file name, using the same names GetBookFileNameForScreen gives, so
    ''' loading reads what was saved. Other screens get Nothing, and no file is written.
    ''' </summary>
    Private Function SaveColumnSettingsToLocalFile() As String
        Dim strMsg As String = Nothing
        If mlngScreenId = ScreenFieldsMapping.NetPositionCons Then
            strMsg = SaveNetColumnListToFile("netpositioncollistcons.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.NetPosition Then
            strMsg = SaveNetColumnListToFile("netpositioncollist.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.TopGainers Then
            strMsg = SaveNetColumnListToFile("ListTopGainercollist.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.TopLosers Then
            strMsg = SaveNetColumnListToFile("ListTopLosercollist.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.Most_Active_by_Value Then
            strMsg = SaveNetColumnListToFile("ListActiveByValuecollist.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.Most_Active_by_Volume Then
            strMsg = SaveNetColumnListToFile("ListActiveByVolumecollist.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.StrarMF Then
            strMsg = SaveNetColumnListToFile("ListStarMFrcollist.txt")
        ElseIf mlngScreenId = ScreenFieldsMapping.MarketMovement Then
            strMsg = SaveNetColumnListToFile("ListMarketMovementcollist.txt")
        End If
        Return strMsg
    End Function
    ''' <summary>
    ''' Keeps the hidden width and flag subitems in step with the checkbox. It runs before the check
    ''' state changes, so e.NewValue is the state being entered.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim objStackTrace As StackTrace
        Dim strFieldId As String
        Dim strDisplayColumnName As String
        ' Checks made while btnSetDefault_Click is on the call stack are ignored, so loading
        ' defaults does not alter the loaded widths or flags.
        objStackTrace = New StackTrace
        If objStackTrace.ToString.IndexOf("btnSetDefault_Click") > 0 Then
            Exit Sub
        End If

        ' Server and local database screens: FileStructure.SelectUnselect and OldPosition are 3
        ' and 4, so these lines write the width subitem and the selection-flag subitem.
        If mlngScreenId <> ScreenFieldsMapping.MarketMovement AndAlso mlngScreenId <> ScreenFieldsMapping.NetPosition AndAlso mlngScreenId <> ScreenFieldsMapping.NetPositionCons AndAlso mlngScreenId <> ScreenFieldsMapping.TopGainers AndAlso mlngScreenId <> ScreenFieldsMapping.TopLosers AndAlso mlngScreenId <> ScreenFieldsMapping.Most_Active_by_Value AndAlso mlngScreenId <> ScreenFieldsMapping.Most_Active_by_Volume AndAlso mlngScreenId <> ScreenFieldsMapping.StrarMF Then
            strFieldId = lvwScreenFields.Items(e.Index).SubItems(2).Text
            ' A field that IsRemovable reports as not removable, or does not find, gets width 0
            ' and flag UnSelected when unchecked. When it is checked with width "0", it gets width
            ' 80 and flag Selected; a checked field with another width keeps its flag.
            If Not IsRemovable(strFieldId) Then
                Dim lblnIsSelected As Boolean

                lblnIsSelected = (e.NewValue = CheckState.Unchecked)
                If lblnIsSelected Then
                    lvwScreenFields.Items(e.Index).SubItems(FileStructure.SelectUnselect).Text = FileSelectUnselect.Unselected
                    lvwScreenFields.Items(e.Index).SubItems(FileStructure.OldPosition).Text = IsColumnSelected.UnSelected
                Else
                    If lvwScreenFields.Items(e.Index).SubItems(3).Text = FileSelectUnselect.Unselected Then
                        lvwScreenFields.Items(e.Index).SubItems(3).Text = 80
                        lvwScreenFields.Items(e.Index).SubItems(FileStructure.OldPosition).Text = IsColumnSelected.Selected
                    End If
                End If

            Else
                ' Removable fields follow the box both ways: unchecking sets flag UnSelected and
                ' width 0, and checking sets flag Selected and restores width 80 if it was 0.
                If e.NewValue = CheckState.Unchecked Then
                    lvwScreenFields.Items(e.Index).SubItems(FileStructure.OldPosition).Text = IsColumnSelected.UnSelected
                    If lvwScreenFields.Items(e.Index).SubItems(3).Text <> FileSelectUnselect.Unselected Then
                        lvwScreenFields.Items(e.Index).SubItems(3).Text = FileSelectUnselect.Unselected
                    End If
                Else
                    lvwScreenFields.Items(e.Index).SubItems(FileStructure.OldPosition).Text = IsColumnSelected.Selected
                    If lvwScreenFields.Items(e.Index).SubItems(3).Text = FileSelectUnselect.Unselected Then
                        lvwScreenFields.Items(e.Index).SubItems(3).Text = 80
                    End If
                End If
            End If
        Else

            ' File-based screens: checking gives width "75" and flag Selected. Unchecking a fixed
            ' column sets width "0" but keeps it Selected, so it is still written to the file with
            ' width 0 and flag 1. Unchecking any other column sets UnSelected, and
            ' SaveNetColumnListToFile then writes it with width 0 and flag 0.
            strDisplayColumnName = lvwScreenFields.Items(e.Index).SubItems(1).Text


            If (Not mblnIsLoading) Then


                If (e.NewValue = CheckState.Checked) Then

                    lvwScreenFields.Items(e.Index).SubItems(3).Text = "75"
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.Selected

                ElseIf Not AdditionalCheckForIsRemovable(strDisplayColumnName) Then

                    lvwScreenFields.Items(e.Index).SubItems(3).Text = "0"
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.Selected
                Else
                    lvwScreenFields.Items(e.Index).SubItems(3).Text = "75"
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.UnSelected


                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Looks the field id up in records 1 to mintNumberOfRecords. Returns True only when the record
    ''' says "Y" and AdditionalCheckForIsRemovable agrees; an unknown id counts as not removable.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim intRowIndex As Integer

        For intRowIndex = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.SFId) = pstrFieldId Then

                If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.IsRemovable) = "Y" AndAlso AdditionalCheckForIsRemovable(mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.DisplayName)) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns the stored width of the field, converted to Integer, searching records 1 to
    ''' mintNumberOfRecords - 1. Nothing for a missing id comes back as 0.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim intRowIndex As Integer
        For intRowIndex = 1 To mintNumberOfRecords - 1
            If mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.SFId) = pstrFieldId Then
                Return mobjRecordHelper.getField(intRowIndex, UserScreenFieldsPosition.Width)
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Saves the settings of the caller's live grid without showing the form. Server and local
    ''' database screens reload the field records first, since SaveData needs them, then save with
    ''' the grid headers so display order and widths come from the grid. The eight file screens
    ''' write the headers straight to their column file. A load failure returns a fixed error text.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As System.Windows.Forms.ListView.ColumnHeaderCollection) As String
        Dim lstrResponse As String

        If (mlngScreenId <> ScreenFieldsMapping.NetPosition AndAlso mlngScreenId <> ScreenFieldsMapping.NetPositionCons AndAlso mlngScreenId <> ScreenFieldsMapping.MarketMovement AndAlso mlngScreenId <> ScreenFieldsMapping.TopGainers AndAlso mlngScreenId <> ScreenFieldsMapping.TopLosers AndAlso mlngScreenId <> ScreenFieldsMapping.Most_Active_by_Value AndAlso mlngScreenId <> ScreenFieldsMapping.Most_Active_by_Volume AndAlso _
        mlngScreenId <> ScreenFieldsMapping.StrarMF) OrElse FetchNSaveToZALRORO = True Then
            Try
                LoadScreenFields()
            Catch expErr As Exception
                lstrResponse = "Some Error Occured while Loading ScreenFields"
                Return lstrResponse
            End Try
            lstrResponse = SaveData(pobjColumnHeader)
        Else
            ' With headers, SaveNetColumnListToFile writes every column with flag 1 and its live
            ' display order.
            lstrResponse = SaveNetColumnListToFile(GetBookFileNameForScreen(mlngScreenId), pobjColumnHeader)
        End If
        Return lstrResponse
    End Function
    ''' <summary>
    ''' Closes without saving, so edits made in the list are dropped.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        IsCalledFromButtonClick = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns the text after the first two characters, up to the next "|" found from index 2.
    ''' "0|Saved|x" gives "Saved", and "0|NULL|" gives " NO RECORDS CHANGED". Text with no later "|"
    ''' makes Substring throw, which returns "".
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Dim strActualMsg As String
        Try
            strActualMsg = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            If strActualMsg.ToUpper = "NULL" Then
                strActualMsg = " NO RECORDS CHANGED"
            End If
            Return strActualMsg
        Catch expException As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Moves the selected row one place up, keeping the same ListViewItem with its subitems. Row 1
    ''' cannot move up, and btnDown never moves row 0, so these buttons always leave row 0 first.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim intIndex As Integer
        Dim lvwItem As ListViewItem


        Try
            If lvwScreenFields.SelectedItems.Count > 0 AndAlso lvwScreenFields.SelectedItems(0).Index > 1 Then
                lvwItem = lvwScreenFields.SelectedItems(0)
                intIndex = lvwItem.Index
                lvwScreenFields.Items.Remove(lvwItem)
                lvwScreenFields.Items.Insert(intIndex - 1, lvwItem)
                lvwScreenFields.Items(intIndex - 1).Focused = True
                lvwScreenFields.Items(intIndex - 1).Selected = True
            End If
        Catch expException As Exception
            MessageBox.Show(Me.Parent, "Exception while switching position." & expException.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected row one place down, except for the last row and row 0.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim intIndex As Integer
        Dim llvwItem As ListViewItem
        Try
            If lvwScreenFields.SelectedItems.Count > 0 AndAlso lvwScreenFields.SelectedItems(0).Index <> lvwScreenFields.Items.Count - 1 AndAlso lvwScreenFields.SelectedItems(0).Index > 0 Then
                llvwItem = lvwScreenFields.SelectedItems(0)
                intIndex = llvwItem.Index
                lvwScreenFields.Items.Remove(llvwItem)
                lvwScreenFields.Items.Insert(intIndex + 1, llvwItem)
                lvwScreenFields.Items(intIndex + 1).Focused = True
                lvwScreenFields.Items(intIndex + 1).Selected = True
            End If
        Catch expException As Exception
            MessageBox.Show(Me.Parent, "Exception while switching position." & expException.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads with the default flag set, which sends SETDEFAULT Y (or passes True to the local
    ''' database) and reads the shared column file for the net position screens. ItemCheck ignores
    ''' the checks made during this call. Outside local database mode, for screens not listed here,
    ''' the checked rows are then moved to the top.
    ''' </summary>
    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click


        lvwScreenFields.Clear()
        LoadScreenFields(True)
        If Not (mblnFetchNSaveToZALRORO OrElse mlngScreenId = ScreenFieldsMapping.NetPosition OrElse mlngScreenId = ScreenFieldsMapping.NetPositionCons OrElse mlngScreenId = ScreenFieldsMapping.TopGainers OrElse mlngScreenId = ScreenFieldsMapping.TopLosers OrElse _
       mlngScreenId = ScreenFieldsMapping.Most_Active_by_Value OrElse mlngScreenId = ScreenFieldsMapping.Most_Active_by_Volume OrElse mlngScreenId = ScreenFieldsMapping.StrarMF) Then
            RearrangeListViewColumnsBasedOnSelection()
        End If
    End Sub

    ''' <summary>
    ''' Stable partition: checked rows first, then unchecked rows, each group in its old order. For
    ''' example, rows A (checked), B, C (checked) become A, C, B. Items.Clear removes the items, and
    ''' the same objects are added back.
    ''' </summary>
    Private Sub RearrangeListViewColumnsBasedOnSelection()
        Dim i As Integer
        Dim objSelListSource As System.Collections.ArrayList = New ArrayList
        Dim objUnSelListSource As System.Collections.ArrayList = New ArrayList


        For i = 0 To lvwScreenFields.Items.Count - 1
            If lvwScreenFields.Items(i).Checked = True Then
                objSelListSource.Add(lvwScreenFields.Items(i))
            Else
                objUnSelListSource.Add(lvwScreenFields.Items(i))
            End If
        Next

        lvwScreenFields.Items.Clear()

        For i = 0 To objSelListSource.Count - 1
            lvwScreenFields.Items.Add(CType(objSelListSource(i), ListViewItem))
        Next

        For i = 0 To objUnSelListSource.Count - 1
            lvwScreenFields.Items.Add(CType(objUnSelListSource(i), ListViewItem))
        Next

        objSelListSource = Nothing
        objUnSelListSource = Nothing

    End Sub


    ''' <summary>
    ''' Returns False for the display names that must stay in the view on the order, bulk modify,
    ''' executed order summary, net position, trade net position, trades and activity log screens.
    ''' Returns True for all other names and for all other screens.
    ''' </summary>
    Private Function AdditionalCheckForIsRemovable(ByVal pstrDisplayColumnName As String) As Boolean

        'This function will ensure that the column will not make movable or removable from view


        If mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_ORDER) OrElse mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_OFSORDER_BULKMODIFY) Then

            ' Pending Qty is trimmed first, and Trg Price, USER/ADMIN and PRO CLI are compared in
            ' upper case. The other names must match exactly, including case.
            If pstrDisplayColumnName = "OEID" OrElse pstrDisplayColumnName = "OEToken" OrElse _
            pstrDisplayColumnName = "Qty" OrElse pstrDisplayColumnName.Trim = "Pending Qty" OrElse pstrDisplayColumnName = "Ex. Order No" OrElse pstrDisplayColumnName = "Value" OrElse pstrDisplayColumnName = "Internal Ref. No." OrElse _
            pstrDisplayColumnName = "Inst Type" OrElse pstrDisplayColumnName = "Segment" OrElse _
            pstrDisplayColumnName = "Price" OrElse pstrDisplayColumnName = "Book" OrElse _
            pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Market" OrElse pstrDisplayColumnName = "Client Id" OrElse pstrDisplayColumnName = "OENToken" OrElse pstrDisplayColumnName = "Buy/Sell" OrElse pstrDisplayColumnName.ToUpper = "Trg Price".ToUpper OrElse pstrDisplayColumnName = "Use Retn" OrElse pstrDisplayColumnName = "GTD/GTC" OrElse pstrDisplayColumnName = "Intra/CNC" OrElse _
            pstrDisplayColumnName = "CP Code" OrElse pstrDisplayColumnName = "D Qty" OrElse pstrDisplayColumnName = "CAClass" OrElse pstrDisplayColumnName = "OEOptionType" OrElse pstrDisplayColumnName = "Expiry Dt" OrElse pstrDisplayColumnName = "Strike Price" OrElse pstrDisplayColumnName = "OEGoodTillDate" OrElse pstrDisplayColumnName = "OESettlor" OrElse _
            pstrDisplayColumnName = "GTD/GTC" OrElse pstrDisplayColumnName.ToUpper = "USER/ADMIN" OrElse pstrDisplayColumnName.ToUpper = "PRO CLI" Then


                Return False
            Else
                Return True
            End If

        ElseIf mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_ExecutedOrderSummary) Then


            If pstrDisplayColumnName = "OEID" OrElse pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Market" OrElse pstrDisplayColumnName.Trim = "Segment" OrElse pstrDisplayColumnName = "Inst Type" OrElse pstrDisplayColumnName = "Internal Ref. No." OrElse pstrDisplayColumnName = "Ord. No" OrElse pstrDisplayColumnName = "Pending Qty" OrElse pstrDisplayColumnName = "Price" OrElse pstrDisplayColumnName = "Executed Qty" OrElse pstrDisplayColumnName = "Avg. Trade Price" OrElse pstrDisplayColumnName = "Status" Then
                Return False
            Else
                Return True
            End If

        ElseIf mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_NETPOSITION) Then
            If pstrDisplayColumnName = "MPID" OrElse pstrDisplayColumnName = "Select" OrElse pstrDisplayColumnName = "Client" OrElse pstrDisplayColumnName = "Dealer" OrElse pstrDisplayColumnName = "CMP Identifier" OrElse pstrDisplayColumnName = "Unique Identifier" OrElse pstrDisplayColumnName = "Symbol" OrElse pstrDisplayColumnName = "B/F Qty" OrElse pstrDisplayColumnName = "B/F Av Pr" OrElse pstrDisplayColumnName = "B/F VAL" OrElse pstrDisplayColumnName = "B. Qty" OrElse pstrDisplayColumnName = "Av B. Pr" OrElse pstrDisplayColumnName = "B. Val" OrElse pstrDisplayColumnName = "S. Qty." OrElse pstrDisplayColumnName = "Av S. Pr" OrElse pstrDisplayColumnName = "S. Val" OrElse pstrDisplayColumnName = "C/F Qty" OrElse pstrDisplayColumnName = "C/F Av Pr" OrElse pstrDisplayColumnName = "C/F Val" OrElse pstrDisplayColumnName = "CMP" OrElse pstrDisplayColumnName = "LTP" OrElse pstrDisplayColumnName = "M2M" OrElse pstrDisplayColumnName = "P/L" OrElse pstrDisplayColumnName = "M2M+PL" OrElse pstrDisplayColumnName = "UserId" OrElse pstrDisplayColumnName = "Dealer Id" OrElse pstrDisplayColumnName = "Del/CNC" OrElse pstrDisplayColumnName = "Delv/CNC Flag" OrElse pstrDisplayColumnName = "Exchange" OrElse pstrDisplayColumnName = "Segment" OrElse pstrDisplayColumnName = "ISIN" OrElse pstrDisplayColumnName = "Ser" OrElse pstrDisplayColumnName = "Day Qty" OrElse pstrDisplayColumnName = "Day Av Pr" OrElse pstrDisplayColumnName = "Day Val" OrElse pstrDisplayColumnName = "Day M2M" OrElse pstrDisplayColumnName = "Day P/L" OrElse pstrDisplayColumnName = "Day M2M_NSE" OrElse _
            pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Client Name" OrElse pstrDisplayColumnName = "Mkt" OrElse pstrDisplayColumnName = "Seg" OrElse pstrDisplayColumnName = "MarketLot" Then
                Return False
            Else
                Return True
            End If
        ElseIf mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_TRADENETPOSITION) Then
            If pstrDisplayColumnName = "Token" OrElse pstrDisplayColumnName = "Exchange" OrElse pstrDisplayColumnName = "Mkt" OrElse pstrDisplayColumnName = "Client" OrElse pstrDisplayColumnName = "B/F Qty" OrElse pstrDisplayColumnName = "B/F Val" OrElse pstrDisplayColumnName = "Av B. Pr" OrElse pstrDisplayColumnName = "B. Qty" OrElse pstrDisplayColumnName = "Buy Value" OrElse pstrDisplayColumnName = "Av S. Pr" OrElse pstrDisplayColumnName = "S. Qty." OrElse pstrDisplayColumnName = "Sell Value" OrElse pstrDisplayColumnName = "Day Net Av Pr" OrElse pstrDisplayColumnName = "Day Net Qty" OrElse pstrDisplayColumnName = "Day Net Value" OrElse pstrDisplayColumnName = "C/F Av Pr" OrElse pstrDisplayColumnName = "C/F Qty" OrElse pstrDisplayColumnName = "C/F Val" OrElse pstrDisplayColumnName = "CMP" OrElse pstrDisplayColumnName = "Day M2M" OrElse pstrDisplayColumnName = "M2M" OrElse pstrDisplayColumnName = "CMP Identifier" OrElse pstrDisplayColumnName = "Unique Identifier" OrElse pstrDisplayColumnName = "Intra/CNC" Then
                Return False
            Else
                Return True
            End If

        ElseIf mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_TRADES) Then
            ' User/Admin here matches only with a trailing carriage return and line feed, because
            ' vbCrLf is appended to the literal.
            If pstrDisplayColumnName = "Trd No." OrElse pstrDisplayColumnName = "Qty" OrElse pstrDisplayColumnName = "Ord. No" OrElse pstrDisplayColumnName = "Symbol" OrElse pstrDisplayColumnName = "Value" OrElse pstrDisplayColumnName = "MarketLot" OrElse pstrDisplayColumnName = "Internal Ref. No." OrElse pstrDisplayColumnName = "Inst Type" OrElse pstrDisplayColumnName = "Segment" OrElse pstrDisplayColumnName = "Buy/Sell" OrElse pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Market" OrElse pstrDisplayColumnName = "Token" OrElse pstrDisplayColumnName = "TRID" OrElse pstrDisplayColumnName = "N Token" OrElse pstrDisplayColumnName = "Expiry Dt" OrElse pstrDisplayColumnName = "User/Admin" & vbCrLf OrElse pstrDisplayColumnName = "Broker" OrElse pstrDisplayColumnName = "Trader" OrElse pstrDisplayColumnName = "Strike Price" OrElse pstrDisplayColumnName = "Unique Identifier" OrElse pstrDisplayColumnName = "ClientId" OrElse pstrDisplayColumnName = "Remarks" OrElse pstrDisplayColumnName = "Intra/CNC" Then
                Return False
            Else
                Return True
            End If


        ElseIf mlngScreenId = CLng(ScreenConstants.SCREEN_LIST_ACTIVITYLOG) Then

            If pstrDisplayColumnName = "Error" OrElse pstrDisplayColumnName = "User" Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If


    End Function

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' File name of the column settings for one of the eight file screens. Any other id returns an
    ''' empty string.
    ''' </summary>
    Public Shared Function GetBookFileNameForScreen(ByVal plngScreenId As Long) As String
        Dim strFileName As String = ""
        If plngScreenId = ScreenFieldsMapping.NetPositionCons Then
            strFileName = "netpositioncollistcons.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.NetPosition Then
            strFileName = "netpositioncollist.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.TopGainers Then
            strFileName = "ListTopGainercollist.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.TopLosers Then
            strFileName = "ListTopLosercollist.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.Most_Active_by_Value Then
            strFileName = "ListActiveByValuecollist.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.Most_Active_by_Volume Then
            strFileName = "ListActiveByVolumecollist.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.StrarMF Then
            strFileName = "ListStarMFrcollist.txt"
        ElseIf plngScreenId = ScreenFieldsMapping.MarketMovement Then
            strFileName = "ListMarketMovementcollist.txt"
        End If


        Return strFileName
    End Function

    ''' <summary>
    ''' Decides whether a server response already has the user's saved columns in the saved order.
    ''' The user's column file is created from the shared default when missing, and its first line
    ''' is sorted by position. Each entry with flag 1 whose name appears in record 1 of the response
    ''' is added to pobjListOfSelectedColumns, with the response field index appended. The structure
    ''' is the same only when that list has as many entries as record 1 and matches it name by name,
    ''' ignoring case and outer spaces.
    ''' </summary>
    Public Shared Function IS_ColumnStructureSame(ByRef pobjResponse As RecordSplitter.RecordHelper, ByVal plngUserId As Long, ByVal plngScreenId As Long, ByRef pobjListOfSelectedColumns As List(Of String)) As Boolean

        Dim blnIS_SameStructure As Boolean = True

        Dim strLocalFileContent() As String
        Dim strLocalFileLines() As String

        'This condition would be read when
        'Local user data file is not found
        If IO.File.Exists(Application.StartupPath & "\" & plngUserId & "\" & GetBookFileNameForScreen(plngScreenId)) = False Then

            ' File.Copy throws when the shared default is missing or the user folder does not
            ' exist.
            IO.File.Copy(Application.StartupPath & "\" & GetBookFileNameForScreen(plngScreenId), Application.StartupPath & "\" & plngUserId & "\" & GetBookFileNameForScreen(plngScreenId))

        End If

        strLocalFileLines = IO.File.ReadAllLines(Application.StartupPath & "\" & plngUserId & "\" & GetBookFileNameForScreen(plngScreenId))

        strLocalFileContent = strLocalFileLines(0).Split("|")

        ' Sorts entries by the integer in their position field. A non-numeric position makes CInt
        ' throw when the query is enumerated.
        Dim objRes = (From lstrColumnDetails As String In strLocalFileContent Order By CInt(lstrColumnDetails.Split(",")(1).ToString()) Select lstrColumnDetails)

        Dim strColumnDetails() As String
        For Each lstrColumnDetail As String In objRes
            strColumnDetails = lstrColumnDetail.Split(",")


            ' Only entries flagged 1 are considered, so unselected columns are left out of the
            ' rebuilt response.
            If strColumnDetails.Length >= 3 AndAlso strColumnDetails(3) = FileSelectUnselect.Selected Then
                Dim intIndexInResponse As Short = -999
                Dim strResponseFieldNames As String() = pobjResponse.getRecord(1)
                Dim intResponseIndex As Short
                For intResponseIndex = 0 To CShort(strResponseFieldNames.Length - 1)
                    If strColumnDetails(FileStructure.ColumnName).Trim.ToUpper = strResponseFieldNames(intResponseIndex).Trim.ToUpper Then
                        intIndexInResponse = intResponseIndex
                        Exit For
                    End If
                Next
                If intIndexInResponse <> -999 Then
                    ' Example: the entry "Qty,2,60,1", with Qty at field 1 of record 1, is stored
                    ' as "Qty,2,60,1,1". This fifth field is the index that
                    ' ConvertResponseAsPerLocalSetting reads data from.
                    pobjListOfSelectedColumns.Add(lstrColumnDetail & "," & CInt(intIndexInResponse))
                End If
            End If
        Next
        'If Local data is same as the response structure, then use the response data and push it on grid
        If pobjResponse.getRecord(1).Length = pobjListOfSelectedColumns.Count Then

            ' Example: with record 1 = Symbol, Qty, Price and the file
            ' "Qty,2,60,1|Symbol,1,80,1|Price,3,0,1", the entries sort to Symbol, Qty, Price, all
            ' are found, and the names match in order, so the result is True.
            For lintCounter As Short = 0 To CShort(pobjListOfSelectedColumns.Count - 1)
                If pobjResponse.getRecord(1)(lintCounter).Trim.ToUpper <> pobjListOfSelectedColumns(lintCounter).Split(",")(0).Trim.ToUpper Then
                    blnIS_SameStructure = False
                    Exit For
                End If
            Next
        Else
            ' Example: if Price had flag 0, the list would hold 2 entries against 3 response
            ' fields, so the result is False without comparing names.
            blnIS_SameStructure = False
        End If

        Return blnIS_SameStructure
    End Function

    ''' <summary>
    ''' Rebuilds a response so it carries only the user's selected columns, in saved order, or
    ''' returns the original data when IS_ColumnStructureSame finds it already matching. The output
    ''' is the header record with field 3 set to the column count, then four per-column lines (name,
    ''' a code chosen from width and name, width, position), then the data rows. Lines are separated
    ''' by "~" and fields joined by "|". Data rows are read from response record 5 onward.
    ''' </summary>
    Public Shared Function ConvertResponseAsPerLocalSetting(ByVal pobjResponse As RecordSplitter.RecordHelper, ByVal plngUserId As Long, ByVal plngScreenId As Long, Optional ByVal pblnIsTotalLineIncluded As Boolean = False) As String


        Dim lintRowCount As Integer
        ' With a total line, the last row is counted apart. Header field 2 = 11 gives 10 data rows
        ' plus the total, so each column list ends with 4 + 11 entries.
        If pblnIsTotalLineIncluded Then
            lintRowCount = CInt(pobjResponse.getField(0, 2) - 1)
        Else
            lintRowCount = CInt(pobjResponse.getField(0, 2))
        End If
        Dim lobjListOfSelectedColumns As New List(Of String)

        'This part would be read when
        'Server response demand not same field in response as from the local user setting 
        If Not IS_ColumnStructureSame(pobjResponse, plngUserId, plngScreenId, lobjListOfSelectedColumns) Then

            ' One list per selected column. Each Parallel.For iteration writes only its own slot,
            ' so the column lists can be built at the same time.
            Dim listColumnWiseDataValues(lobjListOfSelectedColumns.Count - 1) As List(Of String)

            Dim objFullData As New System.Text.StringBuilder

            Dim strSourceHeader() As String = pobjResponse.getRecord(0)
            ' Field 3 of the header is replaced with the number of columns kept, while the row
            ' count in field 2 stays as received.
            strSourceHeader(3) = lobjListOfSelectedColumns.Count

            'first line of data is no. of columns whcih has been changed so we can save it 
            objFullData.Append(String.Join("|", strSourceHeader) & "~")

            If lobjListOfSelectedColumns.Count > 0 Then


                Parallel.For(0, lobjListOfSelectedColumns.Count, Sub(lintColumnIndex)
                                                                     Dim strColumnDetails As String() = lobjListOfSelectedColumns(lintColumnIndex).Split(",")
                                                                     Dim lobjTempListForColumnWiseData As List(Of String) = New List(Of String)
                                                                     lobjTempListForColumnWiseData.Add(strColumnDetails(0))
                                                                     ' Example: a Select column 40 wide gets SLNO, a Qty
                                                                     ' column 60 wide gets SRNO, and a width-0 column
                                                                     ' gets HLAO. Name, code, width and position are the
                                                                     ' four entries that become the header lines.
                                                                     If CInt(strColumnDetails(2)) > 0 Then
                                                                         If strColumnDetails(0) = "Select" Then
                                                                             lobjTempListForColumnWiseData.Add("SLNO")
                                                                         Else
                                                                             lobjTempListForColumnWiseData.Add("SRNO")
                                                                         End If
                                                                     Else
                                                                         lobjTempListForColumnWiseData.Add("HLAO")
                                                                     End If
                                                                     lobjTempListForColumnWiseData.Add(strColumnDetails(2))
                                                                     lobjTempListForColumnWiseData.Add(strColumnDetails(1))

                                                                     If Not pblnIsTotalLineIncluded Then
                                                                         For lintRowNo As Integer = 0 To lintRowCount - 1
                                                                             ' Data row r is read from response record r + 5, at
                                                                             ' the response field index stored as the fifth field
                                                                             ' of the entry.
                                                                             lobjTempListForColumnWiseData.Add(pobjResponse.getField(lintRowNo + 5, CInt(strColumnDetails(4))))
                                                                         Next

                                                                     Else
                                                                         For lintRowNo As Integer = 0 To lintRowCount
                                                                             lobjTempListForColumnWiseData.Add(pobjResponse.getField(lintRowNo + 5, CInt(strColumnDetails(4))))
                                                                         Next
                                                                     End If
                                                                     listColumnWiseDataValues(lintColumnIndex) = lobjTempListForColumnWiseData
                                                                 End Sub)

                Dim intHeaderRow As Short
                ' Lines are built row by row across all columns only after every column list is
                ' complete; the four header lines come first.
                For intHeaderRow = 0 To 3
                    CreateMessageFromColumnWiseData(intHeaderRow, listColumnWiseDataValues, objFullData)
                Next

                If pblnIsTotalLineIncluded Then
                    ' Data rows are appended in response order after the header lines.
                    For lintRowNo As Integer = 4 To lintRowCount + 3
                        CreateMessageFromColumnWiseData(lintRowNo, listColumnWiseDataValues, objFullData)
                    Next

                    ' The total line is written after the loop so that it always comes
                    ' last.
                    CreateMessageFromColumnWiseData(lintRowCount + 4, listColumnWiseDataValues, objFullData)
                Else

                    For lintRowNo As Integer = 4 To lintRowCount + 3
                        CreateMessageFromColumnWiseData(lintRowNo, listColumnWiseDataValues, objFullData)
                    Next

                End If

            End If
            ' Drops the final "~". With no selected columns, only the rebuilt header remains.
            objFullData.Remove(objFullData.Length - 1, 1)
            Return objFullData.ToString
        End If

        Return pobjResponse.GetActualData
    End Function

    ''' <summary>
    ''' Writes line pintRowNo by taking that entry from every column list, joining them with "|" and
    ''' ending with "~". Nothing is written unless the first column has more than four entries, so a
    ''' response with no data rows produces no column lines at all, not even the four header lines.
    ''' </summary>
    Private Shared Sub CreateMessageFromColumnWiseData(ByVal pintRowNo As Integer, ByRef pobjColumnWiseData As List(Of String)(), ByRef pobjFullData As System.Text.StringBuilder)

        If pobjColumnWiseData(0).Count > 4 Then
            Dim objOneLine As New System.Text.StringBuilder
            Dim intColumnNo As Short

            For intColumnNo = CShort(0) To CShort(pobjColumnWiseData.Length - 1)
                objOneLine.Append(pobjColumnWiseData(intColumnNo)(pintRowNo))
                objOneLine.Append("|")

            Next

            If objOneLine.Length > 0 Then
                objOneLine.Remove(objOneLine.Length - 1, 1)
            End If
            ' Each whole line is appended under the lock to keep lines from interleaving.
            SyncLock pobjFullData
                pobjFullData.Append(objOneLine.ToString & "~")

            End SyncLock
        End If
    End Sub

#End Region

End Class
