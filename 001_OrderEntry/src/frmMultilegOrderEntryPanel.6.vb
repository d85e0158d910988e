' Drives a multi-leg order entry panel whose leg controls sit in pnlBase after the control at
' index 0. Market-data subscriptions are opened and closed by turning "code^exchange^market" keys
' into "market||code||exchange" tokens and sending them over the socket. UpdateTochLine fills each
' leg's touch-line label and rate from the main window's bid and ask hash. A close is cancelled
' and turned into hiding once the window geometry is saved, and Escape also hides the form; both
' paths run ResetControl, which clears CapacityGroup and MarketID unless the retain box is
' checked. Changing leg type, pro/client or exchange reloads the script, the back office id or the
' leg exchange ids.
Imports System.Math
Imports GUI
Imports Constants
Imports System.Threading
Imports Infrastructure
Imports CommonDialog
Imports Utilities


Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region "Declaration"

    ''' <summary>
    ''' Copied from BuySellControl.RETAIN_CLIENT once, when the form instance is built; later
    ''' changes to that shared value do not reach this field.
    ''' </summary>
    Public RETAIN_CLIENT As Boolean = OrderEntry.BuySellControl.RETAIN_CLIENT
    ''' <summary>
    ''' Holds the client's back office id while PRO is selected, so
    ''' cboProClient_SelectedIndexChanged can put it back when the user returns to a client order;
    ''' it is emptied once restored.
    ''' </summary>
    Public mstrTempBackOfficeId As String = ""
    ''' <summary>
    ''' Copied into mstrTempBackOfficeId each time PRO is chosen, before the box is overwritten with
    ''' BROKER_ID.
    ''' </summary>
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    'to save the current Client Type of previous order 
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Together with MarketID, cleared when the panel is left with fewer than two controls, or by
    ''' ResetControl when the retain box is unchecked.
    ''' </summary>
    Public CapacityGroup As String = ""
    Public MarketID As Integer = 0
    ''''' Added is for  Reset Control 
    Public gobjResetControlThread As Threading.Thread

    ''' <summary>
    ''' All four are set to Nothing when Escape hides the form.
    ''' </summary>
    Private symbol1 As String
    Private symbol2 As String
    Private symbol3 As String
    Private symbol4 As String

    ''' <summary>
    ''' Each entry is a "code^exchange^market" key; SendCloseMessage walks it to unsubscribe and
    ''' removes only entries whose code is above 50000000.
    ''' </summary>
    Public mobjTokenList As New ArrayList
    Public Property TotalNoLeg As Integer = 0
    Private Property MaxLeg As Integer = 4

    ''' <summary>
    ''' Exists only during the three seconds the brokerage button is disabled; being Nothing is what
    ''' lets a click start a new lockout.
    ''' </summary>
    Private lobjTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Win32 SetFocus under a local name, used to give keyboard focus to another window's handle
    ''' after this form hides itself.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
#End Region

