' Lists the users returned by the server's "ListMtmBlockUsers" request and lets an operator
' unblock them, open one user's net positions, or send square-off requests for them. The list is
' requested on load, from the button and from AutoRefresh. The reply reaches RefreshForm through a
' delegate, and RefreshForm moves to the form's thread before it fills ctlInheritedList.
' Unblocking and the button square-off act on the checked rows and read the server's reply in the
' same call. Square-off requests built from checked rows, and those built by SquareOff from a
' net-position reply, share one flat layout: seven named slots per position, then a record count
' and a square-all flag.
#Region "Imports"
Imports HTTPRequestHelper.HTTPHelper
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports GUI.Constants
Imports InheritedList
Imports Utilities
Imports System.Text
Imports Infrastructure
#End Region

Public Class FrmMTMBlockedUser

#Region "Define new SquareOff_Parameters enum as it is not common "
    ''' <summary>
    ''' Field positions inside one record of the "ListNetPosition" reply. SquareOff reads each order
    ''' slot's value from the column these numbers name, so the numbers must follow that reply's
    ''' column order.
    ''' </summary>
    Public Enum SquareOff_Parameters
        OETOKEN = 0
        OEUSID = 24
        OEADMINUSID = 25
        OEDestination = 32
        OEMarket = 34
        OESegment = 33
    End Enum

#End Region

#Region "Defining Net Pos Parameters"

    ''' <summary>
    ''' Positions 0 to 16 follow the order of the request names that getNetPosForSquareOff writes
    ''' into its name array. Account sits at the slot named "USBackOfficeId", and USID sits at the
    ''' slot named "userId".
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange = 0
        Market = 1
        Segment = 2
        Symbol = 3
        Series = 4
        IntraDay = 5
        InstrumentType = 6
        OptionType = 7
        Account = 8
        Group = 9
        Aggregate = 10
        Token = 11
        BroughtForward = 12
        CarryForward = 13
        DaysPosition = 14
        USID = 15
        StrikePrice = 16
        SIZE = 17
    End Enum

#End Region

#Region "Variables"
    ''' <summary>
    ''' Form-level arrays of 7 and 20 elements. btnSquareOff_Click and SquareOff declare locals
    ''' named mstrFilterParam and mstrValueParameters that hide these fields, so those methods build
    ''' their requests in fresh arrays and leave these fields untouched.
    ''' </summary>
    Private mstrFilterParam(6) As String
    Private mstrNameParameters(19) As String
    Private mstrValueParameters(19) As String
