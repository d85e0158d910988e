' Lets a user look up alert messages held on the server and recall ones that were sent, filtered
' by message type, buy/sell, exchange, market, segment, target user and sender. Picking a message
' type in cboMessageTypes sets MessageType, which sets the caption, enables the filters that type
' allows and clears the list. RefreshForm checks the filters, packs them into parallel name/value
' arrays and sends an asynchronous request whose reply comes back through mobjDelegate to
' RefreshBook, which fills ctlInheritedList. Recall sends the selected rows' ids in a blocking
' request and then re-runs the search.
Imports HTTPRequestHelper.HTTPHelper
Imports CommonDialog
Imports Infrastructure.Logger

Public Class frmUserAlertMessages
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Numeric message type sent to the server; RefreshForm does nothing while it is zero or
    ''' negative, so a type must be chosen first.
    ''' </summary>
    Private mlngMessageType As Long

    'Enumeration for holding parameters names for Message
    Public Enum Parameters
        'Order screen parameters
        MessageType = 0
        BuySell
        ExchangeId
        MarketId
        SegmentId
        BackOfficeId
        SendBy
        SIZE
    End Enum

    ''' <summary>
    ''' Holds the parsed reply of the latest recall request, read right after it is built in
    ''' btnReCallMsg_Click.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Recall request names and values as parallel arrays; only slot 0 is filled, with the name
    ''' RECALLIDS and the comma-joined ids.
    ''' </summary>
    Private mstrReCallParameterNames(2) As String
    Private mstrReCallParameterValues(2) As String
    ''' <summary>
    ''' Passed to ShowHideSearchPnl and read after it to choose where focus goes; reset to False
    ''' when the form is hidden.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    'Delegate Class Variable Declarations
    Private mobjDelegate As ResponseReturned = New ResponseReturned(AddressOf RefreshBook)


    Public Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Setting this also sets the form caption; for example 5 gives " User Alert (" &amp; ALL &amp;
    ''' ") Messages ", and any value other than 1 to 5 leaves the caption empty.
    ''' </summary>
    Public Property MessageType() As Long
        Get
            Return mlngMessageType
        End Get
        Set(ByVal Value As Long)
            Dim lstrMessageName As String = ""

            mlngMessageType = Value

            Select Case Value
                Case 5
                    lstrMessageName = " User Alert (" & Constants.UserAlertMessageTypes.ALL & ") Messages "

                Case 1
                    lstrMessageName = " User Alert (" & Constants.UserAlertMessageTypes.ORDER_TRADE & ") Messages "

                Case 2
                    lstrMessageName = " User Alert (" & Constants.UserAlertMessageTypes.EXCHANGE_NEWS & ") Messages "

                Case 3
                    lstrMessageName = " User Alert (" & Constants.UserAlertMessageTypes.ADMIN & ") Messages "

                Case 4
                    lstrMessageName = " User Alert (" & Constants.UserAlertMessageTypes.EXCHANGE & ") Messages "
            End Select

            Text = lstrMessageName
        End Set
    End Property

    Public Sub setLoginDetails()
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' Users with sub-users get their own login id as the default target and others get a blank
    ''' one; setting the combo text can select the matching item and so run the index-changed
    ''' handler.
    ''' </summary>
    Public Sub setFormForAllMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = Constants.UserAlertMessageTypes.ALL
    End Sub

    Public Sub setFormForExchangeMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = Constants.UserAlertMessageTypes.EXCHANGE
    End Sub

    Public Sub setFormForExchNewsMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = Constants.UserAlertMessageTypes.EXCHANGE_NEWS
    End Sub

    Public Sub setFormForOrderTradeMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = Constants.UserAlertMessageTypes.ORDER_TRADE
    End Sub

    Public Sub setFormForAdminMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
        cboMessageTypes.Text = Constants.UserAlertMessageTypes.ADMIN
    End Sub

    ''' <summary>
    ''' Does the same target-user setup as the other setFormFor methods but leaves the message-type
    ''' combo as it is.
    ''' </summary>
    Public Sub setFormForMessages()
        If Not gobjUtilityLoginDetails.HasSubUsers Then
            ctlBackOffice.SetTxtBackOfficeId = ""
        Else
            ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.LoginDetails.UserLoginId
        End If
    End Sub

    Private Sub btnGetMessages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetMessages.Click
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        Dim larrName(9) As String
        Dim larrValue(9) As String
        Dim lstrBookReturned As String = ""
        Dim lstrBuySellValue As String = ""
        Dim lstrSubBackOfficeId As String
        Dim lstrExchangeId As String
        Dim lstrMarketId As String
        Dim lstrSegmentId As String

        ' The wait cursor stays on while the request is sent; it is reset to Default at the end or
        ' in the outer catch.
        Cursor.Current = Cursors.WaitCursor

        If mlngMessageType <= 0 Then Exit Sub

        Try

            ' Only an exact BUY or SELL label (ignoring case and spaces) gives a code; "All" or
            ' any other text sends an empty BuySell value.
            If cboBuySell.Text.Trim.ToUpper = Constants.General.BUY.Trim.ToUpper Then
                lstrBuySellValue = Constants.General.BUY_VALUE
            End If

            If cboBuySell.Text.Trim.ToUpper = Constants.General.SELL.Trim.ToUpper Then
                lstrBuySellValue = Constants.General.SELL_VALUE
            End If

            lstrSubBackOfficeId = ctlBackOffice.SubUserBackOfficeId

            ' The type decides which list layout (ScreenId) is used and which inputs are required:
            ' ADMIN and ALERT need a user or a sender, while every other listed type needs a user.
            If cboMessageTypes.Text = Constants.UserAlertMessageTypes.ADMIN OrElse cboMessageTypes.Text = Constants.UserAlertMessageTypes.ALERT Then
                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USER_ALERT_MESSAGE
                If lstrSubBackOfficeId.Length = 0 AndAlso ctlSendBy.SubUserBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select either user or sender", gstrMyTitle, Text, CustomDialogIcons.Information)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            ElseIf cboMessageTypes.Text = Constants.UserAlertMessageTypes.ORDER_TRADE Then
                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USER_ALERT_MESSAGE
                If lstrSubBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select user", gstrMyTitle, Text, CustomDialogIcons.Information)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            ElseIf cboMessageTypes.Text = Constants.UserAlertMessageTypes.EXCHANGE_NEWS Then
                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USER_EXCHANGENEWS_MESSAGE
                If lstrSubBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select user", gstrMyTitle, Text, CustomDialogIcons.Information)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            ElseIf cboMessageTypes.Text = Constants.UserAlertMessageTypes.EXCHANGE Then
                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USER_EXCHANGE_MESSAGE
                If lstrSubBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select user", gstrMyTitle, Text, CustomDialogIcons.Information)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            ElseIf cboMessageTypes.Text = Constants.UserAlertMessageTypes.ALL Then
                ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USER_ALL_MESSAGE
                If lstrSubBackOfficeId.Length = 0 Then
                    MyMessage.Show("Select user", gstrMyTitle, Text, CustomDialogIcons.Information)
                    ctlBackOffice.Focus()
                    Exit Sub
                End If
            End If

            ' Only the seven slots named in Parameters are filled; the other slots of the
            ' 10-element arrays stay Nothing.
            larrName(Parameters.MessageType) = Constants.UserAlertMessageBean.f_MessageType
            larrValue(Parameters.MessageType) = mlngMessageType.ToString

            larrName(Parameters.BuySell) = Constants.UserAlertMessageBean.f_BuySell
            larrValue(Parameters.BuySell) = lstrBuySellValue

            larrName(Parameters.ExchangeId) = Constants.UserAlertMessageBean.f_ExchangeId
            lstrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
            ' An id of "0" and an empty id are both sent as "", so a combo that returns "0" is
            ' treated as no filter for exchange, market or segment.
            If (lstrExchangeId <> "" AndAlso Not lstrExchangeId.Equals("0")) Then
                larrValue(Parameters.ExchangeId) = lstrExchangeId
            Else
                larrValue(Parameters.ExchangeId) = ""
            End If

            larrName(Parameters.MarketId) = Constants.UserAlertMessageBean.f_MarketId
            lstrMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
            If (lstrMarketId <> "" AndAlso Not lstrMarketId.Equals("0")) Then
                larrValue(Parameters.MarketId) = lstrMarketId
            Else
                larrValue(Parameters.MarketId) = ""
            End If

            larrName(Parameters.SegmentId) = Constants.UserAlertMessageBean.f_SegmentId
            lstrSegmentId = gobjUtilityEMS.GetSegmentId(cboSegment)
            If (lstrSegmentId <> "" AndAlso Not lstrSegmentId.Equals("0")) Then
                larrValue(Parameters.SegmentId) = lstrSegmentId
            Else
                larrValue(Parameters.SegmentId) = ""
            End If

            larrName(Parameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
            larrValue(Parameters.BackOfficeId) = lstrSubBackOfficeId

            larrName(Parameters.SendBy) = Constants.UserAlertMessageBean.f_CreatedBy
            larrValue(Parameters.SendBy) = ctlSendBy.SubUserBackOfficeId

            Try
                ' Runs asynchronously with mobjDelegate as the callback; this inner catch only
                ' covers errors raised while the request is started, and the reply is handled
                ' later in RefreshBook.
                GetDataFromServer(Constants.AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, larrName, larrValue, False, mobjDelegate, False, "")
            Catch excpException As Exception
                MyMessage.Show(excpException.Message, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            End Try

        Catch excpException As Exception
            Cursor = Cursors.Default
            MyMessage.Show(excpException.Message, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End Try

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Can be called from a non-UI thread when the asynchronous reply arrives. In that case it
    ''' re-posts itself to the form's thread and waits; on the UI thread it parses and shows the
    ''' result.
    ''' </summary>
    Private Sub RefreshBook(ByVal pstrResult As String)
        If Me.InvokeRequired Then
            ' Invoke the method on the thread that created the control/form
            Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(mobjDelegate, pstrResult)
            ' Polls every 5 ms until the UI-thread call has finished, so the calling thread
            ' returns only after the list has been updated.
            While Not objAsyncResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objAsyncResult)
        Else
            SyncLock Me
                Try
                    Dim lrecinput As New RecordSplitter.RecordHelper(pstrResult)
                    ' Row 0 is a status record: a value above 0 in field 0 means the server
                    ' returned an error whose text is in field 1, so the list is left unchanged. A
                    ' field that is not numeric makes CInt throw, and that exception is only
                    ' logged.
                    If CInt(lrecinput.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, lrecinput.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' Flagged before SetMessage so the list rebuilds its columns for the ScreenId
                    ' chosen in RefreshForm.
                    ctlInheritedList.ColumnsChanged = True
                    ctlInheritedList.SetMessage(lrecinput)
                Catch excpExcep As Exception
                    WriteLog("frmUserAlertMessages RefreshBook Exception" & excpExcep.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Maps a buy/sell code back to its label, the reverse of the mapping in RefreshForm; Nothing
    ''' or an unknown code gives "".
    ''' </summary>
    Private Function GetBuySellString(ByVal pstrBuySellId As String) As String
        Try
            If pstrBuySellId Is Nothing Then Return ""
            If pstrBuySellId = Constants.General.BUY_VALUE Then
                Return Constants.General.BUY
            ElseIf pstrBuySellId = Constants.General.SELL_VALUE Then
                Return Constants.General.SELL
            Else
                Return ""
            End If
        Catch excpException As Exception
            Return ""
        End Try
    End Function

    Private Sub btnReCallMsg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReCallMsg.Click
        Dim lstrResult As String
        Dim lstrNewsID As System.Text.StringBuilder
        Dim lintCount As Integer

        ' Column 8 of each selected row holds the message id; for example, selected rows with ids
        ' 101 and 205 give RECALLIDS = "101,205".
        If ctlInheritedList.SelectedIndices.Count > 0 Then
            lstrNewsID = New System.Text.StringBuilder

            mstrReCallParameterValues(0) = ""
            lstrNewsID.Append(ctlInheritedList.GetItemAt(Me.ctlInheritedList.SelectedIndices(0), 8))

            For lintCount = 1 To ctlInheritedList.SelectedIndices.Count - 1
                lstrNewsID.Append(",")
                lstrNewsID.Append(ctlInheritedList.GetItemAt(Me.ctlInheritedList.SelectedIndices(lintCount), 8))
            Next
            mstrReCallParameterNames(0) = "RECALLIDS"
            mstrReCallParameterValues(0) = lstrNewsID.ToString

            ' Passes no delegate, so the reply is read directly from the return value of this
            ' call.
            lstrResult = GetDataFromServer(Constants.AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, mstrReCallParameterNames, mstrReCallParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
            ' On success the search is run again through the button so the list shows the messages
            ' after the recall; otherwise field 1 of row 0 holds the error text.
            If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show("Successfully ReCalled ", gstrMyTitle, Text, CustomDialogIcons.Information)
                btnGetMessages.PerformClick()
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            End If
        Else
            MyMessage.Show("Please Select a Message to Re-Call.", gstrMyTitle, Text, CustomDialogIcons.Information)
        End If

    End Sub

    Private Sub cboMessageTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMessageTypes.SelectedIndexChanged
        ' Index 0 maps to type 5 (the ALL caption in MessageType) and every other index maps to
        ' itself, so index 2 gives type 2.
        If cboMessageTypes.SelectedIndex = 0 Then
            MessageType = cboMessageTypes.SelectedIndex + 5
        Else
            MessageType = cboMessageTypes.SelectedIndex
        End If

        ' Resets buy/sell to index 0, which is "All" after the sorting done at load.
        cboBuySell.SelectedIndex = 0

        ' Only ADMIN and ALERT enable the sender filter and the recall button; every other type
        ' disables both.
        If (cboMessageTypes.Text.Trim.ToUpper = Constants.UserAlertMessageTypes.ADMIN.Trim.ToUpper OrElse cboMessageTypes.Text.Trim.ToUpper = Constants.UserAlertMessageTypes.ALERT.Trim.ToUpper) Then
            FillComboWithValues()
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = False
            cboBuySell.Enabled = False
            cboBuySell.SelectedIndex = 0
            ctlSendBy.Enabled = True
            btnReCallMsg.Enabled = True
        ElseIf cboMessageTypes.Text.Trim = Constants.UserAlertMessageTypes.EXCHANGE_NEWS Then
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = False
            cboBuySell.Enabled = False
            ctlSendBy.Enabled = False
            btnReCallMsg.Enabled = False
            FillComboWithValues()
        ElseIf cboMessageTypes.Text.Trim = Constants.UserAlertMessageTypes.EXCHANGE Then
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
            cboBuySell.Enabled = False
            ctlSendBy.Enabled = False
            btnReCallMsg.Enabled = False
            FillComboWithValues()
        ElseIf cboMessageTypes.Text.Trim = Constants.UserAlertMessageTypes.ALL Then
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
            cboBuySell.Enabled = True
            ctlBackOffice.Enabled = True
            ctlSendBy.Enabled = False
            btnReCallMsg.Enabled = False
            FillComboWithValues()
        Else
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
            cboBuySell.Enabled = True
            ctlBackOffice.Enabled = True
            ctlSendBy.Enabled = False
            btnReCallMsg.Enabled = False
            FillComboWithValues()
        End If
        ' Clears old results because they belong to the previous type and its column layout.
        ctlInheritedList.Clear()
    End Sub

    Private Sub frmUserAlertMessages_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' After Sorted is set the items stay in the order All, Buy, Sell, since that is already
        ' alphabetical, so index 0 is always "All".
        cboBuySell.Items.Add("All")
        cboBuySell.Items.Add("Buy")
        cboBuySell.Items.Add("Sell")
        cboBuySell.Sorted = True

        cboBuySell.SelectedIndex = 0
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USER_ALERT_MESSAGE

        ' Each column resize finished in the list triggers a new search through ListViewResized.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf ListViewResized
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails

        ' Administrators, employees and normal users who have sub-users get the sender filter and
        ' recall controls; all other users have them hidden.
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR _
            OrElse gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE _
            OrElse (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso gobjUtilityLoginDetails.HasSubUsers) Then

            mstrReCallParameterNames(0) = "RECALLIDS"
            lblSendBy.Visible = True
            btnReCallMsg.Visible = True
            ctlSendBy.Visible = True
            ctlSendBy.LoginDetails = gobjUtilityLoginDetails

        Else
            lblSendBy.Visible = False
            btnReCallMsg.Visible = False
            ctlSendBy.Visible = False
        End If

        ' The exchange, market and segment combos are filled before the message type is set,
        ' because the type handler refills and enables them.
        FillComboWithValues()

        ShowDockableMsgPnl(Me, pnlSearch, "User Alert Messages", 3, ctlInheritedList, dockmanger)
        ' Selects index 0, which runs cboMessageTypes_SelectedIndexChanged when the index changes
        ' and so sets type 5 and the matching filter state.
        InitializeComboBoxValues()

        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub

    Private Sub ListViewResized()
        RefreshForm()
    End Sub

    Public Sub FillComboWithValues()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
    End Sub

    Public Sub InitializeComboBoxValues()
        cboMessageTypes.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A new exchange triggers cascading updates to the market and segment combos through the
    ''' shared utility.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSegment.SelectedIndexChanged
        ' A segment change only clears the list; the user has to search again.
        ctlInheritedList.Clear()
    End Sub

    Private Sub frmUserAlertMessages_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form, which is turned into a hide by the Closing handler, and then
        ' moves to another popup window. Delete is caught here so it is not passed on to the main
        ' window.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                MyBase.Close()
                ShiftBetweenPopupWindows(True)
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the dockable search panel; the focus target depends on mblnDockpnlstate
            ' after the call.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                cboMessageTypes.Focus()
            Else
                MyBase.Activate()
            End If
        ElseIf Not (e.Shift OrElse e.Control) Then
            ' Unmodified keys that are not handled above go to the main MDI window's key handler.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    Private Sub frmUserAlertMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The close is cancelled and the form hidden instead, so the same instance and its filter
        ' values stay in place for the next time it is shown.
        Me.Hide()
        mblnDockpnlstate = False

        e.Cancel = True
    End Sub

End Class