#Region "Ems Functions"

    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String)
        Try
            Dim strToken As String()
            ' The key must hold at least three "^"-separated parts; a shorter key raises an index
            ' error, which the Catch below logs, and no message is sent.
            strToken = pstrKey.Split("^")
            Dim mstrCode As String = strToken(0)
            Dim lstrExchangeId As String = strToken(1)
            Dim mstrMarketId As String = strToken(2)

            Dim lstrToken As String
            ' Example: key "1234^1^2" gives "2||1234||" followed by whatever GetExchangeString
            ' returns for "1".
            lstrToken = mstrMarketId + "||" + mstrCode + "||" + gobjUtilityEMS.GetExchangeString(lstrExchangeId)

            If mstrMarketId = 200 Then
                mstrMarketId = MKT_DERIVATIVE_VALUE
            ElseIf mstrMarketId = 400 Then
                mstrMarketId = MKT_CURRENCY_VALUE
            End If

            ' True asks GetMBPMessageString for an open message; SendCloseMessage passes False for
            ' the matching close.
            Dim lstrMsgOpen As String = GetMBPMessageString(MBPMessageCalledFrom.MultiLegOrderEntry, True, lstrToken)
            ' A blank message string is skipped instead of being written to the socket.
            If Not String.IsNullOrWhiteSpace(lstrMsgOpen) Then SendMessagesOverSocket(lstrMsgOpen)
        Catch ex As Exception
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " + pstrKey)
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord " + ex.Message)
        End Try

    End Sub

    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim lobjRecordhelper As New RecordSplitter.RecordHelper(pstrResponse)
        ' Only a response whose first field is not the success flag raises OrderSent; successful
        ' responses raise nothing here.
        If lobjRecordhelper.getField(0, 0) <> General.SUCCESS_FLAG Then
            ' A message that holds "BUY" anywhere, at its start too, is raised with side 1.
            If lobjRecordhelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(lobjRecordhelper.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(lobjRecordhelper.getField(0, 1), 2)
            End If
        End If
    End Sub

#End Region

#Region "Resize / Set Default Form Properties"
    Public Sub UpdateTochLine(ByVal mstrisEdit As String)

        ' CheckForIllegalCrossThreadCalls is a shared Control setting, so this switches off
        ' cross-thread checking for every control in the process, not just this form.
        CheckForIllegalCrossThreadCalls = False

        Dim mstrRateValue As String = ""
        Dim mstrRateText As String = ""

        ' Starts at 1 because index 0 of pnlBase is not a leg control; a non-leg control at any
        ' later index would make DirectCast throw.
        For llngRow As Integer = 1 To Me.pnlBase.Controls.Count - 1
            Dim lobjMultiLegOrderEntryControl As MultiLegOrderEntryControl = DirectCast(pnlBase.Controls(llngRow), MultiLegOrderEntryControl)


            If lobjMultiLegOrderEntryControl.ScriptDetail IsNot Nothing Then
                ' Legs with an Id at or above 50000000 share one price: the first such leg fetches
                ' it and the next one copies it.
                If lobjMultiLegOrderEntryControl.ScriptDetail.Id >= 50000000 Then

                    Dim lMarket As String = ""
                    ' The hash lookup for these legs takes market "2" or "4" instead of "200" or
                    ' "400"; any other market id passes an empty string.
                    If lobjMultiLegOrderEntryControl.ScriptDetail.MarketId = "200" Then
                        lMarket = "2"
                    ElseIf lobjMultiLegOrderEntryControl.ScriptDetail.MarketId = "400" Then
                        lMarket = "4"
                    End If


                    ' In this branch SELL reads the ask price and every other side reads the bid,
                    ' which is the opposite of the mapping used for Ids below 50000000.
                    If lobjMultiLegOrderEntryControl.BuySell.ToUpper = "SELL" Then
                        If mstrRateValue = "" Then
                            ' The price is read once for the label and again for the rate; when
                            ' mstrisEdit is "E" only the label changes and the rate the user typed
                            ' is kept.
                            lobjMultiLegOrderEntryControl.lblTouchLine.Text = gfrmMDIMain.GetAskPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                    lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lMarket)
                            mstrRateText = lobjMultiLegOrderEntryControl.lblTouchLine.Text
                            If mstrisEdit <> "E" Then
                                lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetAskPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                    lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lMarket)
                            End If

                        Else
                            ' Second high-Id leg: it takes the label text and rate cached from the
                            ' first. Exit Sub then ends the whole loop, so legs after it are not
                            ' refreshed.
                            lobjMultiLegOrderEntryControl.lblTouchLine.Text = mstrRateText
                            If mstrisEdit <> "E" Then lobjMultiLegOrderEntryControl.Rate = mstrRateValue

                            Exit Sub
                        End If
                        ' Caching comes from the control's Rate, not from the fetched text. In
                        ' edit mode this is the existing rate, and if that is empty the next
                        ' high-Id leg fetches again instead of copying.
                        mstrRateValue = lobjMultiLegOrderEntryControl.Rate
                    Else
                        If mstrRateValue = "" Then
                            lobjMultiLegOrderEntryControl.lblTouchLine.Text = gfrmMDIMain.GetBidPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                    lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lMarket)
                            mstrRateText = lobjMultiLegOrderEntryControl.lblTouchLine.Text
                            If mstrisEdit <> "E" Then
                                lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetBidPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                    lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lMarket)
                            End If
                        Else
                            lobjMultiLegOrderEntryControl.lblTouchLine.Text = mstrRateText
                            If mstrisEdit <> "E" Then lobjMultiLegOrderEntryControl.Rate = mstrRateValue
                            Exit Sub
                        End If
                        mstrRateValue = lobjMultiLegOrderEntryControl.Rate
                    End If
                Else
                    ' Ordinary legs use BUY for the ask price and every other side for the bid,
                    ' passing the script's own MarketId unchanged.
                    If lobjMultiLegOrderEntryControl.BuySell.ToUpper = "BUY" Then
                        lobjMultiLegOrderEntryControl.lblTouchLine.Text = gfrmMDIMain.GetAskPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                  lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lobjMultiLegOrderEntryControl.ScriptDetail.MarketId)
                        If mstrisEdit <> "E" Then
                            lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetAskPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                  lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lobjMultiLegOrderEntryControl.ScriptDetail.MarketId)
                        End If
                    Else
                        lobjMultiLegOrderEntryControl.lblTouchLine.Text = gfrmMDIMain.GetBidPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                 lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lobjMultiLegOrderEntryControl.ScriptDetail.MarketId)
                        If mstrisEdit <> "E" Then
                            lobjMultiLegOrderEntryControl.Rate = gfrmMDIMain.GetBidPriceFromHash(lobjMultiLegOrderEntryControl.ScriptDetail.Id, _
                 lobjMultiLegOrderEntryControl.ScriptDetail.ExchangeId, lobjMultiLegOrderEntryControl.ScriptDetail.MarketId)
                        End If
                    End If
                End If
            End If
        Next
    End Sub


    'This sub is used to send the close message to the server
    Private Sub SendCloseMessage()
        ' Iterates backwards so that removing high-code entries below does not shift the indexes
        ' still to be visited.
        For i As Integer = mobjTokenList.Count - 1 To 0 Step -1
            Dim lstrSendCloseMsg As String = ""
            Try
                Dim strToken As String()
                strToken = mobjTokenList(i).Split("^")

                Dim mstrCode As String = strToken(0)
                Dim lstrExchangeId As String = strToken(1)
                Dim mstrMarketId As String = strToken(2)

                Dim lstrToken As String
                lstrToken = mstrMarketId + "||" + mstrCode + "||" + gobjUtilityEMS.GetExchangeString(lstrExchangeId)
                lstrSendCloseMsg = lstrToken
                ' CDbl throws on a non-numeric code; the Catch then logs the token and skips that
                ' close message. Entries at or below 50000000 stay in the list, and all parseable
                ' entries still get a close message.
                If CDbl(mstrCode) > 50000000 Then
                    Dim mstrCloseToken As String = ""
                    mstrCloseToken = CStr(mobjTokenList(i))
                    ' ArrayList.Remove drops the first entry equal to this string, which is this
                    ' entry unless the list holds an earlier duplicate.
                    mobjTokenList.Remove(mstrCloseToken)
                End If
                Dim strMsgClose As String = GetMBPMessageString(MBPMessageCalledFrom.MultiLegOrderEntry, False, lstrSendCloseMsg)
                If Not String.IsNullOrWhiteSpace(strMsgClose) Then SendMessagesOverSocket(strMsgClose)


            Catch ex As Exception
                Logger.WriteLog(" Error in SendOpenMsgForNewRecord. for Key-->" + lstrSendCloseMsg)
                Logger.WriteLog(" Error in SendOpenMsgForNewRecord " + ex.Message)
            End Try
        Next i
    End Sub
    Private Sub frmMultilegOrderEntryPanel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'save the location and position
        Dim lobjForm As Form
        Try
            ' Geometry is saved before the form hides, while Location and Size still hold the
            ' user's values.
            SaveWinSizenLoc()
            ResetControl()
            ' Queued rather than called, so SetFocusOnMDIChild runs after this handler and the
            ' Hide have finished.
            Me.BeginInvoke(New MethodInvoker(AddressOf SetFocusOnMDIChild))
            ' Cancelling the close keeps this instance alive for reuse; the form is only hidden.
            e.Cancel = True
            Me.Hide()
            If gfrmPopupWinColl IsNot Nothing Then
                ' If the active popup is the order list or market-by-price window and is visible
                ' with a real handle, it gets focus; otherwise focus goes to the visible active
                ' MDI child, else the main window.
                If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" Then
                    lobjForm = CType(gfrmPopupWinColl(gstrActivePopupWin), cmpForm)
                    If lobjForm IsNot Nothing AndAlso lobjForm.Visible AndAlso lobjForm.Handle <> IntPtr.Zero Then
                        Putfocus(lobjForm.Handle.ToInt64)
                    ElseIf gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                    Else
                        Putfocus(gfrmMDIMain.Handle.ToInt64)
                    End If
                Else
                    If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                    Else
                        Putfocus(gfrmMDIMain.Handle.ToInt64)
                    End If
                End If
            Else
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle.ToInt64)
                Else
                    Putfocus(gfrmMDIMain.Handle.ToInt64)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub SaveWinSizenLoc()
        Dim lobjWinDetails As WindowLocationAndSize
        Dim llocHashSave As Hashtable
        Try
            ' A one-entry table keyed by the form name, the shape both settings stores accept.
            llocHashSave = New Hashtable
            lobjWinDetails = New WindowLocationAndSize(Me.Name, Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
            llocHashSave.Add(Me.Name, lobjWinDetails)
            ' Check for ZALRORO 
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, llocHashSave, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, llocHashSave, False)
                ' The in-memory cache is refreshed only on the SQLite path, and only if it already
                ' has an entry under the trimmed, upper-cased form name.
                If FormDetails.WindowsLocationAndSize.ContainsKey(UCase(Me.Name.Trim())) Then
                    FormDetails.WindowsLocationAndSize(UCase(Me.Name.Trim())) = New WindowLocationAndSize(UCase(Me.Name.Trim()), Me.Location.X, Me.Location.Y, Me.Width, Me.Height)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


    Public Sub ChangeLabeltoSubmit()
        btnSubmit.Text = "Submit"
    End Sub