#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

    Private Sub btnBlockedUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlockedUsers.Click
        getBlockedusers()
    End Sub

    ''' <summary>
    ''' Sends an empty three-slot parameter list and passes RefreshForm as the reply delegate, so
    ''' the list is filled from that callback and not from this function. True only means the
    ''' request call returned without throwing; any exception is logged and gives False. The callers
    ''' in this class ignore the result.
    ''' </summary>
    Private Function getBlockedusers() As Boolean
        Try
            Dim maxParams As Integer = 2
            Dim lstrNameParameters(maxParams) As String
            Dim lstrValueParameters(maxParams) As String
            Dim lResponseHelper As ResponseReturned
            lResponseHelper = AddressOf RefreshForm

            GetDataFromServer("ListMtmBlockUsers", lstrNameParameters, lstrValueParameters, False, lResponseHelper, False, "")
            Return True

        Catch ex As Exception
            Logger.WriteLog("getBlockedusers getBlockedusers Exception" & ex.Message)
            Return False
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Reply handler for getBlockedusers. It pads the rows first and checks the status cell
    ''' afterwards, so an error reply is padded too, but only its message cell is used.
    ''' </summary>
    Public Sub RefreshForm(ByVal lstrResult As String)
        ' The answer arrives on the request's thread: the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New ResponseReturned(AddressOf RefreshForm), lstrResult)
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Try

            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrResult)
            Dim i As Integer
            ' Data rows start two records after ROW_DATA_START. An empty field 5, 6 or 7 is stored
            ' as "ALL", and each field is checked on its own. For example, a row with field 5
            ' filled and field 6 empty keeps field 5 and gets "ALL" only in field 6.
            For i = Constants.General.ROW_DATA_START + 2 To lobjRecordHelper.records.Length
                If lobjRecordHelper.getField(i, 5) = "" Then
                    lobjRecordHelper.setField(i, 5, "ALL")
                End If
                If lobjRecordHelper.getField(i, 6) = "" Then
                    lobjRecordHelper.setField(i, 6, "ALL")

                End If
                If lobjRecordHelper.getField(i, 7) = "" Then
                    lobjRecordHelper.setField(i, 7, "ALL")
                End If

            Next

            ' A status of 0 in field (0,0) means rows follow. Any other value means field (0,1)
            ' holds the error text. If the status is not numeric, the exception is logged, and
            ' the cursor is still reset below.
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0 Then
                ' The padded helper is passed on instead of the raw string, so the "ALL" values
                ' are what the list receives.
                ctlInheritedList.SetMessage(lobjRecordHelper)
            Else
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            Logger.WriteLog("FrmMTMBlockedUser RefreshForm Exception = " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unblocks the checked rows in one request. On success it removes them from the list locally
    ''' instead of asking the server for the list again.
    ''' </summary>
    Private Sub btnUnblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnblock.Click
        Dim lstrNameParameters(3) As String
        Dim lstrValueParameters(3) As String
        Dim builder As StringBuilder = Nothing
        ' An empty list ends the click without a message; a list with no checked row shows a
        ' prompt instead.
        If Not ctlInheritedList.Items.Count > 0 Then Return

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Select user(s) to unblock", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        Else
            Try
                If (MyMessage.Show("Are you sure you want to Delete the selected Trading Right Record ?", gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes) Then
                    If ctlInheritedList.CheckedItems.Count > 0 Then
                        builder = New StringBuilder
                        ' Joins sub-item 1 of each checked row and adds a comma after each one.
                        ' For example, ids 11 and 12 give "11,12,", and the Substring below cuts
                        ' the last character to give "11,12". At least one row is checked on this
                        ' path, so the builder is set before the cut.
                        For Each item As ListViewItem In ctlInheritedList.CheckedItems
                            builder.Append(item.SubItems(1).Text).Append(",")
                        Next

                    End If

                    ' Only slot 0 of the four-slot arrays is filled; the other slots are sent as
                    ' Nothing.
                    lstrNameParameters(0) = Constants.TradingRights.f_Id
                    lstrValueParameters(0) = builder.ToString().Substring(0, builder.ToString().Length - 1)

                    Dim lstrResponse As String
                    ' No delegate is passed, so the reply is read from the return value in this
                    ' same call, before the list is changed.
                    lstrResponse = GetDataFromServer("DeleteMtmTradingRight", lstrNameParameters, lstrValueParameters, False, Nothing, False, "")
                    Dim lobjRecordHelper As RecordSplitter.RecordHelper
                    lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
                    ' The status in field (0,0) is compared with SUCCESS_FLAG. Any other value
                    ' shows field (0,1) as the error and leaves the list unchanged. A non-numeric
                    ' status makes CInt throw, and that exception is only logged.
                    If CInt(lobjRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then

                        MyMessage.Show("Checked Users are unblocked", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                        If ctlInheritedList.CheckedItems.Count > 0 Then
                            For Each unblock As ListViewItem In ctlInheritedList.CheckedItems
                                ctlInheritedList.Items.Remove(unblock)
                            Next
                        End If

                    Else
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in MTMBlock usres On unblocked option" + ex.Message.ToString + " " + Date.Now.ToString())
            End Try
            ' The cursor is reset here even when the operator answered No or an exception was
            ' logged.
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Pressing Escape closes the form.
    ''' </summary>
    Private Sub FrmMTMBlockedUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Opens the net positions of exactly one checked user. Zero or several checked rows only show
    ''' a message.
    ''' </summary>
    Private Sub btnOpenPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPosition.Click
        If Not ctlInheritedList.Items.Count > 0 Then Return


        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Select user to OpenPosition", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("More then one user is not allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        Else
            Dim lststrUserBO As String = String.Empty

            If ctlInheritedList.CheckedItems.Count > 0 Then
                For Each itm As ListViewItem In ctlInheritedList.CheckedItems
                    ' Sub-item 2 is the same column that btnSquareOff_Click reads as the user's
                    ' back-office id. With exactly one checked row, this loop runs once.
                    lststrUserBO = itm.SubItems(2).Text
                Next
            End If

            Dim frmPopUp As frmListNetPosition

            ' A net-position window already registered in gfrmPopupWinColl under
            ' "frmListNetPosition" is reused. Otherwise a new one is created, and when
            ' gblnMDIChild is set it is owned by gfrmMDIMain unless it already has an owner.
            If gfrmPopupWinColl Is Nothing OrElse gfrmPopupWinColl.Item("frmListNetPosition") Is Nothing Then
                frmPopUp = New frmListNetPosition
                If gblnMDIChild Then
                    If frmPopUp.Owner() Is Nothing Then
                        frmPopUp.Owner() = gfrmMDIMain
                    End If
                End If
                ' If SetFormDetails or Show throws, the error is logged and the click ends before
                ' any position is requested.
                Try
                    frmPopUp.SetFormDetails()
                    frmPopUp.Show()
                Catch ex As Exception
                    Logger.WriteLog("FrmMTMBlockedUser btnOpenPosition_Click Exception = " & ex.Message)
                    Return
                End Try
                ' These calls come after Show, so the new window is visible before its controls
                ' are refreshed and its positions are requested.
                frmPopUp.SetPrefix(True)
                frmPopUp.RefreshControls()
                ' Only a newly created window in interop mode gets
                ' SCREEN_LIST_NETPOSITION_CONSOLIDATED as the sixteenth argument. Every other call
                ' passes Nothing there and in every other argument after the user id.
                If gblnIsInterOp Then
                    frmPopUp.OpenNetPosition(lststrUserBO, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED, Nothing)
                Else
                    frmPopUp.OpenNetPosition(lststrUserBO, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
                frmPopUp.ctlInheritedList.Focus()
            Else
                ' A reused window receives only the new user id; this code does not refresh or
                ' focus it.
                CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition).OpenNetPosition(lststrUserBO, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If

        End If


    End Sub


    ''' <summary>
    ''' Sends one "MTMSquareOffNew" request covering every checked row. It uses the exchange, market
    ''' and USID columns of the list itself rather than a fresh net-position reply.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click

        Dim lstrUserBackOfficeId As String = String.Empty
        Dim lintSecRowIndex As Integer = 0
        Dim lintParamIndex As Integer
        ' These locals hide the form fields of the same names and start as Nothing. The growth
        ' code below relies on that Nothing to detect the first row.
        Dim mstrFilterParam(), mstrValueParameters() As String
        If Not ctlInheritedList.Items.Count > 0 Then Return


        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Select user to SquareOff", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        Else
            If ctlInheritedList.CheckedItems.Count > 0 Then
                For Each lobjItem As ListViewItem In ctlInheritedList.CheckedItems
                    ' Sub-items 6, 7 and 8 are read as exchange, market and USID. The exchange and
                    ' market texts pass through GetExchangeId and GetMarketId before they are
                    ' stored, while USID is sent exactly as read.
                    lstrUserBackOfficeId = lobjItem.SubItems(2).Text.Trim


                    Dim lstrExchange As String = lobjItem.SubItems(6).Text.Trim
                    Dim lstrMarket As String = lobjItem.SubItems(7).Text.Trim
                    Dim lstrUSID As String = lobjItem.SubItems(8).Text.Trim

                    ' The first row creates eight slots (upper bound 7). Each later row raises the
                    ' upper bound to the old length plus 7, so 8 slots become 16 and then 24. That
                    ' always leaves room for the slots 7k to 7k+6 that row k writes.
                    If mstrFilterParam Is Nothing Then
                        ReDim Preserve mstrFilterParam(7)
                        ReDim Preserve mstrValueParameters(7)
                    Else
                        ReDim Preserve mstrFilterParam(mstrFilterParam.Length + 7)
                        ReDim Preserve mstrValueParameters(mstrValueParameters.Length + 7)
                    End If

                    ' Each checked row takes seven consecutive slots, so row k fills slots 7k to
                    ' 7k+6. lintParamIndex is never reset and rises by 6 per row while
                    ' lintSecRowIndex rises by 1. With two rows, row 0 uses slots 0–6 and row 1
                    ' uses slots 7–13.
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEDestination" & lintSecRowIndex
                    mstrValueParameters(lintSecRowIndex + lintParamIndex) = gobjUtilityEMS.GetExchangeId(lstrExchange)

                    lintParamIndex += 1
                    ' Only the names are set for the token and segment slots; their values stay
                    ' Nothing in this request.
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEToken" & lintSecRowIndex

                    lintParamIndex += 1
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OESegment" & lintSecRowIndex

                    lintParamIndex += 1
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEMarket" & lintSecRowIndex
                    lstrMarket = gobjUtilityEMS.GetMarketId(lstrMarket)
                    mstrValueParameters(lintSecRowIndex + lintParamIndex) = lstrMarket

                    lintParamIndex += 1
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEUSID" & lintSecRowIndex
                    mstrValueParameters(lintSecRowIndex + lintParamIndex) = lstrUSID

                    lintParamIndex += 1
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEADMINUSID" & lintSecRowIndex
                    mstrValueParameters(lintSecRowIndex + lintParamIndex) = "2"

                    lintParamIndex += 1
                    mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OETransactionCode" & lintSecRowIndex
                    mstrValueParameters(lintSecRowIndex + lintParamIndex) = "2000"

                    lintSecRowIndex += 1

                Next
            End If

            If Not mstrFilterParam Is Nothing Then

                ' After n rows the next free slot is 7n, because each row adds 6 to lintParamIndex
                ' and 1 to lintSecRowIndex. The arrays gain room for the two trailer entries,
                ' NUMBEROFRECORDS at slot 7n and SQUAREOFFALL at 7n+1. With two rows, the arrays
                ' grow from 16 to 21 slots, the entries land in slots 14 and 15, and the remaining
                ' slots stay Nothing.
                ReDim Preserve mstrFilterParam(mstrFilterParam.Length + 4)
                ReDim Preserve mstrValueParameters(mstrValueParameters.Length + 4)
                mstrFilterParam(lintSecRowIndex + lintParamIndex) = "NUMBEROFRECORDS"
                ' The row count is an Integer stored into a String slot, so it is converted to
                ' text, for example "2".
                mstrValueParameters(lintSecRowIndex + lintParamIndex) = lintSecRowIndex

                mstrFilterParam(lintSecRowIndex + lintParamIndex + 1) = "SQUAREOFFALL"
                ' This path sends SQUAREOFFALL as "Y", while SquareOff sends "N".
                mstrValueParameters(lintSecRowIndex + lintParamIndex + 1) = "Y"

                Dim lstrResult2 As String
                ' The same name and value arrays go to the interactive server when
                ' gblnSendOrderOverInteractiveIP is set, and to the normal server otherwise.
                If gblnSendOrderOverInteractiveIP Then
                    lstrResult2 = GetDataFromInteractiveServer("MTMSquareOffNew", mstrFilterParam, mstrValueParameters, False, Nothing, False, "")
                Else
                    lstrResult2 = GetDataFromServer("MTMSquareOffNew", mstrFilterParam, mstrValueParameters, False, Nothing, False, "")
                End If
                ' The reply is split on "|". Only a first token of "1" shows the second token as a
                ' warning; any other reply passes with no message.
                Dim lstrTokens2() As String = lstrResult2.Split("|")
                If lstrTokens2(0) = "1" Then
                    MessageBox_Show(Me, lstrTokens2(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox_Show(Me, "No Open Net Positions for SquareOff", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub FrmMTMBlockedUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        getBlockedusers()
    End Sub

    ''' <summary>
    ''' Receives a login id and requests the list again only when that id matches no row in the
    ''' "Login Id" column; a match leaves the list as it is. Both sides are trimmed before
    ''' comparing, so " 101 " matches "101". With an empty list no row can match, so a refresh is
    ''' always requested.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pstrMessage As String)
        Dim lintTotalColumns As Integer
        lintTotalColumns = ctlInheritedList.Columns.Count

        Dim lintCol As Integer
        lintCol = ctlInheritedList.GetColumnIndex("Login Id")
        Dim lblnIsAutoRefreshNeeded As Boolean = False

        For introw As Short = 0 To ctlInheritedList.Items.Count - 1
            If pstrMessage.Trim = ctlInheritedList.Items(introw).SubItems(lintCol).Text.Trim Then

                lblnIsAutoRefreshNeeded = True
            End If
        Next

        If lblnIsAutoRefreshNeeded = False Then
            getBlockedusers()

        End If
    End Sub

    ''' <summary>
    ''' Requests the net positions of one back-office id on one exchange and market, passing
    ''' SquareOff as the reply delegate, so the reply is handled there and not returned here. True
    ''' only means the request call did not throw.
    ''' </summary>
    Private Function getNetPosForSquareOff(ByVal lstruserbackofficeid As String, ByVal lstrexchange As String, ByVal lstrmarket As String) As Boolean
        Try
            Dim maxParams As Integer = 20
            Dim lstrNameParameters(maxParams) As String
            Dim lstrValueParameters(maxParams) As String
            ' Seventeen names go into a 21-slot array. Only the exchange, market and back-office
            ' id slots get values, so every other filter is sent as Nothing.
            lstrNameParameters(0) = "exchange"
            lstrNameParameters(1) = "market"
            lstrNameParameters(2) = "segment"
            lstrNameParameters(3) = "symbol"
            lstrNameParameters(4) = "series"
            lstrNameParameters(5) = "intraday"
            lstrNameParameters(6) = "instrumenttype"
            lstrNameParameters(7) = "optiontype"
            lstrNameParameters(8) = "USBackOfficeId"
            lstrNameParameters(9) = "group"
            lstrNameParameters(10) = "aggregate"
            lstrNameParameters(11) = "token"
            lstrNameParameters(12) = "broughtforward"
            lstrNameParameters(13) = "carryforward"
            lstrNameParameters(14) = "daysposition"
            lstrNameParameters(15) = "userId"
            lstrNameParameters(16) = "strikeprice"

            ' Exchange and market arrive as text and are converted to server ids here, the same
            ' way btnSquareOff_Click converts them.
            lstrValueParameters(0) = gobjUtilityEMS.GetExchangeId(lstrexchange)
            lstrValueParameters(1) = gobjUtilityEMS.GetMarketId(lstrmarket)

            lstrValueParameters(8) = lstruserbackofficeid

            Dim lResponseHelper As ResponseReturnedForOrder
            lResponseHelper = AddressOf SquareOff

            GetDataFromServer("ListNetPosition", lstrNameParameters, lstrValueParameters, False, lResponseHelper, True, "")
            Return True

        Catch ex As Exception
            Logger.WriteLog("getNetPosForSquareOff Exception" & ex.Message)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Reply handler for getNetPosForSquareOff. It builds one "SquareOff" request with a seven-slot
    ''' block per kept net-position row and SQUAREOFFALL set to "N". Any exception, including one
    ''' from the send, is only logged.
    ''' </summary>
    Public Sub SquareOff(ByVal lstrResults As String, ByVal pstrKey As String)
        Try

            Dim lintSecRowIndex As Integer = 0
            Dim lintParamIndex As Integer
            Dim lstrLoginId As String = ""
            Dim lintBoolTransactionMode As Byte = 0
            Dim lstrExchange As String = ""
            Dim lstrMarket As String = ""
            Dim lstrUSBackofficeId As String = ""
            Dim lstrToken As String = ""
            Dim lstrSegment As String = ""
            Dim mstrFilterParam(), mstrValueParameters() As String
            Dim i As Integer


            Dim lobjrecordhelper As New RecordSplitter.RecordHelper(lstrResults)


            ' Rows are read at ROW_DATA_START + i, for i from 2 up to numberOfRecords() - 2. For
            ' example, with 10 records, i runs from 2 to 8.
            For i = 2 To lobjrecordhelper.numberOfRecords() - 2
                ' A row whose field 0 (the OETOKEN position) is Nothing or empty is skipped and
                ' gets no slots. As a result, lintSecRowIndex and NUMBEROFRECORDS count only the
                ' rows actually sent.
                If lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, 0) IsNot Nothing Then
                    If lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, 0) <> "" Then
                        ' Same growth rule as btnSquareOff_Click: 8 slots for the first kept row,
                        ' then 8 more for each further kept row. Row k's slots 7k to 7k+6
                        ' therefore always exist.
                        If mstrFilterParam Is Nothing Then
                            ReDim Preserve mstrFilterParam(7)
                            ReDim Preserve mstrValueParameters(7)
                        Else
                            ReDim Preserve mstrFilterParam(mstrFilterParam.Length + 7)
                            ReDim Preserve mstrValueParameters(mstrValueParameters.Length + 7)
                        End If


                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEDestination" & lintSecRowIndex
                        ' Values are copied from the record as received, with no GetExchangeId or
                        ' GetMarketId conversion, so they go out in whatever form the reply holds
                        ' them.
                        lstrExchange = lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, SquareOff_Parameters.OEDestination)
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = lstrExchange

                        lintParamIndex += 1
                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEToken" & lintSecRowIndex
                        lstrToken = lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, SquareOff_Parameters.OETOKEN)
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = lstrToken

                        lintParamIndex += 1
                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OESegment" & lintSecRowIndex
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, SquareOff_Parameters.OESegment)

                        lintParamIndex += 1
                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEMarket" & lintSecRowIndex
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, SquareOff_Parameters.OEMarket)
                        lstrUSBackofficeId = mstrValueParameters(lintSecRowIndex + lintParamIndex)

                        lintParamIndex += 1
                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEUSID" & lintSecRowIndex
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, SquareOff_Parameters.OEUSID)

                        lintParamIndex += 1
                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OEADMINUSID" & lintSecRowIndex
                        ' The admin USID comes from the reply here, while btnSquareOff_Click sends
                        ' a fixed "2".
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = lobjrecordhelper.getField(Constants.General.ROW_DATA_START + i, SquareOff_Parameters.OEADMINUSID)

                        lintParamIndex += 1
                        mstrFilterParam(lintSecRowIndex + lintParamIndex) = "OETransactionCode" & lintSecRowIndex
                        mstrValueParameters(lintSecRowIndex + lintParamIndex) = "2000"

                        lintSecRowIndex += 1
                    End If
                End If
            Next


            ' If no row was kept, the arrays stay Nothing, and the method shows "No Open Net
            ' Positions for SquareOff" instead of sending a request.
            If Not mstrFilterParam Is Nothing Then

                ReDim Preserve mstrFilterParam(mstrFilterParam.Length + 4)
                ReDim Preserve mstrValueParameters(mstrValueParameters.Length + 4)
                ' The trailer follows the same arithmetic as btnSquareOff_Click: with n kept rows,
                ' NUMBEROFRECORDS sits at slot 7n and SQUAREOFFALL at 7n+1.
                mstrFilterParam(lintSecRowIndex + lintParamIndex) = "NUMBEROFRECORDS"
                mstrValueParameters(lintSecRowIndex + lintParamIndex) = lintSecRowIndex

                mstrFilterParam(lintSecRowIndex + lintParamIndex + 1) = "SQUAREOFFALL"
                mstrValueParameters(lintSecRowIndex + lintParamIndex + 1) = "N"

                Dim lstrResult2 As String
                If gblnSendOrderOverInteractiveIP Then
                    lstrResult2 = GetDataFromInteractiveServer("SquareOff", mstrFilterParam, mstrValueParameters, False, Nothing, False, "")
                Else
                    lstrResult2 = GetDataFromServer("SquareOff", mstrFilterParam, mstrValueParameters, False, Nothing, False, "")
                End If
                ' Only a reply whose first "|" token is "1" shows its second token as a warning;
                ' other replies pass silently.
                Dim lstrTokens2() As String = lstrResult2.Split("|")
                If lstrTokens2(0) = "1" Then
                    MessageBox_Show(Me, lstrTokens2(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox_Show(Me, "No Open Net Positions for SquareOff", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            Logger.WriteLog("FrmMTMBlockedUser SquareOff Exception = " & ex.Message)
        End Try


    End Sub
End Class