#End Region
#Region "KeyDown"
    Private Sub frmMultilegOrderEntryPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Clearing the four symbols on Escape means the next showing starts without them.
            symbol1 = Nothing
            symbol2 = Nothing
            symbol3 = Nothing
            symbol4 = Nothing
            Me.Hide()
            ' ResetControl is started on a separate thread after the form is hidden. It hands
            ' its work back to the UI thread before reading chkRetainControl.
            gobjResetControlThread = New Threading.Thread(AddressOf ResetControl)
            gobjResetControlThread.Name = "ResetControl"
            gobjResetControlThread.Start()

        ElseIf e.KeyCode = Keys.F1 Then
            ' F1 and F2 hand off to the main window's OpenMultiLegOrder with 1 or 2 and an empty
            ' string.
            gfrmMDIMain.OpenMultiLegOrder(1, "", Nothing)
        ElseIf e.KeyCode = Keys.F2 Then
            gfrmMDIMain.OpenMultiLegOrder(2, "", Nothing)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        For llngRow As Integer = 1 To pnlBase.Controls.Count - 1
            If pnlBase.Controls.Count > llngRow Then
                ' Each removal restarts the clear through recursion from index 1, so legs are
                ' removed one at a time until only Controls(0) is left. Example: five controls
                ' become 4, 3, 2, then 1; on the way back up, the Count check stops each outer
                ' loop.
                pnlBase.Controls.RemoveAt(llngRow)
                btnClear_Click(Nothing, Nothing)
            End If
        Next
    End Sub

    Private Sub pnlbse_OncontrolRemove(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBase.ControlRemoved
        ' Fewer than two controls means no leg control is left after index 0, so the capacity
        ' group and market lock are released for the next legs.
        If pnlBase.Controls.Count < 2 Then
            CapacityGroup = ""
            MarketID = 0
        End If
    End Sub
#End Region
#Region "Form Load"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    'Function to Reset the Control if Retain Client is unCheched
    Private Sub ResetControl()
        ' When called from the Escape thread, the work is posted to the UI thread and this call
        ' returns at once. The posted call then runs the body, so chkRetainControl is only read on
        ' the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf ResetControl))
            Exit Sub
        End If
        ' With the retain box checked, CapacityGroup, MarketID and the thread reference are all
        ' left as they are.
        If chkRetainControl.Checked = False Then
            CapacityGroup = ""
            MarketID = 0
            If Not gobjResetControlThread Is Nothing Then gobjResetControlThread = Nothing
        End If
    End Sub

    Public Shared Function GetRatebyCallingServlet(ByVal MarketId As Integer, ByVal ExchangeID As Integer, ByVal Token As Long, ByVal BuySell As String) As String
        Dim lstrReply As String
        ' On an empty reply, a reply not starting with the success flag, an empty field or a
        ' non-numeric field, the method returns the string "0.00".
        lstrReply = GetDataByCallingServlet(MarketId, ExchangeID, Token, String.Empty)
        If (lstrReply.Length > 0 AndAlso lstrReply.Substring(0, 1) = General.SUCCESS_FLAG) Then
            Dim lobjRecordhelper As New RecordSplitter.RecordHelper(lstrReply)

            Dim mintModBase As Integer = 5
            Dim mintExtraDevide As Integer = 0

            Dim mstrRate As String
            If BuySell = General.BUY Then
                ' Buy rates come from field 37 of record 5 and all other sides from field 22;
                ' mintExtraDevide is 0, so neither index is shifted.
                mstrRate = lobjRecordhelper.getField(mintModBase, 37 - mintExtraDevide).Trim
            Else
                mstrRate = lobjRecordhelper.getField(mintModBase, 22 - mintExtraDevide).Trim
            End If

            If mstrRate <> "" Then
                ' A numeric rate passes through CDbl and back to String, so "101.50" comes back as
                ' "101.5".
                If IsNumeric(mstrRate) Then Return CDbl(mstrRate) Else Return "0.00"
            End If

        End If
        Return "0.00"
    End Function

    Public Sub ChangeLabeltoModify()
        btnSubmit.Text = "Modify"
    End Sub

    Private Sub cboLegType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLegType.SelectedIndexChanged
        Try
            ' The scripts are read from Controls(4); if it is missing or holds no script, the
            ' exception is swallowed and nothing reloads.
            Dim lobjBaseOEC As MultiLegOrderEntryControl = DirectCast(pnlBase.Controls(4), MultiLegOrderEntryControl)
            If lobjBaseOEC.ScriptDetail.MarketId = General.MKT_EQUITY_VALUE Then
                Dim lobjSec As SecurityBase = DirectCast(lobjBaseOEC.ScriptDetail, SecurityBase)
                Dim lstrScriptKey As String = ""
                ' Example: Id 1234, exchange 1, market 200 gives "1234^1^2"; other market ids are
                ' kept as they are.
                lstrScriptKey = lobjSec.Id & "^" & lobjSec.ExchangeId & "^" & IIf(lobjSec.MarketId = 200, 2, lobjSec.MarketId)
                Dim lobjSecurityList As ArrayList
                lobjSecurityList = gfrmMDIMain.GetCurrentlySelectedScript(lstrScriptKey, 1, 0, False, "", False, False, False, False, False, False)
                SetDefaultScript(lobjSecurityList, ControlChars.NullChar, 0)

            Else
                Dim lobjCont As ContractBase = DirectCast(lobjBaseOEC.ScriptDetail, ContractBase)
                Dim lstrScriptKey As String = ""
                ' Choosing leg type index 1 on a contract with Id below 50000000 loads the fixed
                ' script 50000001 on the exchange shown in cboExchange, not the contract's own
                ' exchange.
                If cboLegType.SelectedIndex = 1 AndAlso lobjCont.Id < 50000000 Then
                    lstrScriptKey = "50000001" & "^" & gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & IIf(lobjCont.MarketId = 200, 2, lobjCont.MarketId)
                Else
                    ' When both NCNSPNCNID fields are zero the contract's own Id is used;
                    ' otherwise NCNSPNCNID1 is used on the contract's exchange.
                    If lobjCont.NCNSPNCNID1 = 0 AndAlso lobjCont.NCNSPNCNID2 = 0 Then
                        lstrScriptKey = lobjCont.Id & "^" & lobjCont.ExchangeId & "^" & IIf(lobjCont.MarketId = 200, 2, lobjCont.MarketId)
                    Else
                        lstrScriptKey = lobjCont.NCNSPNCNID1 & "^" & lobjCont.ExchangeId & "^" & IIf(lobjCont.MarketId = 200, 2, lobjCont.MarketId)
                    End If
                End If
                Dim lobjSecurityList As ArrayList
                lobjSecurityList = gfrmMDIMain.GetCurrentlySelectedScript(lstrScriptKey, 1, 0, False, "", False, False, False, False, False, False)
                ' Passing the null character and 0 is the same call the equity branch makes.
                SetDefaultScript(lobjSecurityList, ControlChars.NullChar, 0)


            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cboProClient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProClient.SelectedIndexChanged
        Try
            ' PRO empties and locks the client type, puts the previous order's back office id
            ' aside and locks BROKER_ID into the back office box.
            If cboProClient.Text = General.PRO Then
                cboClientType.Text = ""
                cboClientType.Enabled = False
                mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                ctlbackofficeid.SetTxtBackOfficeId = BROKER_ID
                ctlbackofficeid.Enabled = False

            Else
                ' Returning from PRO restores the id put aside, then empties the box if it still
                ' holds BROKER_ID as sub-user id or text.
                If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                    ctlbackofficeid.SetTxtBackOfficeId = mstrTempBackOfficeId
                    mstrTempBackOfficeId = ""
                End If

                If ctlbackofficeid.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlbackofficeid.Text.Trim.ToUpper = BROKER_ID Then
                    ctlbackofficeid.SetTxtBackOfficeId = ""
                End If
                ctlbackofficeid.Enabled = True
                ctlbackofficeid.ResetControlDisplay = True
                ' For the DGCX exchange, the client type stays disabled even on a client order.
                If mintExchangeId = General.EX_DGCX_VALUE Then
                    cboClientType.Enabled = False
                Else
                    cboClientType.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Load"


    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' All four leg controls get the same exchange id; CInt throws if GetExchangeId returns
        ' text that is not a number.
        lobjMultiLegOrderEntryControl.ExchangeID = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
        lobjMultiLegOrderEntryControl1.ExchangeID = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
        lobjMultiLegOrderEntryControl2.ExchangeID = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
        lobjMultiLegOrderEntryControl3.ExchangeID = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
    End Sub

    Private Sub btnBrokerage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrokerage.Click
        Dim lstrMessage As String = String.Empty
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Validation fills lstrMessage with the reason; on failure it is shown and nothing is
            ' sent to the server.
            Dim blnCanSend As Boolean = ValidateOrderForBrokerage(lstrMessage)

            If blnCanSend = False Then
                MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Information)
                Exit Sub
            End If

            ' The reply is handed as raw text to the details window through lstrMessage.
            Dim lstrData As String = GetDataFromServer("/ListBrokerageMaster", GetNamesForBroker, GetValuesForBroker, False, Nothing, False, "")

            ' One shared details window is reused when it exists. Its owner is set to the main
            ' window only for MDI-child setups and only if it has no owner yet.
            If Not gfrmBrokerageDetails Is Nothing Then
                ' Set Owner For Child Form
                If gblnMDIChild Then
                    If gfrmBrokerageDetails.Owner Is Nothing Then gfrmBrokerageDetails.Owner = gfrmMDIMain
                End If
                gfrmBrokerageDetails.SetFormDetails()
                gfrmBrokerageDetails.lstrMessage = lstrData
                gfrmBrokerageDetails.Show()
                gfrmBrokerageDetails.BringToFront()
            Else
                Me.Cursor = Cursors.WaitCursor
                gfrmBrokerageDetails = New frmBrokerageDetails
                ' Set Owner For Child Form
                If gblnMDIChild Then
                    If gfrmBrokerageDetails.Owner Is Nothing Then gfrmBrokerageDetails.Owner = gfrmMDIMain
                End If
                gfrmBrokerageDetails.SetFormDetails()
                Try
                    gfrmBrokerageDetails.lstrMessage = lstrData
                    gfrmBrokerageDetails.Show()
                Catch ex As Exception

                End Try

                gfrmBrokerageDetails.Focus()
                Me.Cursor = Cursors.Default
            End If
            ' The button is disabled for three seconds after a click; while a timer exists, no
            ' second timer is created.
            If lobjTimer Is Nothing Then
                btnBrokerage.Enabled = False
                lobjTimer = New System.Windows.Forms.Timer
                lobjTimer.Interval = 3000 'Enable refresh button after 3 seconds
                lobjTimer.Start()
                AddHandler lobjTimer.Tick, AddressOf EnableBtnBrokerage
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in btnBrokerage_Click " & ex.Message.ToString)
        End Try
    End Sub
    Private Sub EnableBtnBrokerage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnBrokerage.Enabled = True
        ' Stopping, disposing and clearing the timer lets the next click start a fresh lockout.
        If Not lobjTimer Is Nothing Then
            lobjTimer.Stop()
            lobjTimer.Dispose()
            lobjTimer = Nothing
        End If
    End Sub


#End Region

#Region "Leg handlers"
    ''' <summary>Run after a close is cancelled: focus goes to the visible active MDI child, else to the main window.</summary>
    Private Sub SetFocusOnMDIChild()
        If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible Then
            gfrmMDIMain.ActiveMdiChild.Focus()
        Else
            gfrmMDIMain.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A spread's second leg (pnlBase.Controls(3)) leads its first (pnlBase.Controls(4)): a
    ''' quantity or rate typed in the second leg is copied into the first, as DisableQty and
    ''' DisableRate lock it, and a side chosen in either leg gives the other the opposite side.
    ''' The legs of any other multi-leg order are contracts of their own, each with its own lot and
    ''' price, and keep what is typed in them.
    ''' </summary>
    Private Function LegControl(ByVal pintIndex As Integer) As MultiLegOrderEntryControl
        ' Throws if the panel has no control at this index or if the control there is not a
        ' MultiLegOrderEntryControl.
        Return CType(Me.pnlBase.Controls(pintIndex), MultiLegOrderEntryControl)
    End Function

    Private Sub txtQty_DERTextChanged_InMultiLeg(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Whatever text the sender holds is written into leg 4's quantity, including an empty
        ' string.
        LegControl(4).Qty = CType(sender, Control).Text
    End Sub

    Private Sub txtRate_DERTextChanged_InMultiLeg(ByVal sender As Object, ByVal e As System.EventArgs)
        LegControl(4).Rate = CType(sender, Control).Text
    End Sub

    Private Sub txtQty_TextChanged_InMultiLeg(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtRate_TextChanged_InMultiLeg(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtQty_CurrTextChanged_InMultiLeg(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtRate_CurrTextChanged_InMultiLeg(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cbobuysell_CURSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any side other than BUY, after trimming and upper-casing, becomes BUY on the other leg:
        ' "buy " gives SELL, and "" gives BUY.
        LegControl(4).BuySell = If(LegControl(3).BuySell.Trim.ToUpper = "BUY", "SELL", "BUY")
    End Sub

    Private Sub CmbLeg_DER_CM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LegControl(3).BuySell = If(LegControl(4).BuySell.Trim.ToUpper = "BUY", "SELL", "BUY")
    End Sub
#End Region
End Class
