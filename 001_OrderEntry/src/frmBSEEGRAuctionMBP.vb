' Shows an auction market-depth window for one security at a time. It has five rows of cut-off
' rate and offer quantity, plus lowest offer, last trade, premium or discount, floor, ceiling and
' quantity figures. A search builds a market||id||EXCHANGE token string, and
' UpdateMBPUsingTokenString stores it in grpZALVITRO.Tag and mstrTokenString, sends
' CLOSEBSEAUCTION and OPENBSEAUCTION subscription messages, and requests a snapshot from the
' GetZALVITROAuction servlet. Servlet replies reach RefreshForm and "4141" broadcasts reach
' UpdateMBP. Both hand a RecordHelper to the UI thread through UpdateData, which drops records for
' other securities before UpdateZALVITROData fills the labels. Closing unsubscribes, clears the
' state and hides the form rather than disposing it.
Imports RecordSplitter
Imports Utilities
Imports Constants
Imports System.Windows.Forms
Imports CommonDialog
Imports System.Runtime.InteropServices
Imports GUI

Public Class frmBSEEGRAuctionMBP
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Private Const "
    ''' <summary>
    ''' Ordinals match the getField indices used in UpdateZALVITROData. For example, LOWESTOFFERRATE1 is
    ''' 14 and OFFERQTY5 is 26.
    ''' </summary>
    Public Enum AuctionMktByPrice1
        MESSAGETYPE
        SOURCE
        MARKET
        TOKEN
        NSETOKEN
        BSETOKEN
        AUCTIONNUMBER
        SEQNCNUMBER
        TRADINGSESSION
        NOTICENUMBER
        INSTRUMRNTCODE1
        QUANTITY1
        CEILPRICE1
        FLOOREPRICE1
        LOWESTOFFERRATE1
        CUMULATIVEQTY1
        LASTTRADEPRICE1
        CUTOFFRATE1
        OFFERQTY1
        CUTOFFRATE2
        OFFERQTY2
        CUTOFFRATE3
        OFFERQTY3
        CUTOFFRATE4
        OFFERQTY4
        CUTOFFRATE5
        OFFERQTY5
        MESSAGELENGTH
    End Enum
    ''' <summary>
    ''' Win32 SetFocus, imported under the name Putfocus; it takes a window handle and returns a
    ''' handle.
    ''' </summary>
    Private Declare Ansi Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
#End Region

#Region " Private Data Members"
    ''ZALVITRO
    Private mstrTokenString As String = ""
    ''' <summary>
    ''' The last numeric cut-off rate shown in each of the five depth rows (rows 6 to 10).
    ''' UpdateZALVITROData sets these, and they are reset to 0 when the field is zero or the window
    ''' is cleared.
    ''' </summary>
    Private mdblZALVITROPrice6 As Double
    Private mdblZALVITROPrice7 As Double
    Private mdblZALVITROPrice8 As Double
    Private mdblZALVITROPrice9 As Double
    Private mdblZALVITROPrice10 As Double
    ''' <summary>
    ''' Numeric copy of the lowest offer rate label (field 14); 0 when that label is blanked.
    ''' </summary>
    Private mdblLowestRateDisp As Double
    ''' <summary>
    ''' Numeric copy of the last trade price label (field 16); 0 when that label is blanked.
    ''' </summary>
    Private mdblBSELTP As Double
    ''' <summary>
    ''' Security found by the scrip-code fallback in btnFind_Click, or by SetValuesToControl; it may
    ''' be Nothing after a failed lookup.
    ''' </summary>
    Private mobjZALVITROScripDtls As Utilities.IScript
    Private Const DEFAULT_EXCHANGE As String = "1" ''ZALVITRO
    ''' <summary>
    ''' Reset to False when the window closes and when a new first token part is applied.
    ''' </summary>
    Private mblnIsZalvitroUpdated As Boolean = False
    Private mobjZalvitroScripts As Hashtable
    ''' <summary>
    ''' Shared by every instance of this form, and read by DetermingGridLines each time a new token
    ''' string is applied.
    ''' </summary>
    Public Shared HideGridLines As Boolean
    ''' <summary>
    ''' Gate for RefreshForm and UpdateMBP: any data that arrives before Load finishes is ignored.
    ''' </summary>
    Private mblnLoadCompleted As Boolean
#End Region 'End Of Private Data Members


    ''' <summary>
    ''' Signature marshalled with BeginInvoke. The list holds the RecordHelper at index 0 and a
    ''' Boolean at index 1 that is True for a servlet reply and False for a broadcast.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pobjArraylist As ArrayList)
    ''' <summary>
    ''' Set by every btnFind_Click call. ProcessCmdKey clears it and skips one Enter search when it
    ''' is set.
    ''' </summary>
    Private mblnIsBtnClicked As Boolean = False
    ''' <summary>
    ''' Holds the RecordHelper built from the latest successful servlet reply.
    ''' </summary>
    Private lobjRH As RecordSplitter.RecordHelper

#Region " Public Properties"

    Public Property TokenString() As String
        Get
            Return mstrTokenString
        End Get
        Set(ByVal Value As String)
            mstrTokenString = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Defaults to ZALVITRO and the EGR market. The symbol and scrip-code boxes are bound to the same
    ''' ZALVITRO|EGR| table, so both list the same rows. mblnLoadCompleted is set last, and updates are
    ''' ignored until then.
    ''' </summary>
    Private Sub frmAuctionMBP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, False)
        Me.cboExchange.Text = "ZALVITRO"
        txtSeries.CharacterCasing = CharacterCasing.Upper
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, False)
        Me.cboMarket.Text = Constants.General.MKT_EGR.ToUpper

        Dim lintCount As Integer

        ' The exchange check runs on the combo text set just above. The table binding follows only
        ' for the EGR market on ZALVITRO, or for NSE with any market.
        If Me.cboExchange.Text.Trim.ToUpper <> "" AndAlso gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(Me.cboExchange)) Then
            If (Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EGR.ToUpper AndAlso gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_NSE_VALUE Then
                Me.pnlSecuritySearch.Visible = True
                ' The DataSet tables are keyed "exchangeId|marketId|"; IndexOf returns -1 when no
                ' table exists, and the boxes then stay unbound.
                lintCount = gobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(Constants.General.EX_ZALVITRO_VALUE & "|" & Constants.General.MKT_EGR_VALUE & "|")
                If lintCount >= 0 Then
                    Me.txtSymbol.DisplayMember = "Symbol"
                    Me.cboScripCode.DisplayMember = "Token"
                    Me.txtSymbol.DataSource = gobjUtilityScript.DTEXMKTINSTNMwise.Tables(lintCount)
                    Me.cboScripCode.DataSource = gobjUtilityScript.DTEXMKTINSTNMwise.Tables(lintCount)
                End If
            End If
        End If
        ' The flag is set after binding, so a reply that arrives during Load cannot update
        ' half-initialised controls.
        Me.Invalidate()
        mblnLoadCompleted = True
    End Sub

    Private Sub frmAuctionMBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Clears the global reference before Close. Closing cancels the close and only hides the
        ' form.
        If e.KeyCode = Keys.Escape Then
            gfrmAuctionMBP = Nothing
            Me.Close()
        End If
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape closes the form, which the Closing handler turns into a hide. It then moves focus
        ' to another popup, and removes this one from the switch list first unless books are
        ' frozen. Returning False leaves the key unmarked as handled.
        If keyData = (Keys.Escape) Then
            Me.Close()

            If gfrmSwitchPopupWinColl IsNot Nothing AndAlso Not gblnFreezeBooks Then
                gfrmSwitchPopupWinColl.Remove(Me)
                ShiftBetweenPopupWindowsOnEscape(True)
            Else
                ShiftBetweenPopupWindows(True)
            End If
            Return False
        ElseIf keyData = Keys.Enter Then
            ' btnFind_Click sets mblnIsBtnClicked itself, so each search arms the flag. The next
            ' Enter only clears it, and the one after that searches again. Both branches below run
            ' the same search and then select the symbol text for the next entry.
            If Not mblnIsBtnClicked Then
                If Not gblnCombinedMBP Then 'added on 20140917
                    btnFind_Click(Nothing, Nothing)
                    txtSymbol.SelectAll()
                Else 'added on 20140917
                    btnFind_Click(Nothing, Nothing)
                    txtSymbol.SelectAll()
                End If
            Else
                mblnIsBtnClicked = False
            End If
        End If
        ' Enter and every other key still pass to the base handler after the search logic.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmAuctionMBP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes the form from the popup switch list so Escape navigation no longer lands on it.
        If gfrmSwitchPopupWinColl IsNot Nothing Then
            gfrmSwitchPopupWinColl.Remove(Me)
        End If

        ' Unsubscribes using mstrTokenString before that field is cleared, because
        ' CloseZALVITROAuctionMessage falls back to it.
        Call CloseZALVITROAuctionMessage(mstrTokenString, False)
        ' An empty token string makes RefreshForm and UpdateMBP drop any replies that arrive late
        ' for this window.
        mstrTokenString = ""
        UpdateZALVITRODataWithZeros(False, False)
        Me.MyText = ""
        mblnIsZalvitroUpdated = False
        ' Cancelling keeps the instance alive for reuse. Hide is posted with BeginInvoke so it
        ' runs after this handler returns, instead of inside the close sequence.
        e.Cancel = True
        Me.BeginInvoke(New MethodInvoker(AddressOf Hide))
        ShiftBetweenPopupWindowsOnEscape(True)
    End Sub

    Private Sub frmAuctionMBP_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Function GetDataByCallingServlet(ByVal pstrSegment As String, ByVal pstrExchange As String, ByVal pstrToken As String, ByVal pstrOldMBPToken As String) As Boolean
        ' Seven slots (0 to 6). Slot 4 is filled only in HTTP mode, and slots 5 and 6 are left
        ' Nothing.
        Dim larrKeys(6), larrValues(6) As String
        Dim dlgt As HTTPRequestHelper.HTTPHelper.ResponseReturned

        larrKeys(0) = "marketbypricesegment"
        larrValues(0) = pstrSegment
        larrKeys(1) = "marketbypricesource"
        larrValues(1) = pstrExchange
        larrKeys(2) = "marketbypricetoken"
        larrValues(2) = pstrToken
        ' The previous subscription string is sent along, under the key CloseMBP, with the new
        ' request.
        larrKeys(3) = "CloseMBP"
        larrValues(3) = pstrOldMBPToken
        If gblnConnectOnHTTP Then
            larrKeys(4) = "MODE"
            larrValues(4) = "PROXY"
        End If
        Try
            ' RefreshForm is passed as the reply callback, so the depth data arrives there and not
            ' through this return value.
            dlgt = AddressOf RefreshForm
            GetDataFromServer("GetZALVITROAuction", larrKeys, larrValues, False, dlgt, False, "")
            ' True only means GetDataFromServer did not throw; the one caller in this form ignores
            ' the result.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Callback for the GetZALVITROAuction servlet request. Replies that arrive before Load finishes, or
    ''' after the form has been closed (mstrTokenString cleared), are dropped. A reply is shown only
    ''' when its first character is SUCCESS_FLAG; any other reply is logged.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResults As String)

        ' Both checks run on the calling thread, before any work is marshalled to the UI.
        If mblnLoadCompleted Then
            If mstrTokenString = "" Then
                Exit Sub
            End If
            ' The first character of the reply is the status flag. The whole reply, flag included,
            ' goes to the RecordHelper.
            If pstrResults.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
                Dim larrValues As ArrayList
                Dim objDataUpdate As frmBSEEGRAuctionMBP.DataUpdate
                Dim objResult As IAsyncResult
                larrValues = New ArrayList
                SyncLock larrValues
                    larrValues = New ArrayList
                    ' Kept in lobjRH as well as in the list, so the latest snapshot record stays
                    ' reachable after the list is cleared.
                    lobjRH = New RecordHelper(pstrResults)
                    larrValues.Add(lobjRH)
                    ' True marks a servlet reply for UpdateData; UpdateMBP passes False for
                    ' broadcasts.
                    larrValues.Add(True)
                    objDataUpdate = New DataUpdate(AddressOf UpdateData)
                    ' Runs UpdateData on the UI thread. This thread then polls every 5 ms until it
                    ' finishes, so the caller must not be the UI thread itself. EndInvoke rethrows
                    ' any exception raised by UpdateData.
                    objResult = BeginInvoke(objDataUpdate, New Object() {larrValues})
                    While Not objResult.IsCompleted
                        Threading.Thread.Sleep(5)
                    End While

                    EndInvoke(objResult)
                    larrValues.Clear()
                End SyncLock
            Else
                ' Any non-success reply is logged in full; the split result only serves the length
                ' check.
                Dim parrMsg() As String = pstrResults.Split("|"c)
                If Not parrMsg Is Nothing Then
                    If parrMsg.Length >= 1 Then
                        Infrastructure.Logger.WriteLog("frmAuctionMBP.RefreshForm : Error while Loading MBP : Message Received :  " & pstrResults)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Subscribes to auction broadcasts. Each "~"-separated part (at most two are used) is
    ''' rewritten from market||token||EXCHANGE to token^exchangeId^market. For example, m||t||ZALVITRO
    ''' becomes t^&lt;ZALVITRO id&gt;^m. With no argument, the current mstrTokenString is used. Errors
    ''' are logged, not raised.
    ''' </summary>
    Public Sub OpenZALVITROAuctionMessage(Optional ByVal pstrTokenString As String = "", Optional ByVal pblnForceFullSendAll As Boolean = False)
        Try
            Dim larrTempToken As String()
            Dim lstrZALVITROToken As String

            Dim lstrNSEToken, lstrFinalNSEToken, lstrExchangeId, lstrFinalZALVITROToken, lstrFinalWatchMessage As String

            ''Below code is for tracking Changes in WatchMessage
            Dim larrTokenComp As String()
            lstrFinalNSEToken = ""
            lstrFinalZALVITROToken = ""
            lstrFinalWatchMessage = ""
            Dim lstrWatchMessage As String = ""

            ' A blank argument, including whitespace only, falls back to the stored token string.
            If pstrTokenString.Trim.Length > 0 Then
                lstrWatchMessage = pstrTokenString
            Else
                lstrWatchMessage = mstrTokenString
            End If

            If lstrWatchMessage.Trim.Length > 0 Then
                ' Parts are split on "|", so "m||t||X" gives elements m, "", t, "", X. Element 0
                ' (market) goes into lstrZALVITROToken and element 2 (token) into lstrNSEToken,
                ' despite their names.
                larrTokenComp = lstrWatchMessage.Split("~"c)
                larrTempToken = larrTokenComp(0).Split("|"c)
                lstrZALVITROToken = larrTempToken(0)
                lstrNSEToken = larrTempToken(2)
                lstrExchangeId = gobjUtilityEMS.GetExchangeId(larrTempToken(4))
                lstrFinalNSEToken = lstrNSEToken & "^" & lstrExchangeId & "^" & lstrZALVITROToken
                lstrFinalWatchMessage = lstrFinalNSEToken
                ' The second part is appended only when there are exactly two parts; with three or
                ' more parts only the first is sent.
                If larrTokenComp.Length = 2 Then
                    larrTempToken = larrTokenComp(1).Split("|"c)
                    lstrZALVITROToken = larrTempToken(0)
                    lstrNSEToken = larrTempToken(2)
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(larrTempToken(4))

                    lstrFinalZALVITROToken = lstrNSEToken & "^" & lstrExchangeId & "^" & lstrZALVITROToken
                    lstrFinalWatchMessage = lstrFinalWatchMessage & "~" & lstrFinalZALVITROToken
                End If
            End If
            Dim lobjSB As New Text.StringBuilder
            ' Final shape is OPENBSEAUCTION|userId|loginKey|list, where an empty token string
            ' leaves the list empty.
            lobjSB.Append("OPENBSEAUCTION|")
            lobjSB.Append(gobjUtilityLoginDetails.UserId)
            lobjSB.Append("|")
            lobjSB.Append(gobjUtilityConnParameters.LoginKeyValue)
            lobjSB.Append("|")
            lobjSB.Append(lstrFinalWatchMessage)

            If lobjSB.ToString.Trim = "" Then
                Infrastructure.Logger.WriteLog("Open ZALVITROAuction Message was Blank ")
                Exit Sub
            End If

            ' In UDP or MULTICAST broadcast mode the message goes over the heartbeat socket,
            ' otherwise over the receive socket. A Nothing socket is skipped silently.
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(lobjSB.ToString, False)
                End If

            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(lobjSB.ToString, False)
                End If
            End If
            ' In HTTP mode the message is also sent over HTTP, in addition to any socket send
            ' above.
            If gblnConnectOnHTTP Then
                SendMSGOverHTTP(lobjSB.ToString)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error In Open ZALVITROAuction Message" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of OpenZALVITROAuctionMessage. It builds the same token^exchangeId^market list under
    ''' CLOSEBSEAUCTION and sends it the same way.
    ''' </summary>
    Public Sub CloseZALVITROAuctionMessage(ByVal pstrTokenString As String, Optional ByVal pblnForceFullSendAll As Boolean = False)
        Try
            Dim larrTempToken As String()
            Dim lstrZALVITROToken As String

            Dim lstrNSEToken, lstrFinalNSEToken, lstrExchangeId, lstrFinalZALVITROToken, lstrFinalWatchMessage As String

            ''Below code is for tracking Changes in WatchMessage
            Dim larrTokenComp As String()
            lstrFinalNSEToken = ""
            lstrFinalZALVITROToken = ""
            lstrFinalWatchMessage = ""
            Dim lstrWatchMessage As String = ""

            ' Same fallback as the open message. Closing calls this with mstrTokenString before it
            ' is cleared, so either source gives the current subscription.
            If pstrTokenString.Trim.Length > 0 Then
                lstrWatchMessage = pstrTokenString
            Else
                lstrWatchMessage = mstrTokenString
            End If

            If lstrWatchMessage.Trim.Length > 0 Then
                ' Same parsing as OpenZALVITROAuctionMessage: element 0 is the market, element 2
                ' the token, element 4 the exchange name, which is turned into an id.
                larrTokenComp = lstrWatchMessage.Split("~"c)
                larrTempToken = larrTokenComp(0).Split("|"c)
                lstrZALVITROToken = larrTempToken(0)
                lstrNSEToken = larrTempToken(2)
                lstrExchangeId = gobjUtilityEMS.GetExchangeId(larrTempToken(4))
                lstrFinalNSEToken = lstrNSEToken & "^" & lstrExchangeId & "^" & lstrZALVITROToken
                lstrFinalWatchMessage = lstrFinalNSEToken
                If larrTokenComp.Length = 2 Then
                    larrTempToken = larrTokenComp(1).Split("|"c)
                    lstrZALVITROToken = larrTempToken(0)
                    lstrNSEToken = larrTempToken(2)
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(larrTempToken(4))

                    lstrFinalZALVITROToken = lstrNSEToken & "^" & lstrExchangeId & "^" & lstrZALVITROToken
                    lstrFinalWatchMessage = lstrFinalWatchMessage & "~" & lstrFinalZALVITROToken
                End If
            End If
            Dim lobjSB As New Text.StringBuilder
            ' Final shape is CLOSEBSEAUCTION|userId|loginKey|list; the transport choice below
            ' matches the open message.
            lobjSB.Append("CLOSEBSEAUCTION|")
            lobjSB.Append(gobjUtilityLoginDetails.UserId)
            lobjSB.Append("|")
            lobjSB.Append(gobjUtilityConnParameters.LoginKeyValue)
            lobjSB.Append("|")
            lobjSB.Append(lstrFinalWatchMessage)
            If lobjSB.ToString.Trim = "" Then
                Infrastructure.Logger.WriteLog("Close ZALVITROAuction Message was Blank ")
                Exit Sub
            End If
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(lobjSB.ToString, False)
                End If

            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(lobjSB.ToString, False)
                End If
            End If
            If gblnConnectOnHTTP Then
                SendMSGOverHTTP(lobjSB.ToString)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error In Close ZALVITROAuction Message" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for auction broadcasts. Like RefreshForm, it ignores data before Load finishes
    ''' or after the window has been closed.
    ''' </summary>
    Public Sub UpdateMBP(ByVal pstrMBPmsg As String)
        If mblnLoadCompleted Then
            If String.IsNullOrEmpty(mstrTokenString) Then
                Exit Sub
            End If
            Dim lobjDataUpdate As frmBSEEGRAuctionMBP.DataUpdate
            Dim lobjResult As IAsyncResult
            Dim objRH As RecordSplitter.RecordHelper
            Dim larrValues As ArrayList

            If Not String.IsNullOrEmpty(pstrMBPmsg) Then
                ' Only messages whose first four characters are "4141" are handled; all other
                ' broadcasts are ignored.
                If pstrMBPmsg.Substring(0, 4) = "4141" Then
                    larrValues = New ArrayList
                    ' Prepends a fixed "~"-separated leading segment, because UpdateZALVITROData
                    ' reads every field from record index 1 of the helper.
                    pstrMBPmsg = "0|1|54~" & pstrMBPmsg
                    objRH = New RecordSplitter.RecordHelper(pstrMBPmsg)
                    larrValues.Add(objRH)
                    ' False marks this as a broadcast, not a servlet reply.
                    larrValues.Add(False)
                    lobjDataUpdate = New frmBSEEGRAuctionMBP.DataUpdate(AddressOf UpdateData)
                    ' Same marshal-and-wait pattern as RefreshForm: the caller blocks until the UI
                    ' thread has applied the record.
                    lobjResult = Me.BeginInvoke(lobjDataUpdate, New Object() {larrValues})
                    While Not lobjResult.IsCompleted
                        Threading.Thread.Sleep(5)
                    End While

                    Me.EndInvoke(lobjResult)

                    larrValues.Clear()
                    larrValues = Nothing
                    objRH = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub UpdateData(ByVal pobjArraylist As ArrayList)
        Try
            Dim pobjRH As RecordSplitter.RecordHelper
            Dim pblnServletCall As Boolean

            Dim lintCount As Integer = 1
            Dim lintMktLen As Integer = 0
            Dim lstrTokenString As String()
            Dim pstrExchange As String
            Dim pstrWatchString As String

            ' Index 0 of the list is the RecordHelper and index 1 is the servlet flag, as built by
            ' RefreshForm and UpdateMBP.
            pobjRH = DirectCast(pobjArraylist(0), RecordSplitter.RecordHelper)
            pblnServletCall = CBool(pobjArraylist(1))
            lintCount = 1
            lintMktLen = 0

            lstrTokenString = mstrTokenString.Split("~"c)
            pstrExchange = pobjRH.getField(lintCount, 1)

            ' Rebuilds the token-string shape from the record: field 2 is the market, field 3 the
            ' token and field 1 the exchange, turned into its name. For example, market m, token t
            ' and the ZALVITRO id give "m||t||" followed by the exchange string.
            pstrWatchString = (pobjRH.getField(lintCount, 2)) & "||" & (pobjRH.getField(lintCount, 3)) & "||" & gobjUtilityEMS.GetExchangeString(pobjRH.getField(lintCount, 1))
            ' grpZALVITRO.Tag holds the first part of the token string on display, in the form
            ' market||token||EXCHANGE. Updates for any other security are ignored. While the tag
            ' is empty, every update is ignored.
            If CStr(grpZALVITRO.Tag).Trim.ToUpper = pstrWatchString.Trim.ToUpper Then
                ' Records from any exchange other than ZALVITRO are ignored, even when they match
                ' the tag.
                If pstrExchange = Constants.General.EX_ZALVITRO_VALUE Then
                    ' pblnAllowZero is always False here, so zero values blank their labels.
                    Call UpdateZALVITROData(pobjRH, pblnServletCall, False, False)
                End If
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in UpdateData in AuctionMBP" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads record 1 using the AuctionMktByPrice1 ordinals. Rows 6 to 10 take cut-off rate and
    ''' offer quantity from fields 17/18, 19/20, 21/22, 23/24 and 25/26. Field 11 goes to total
    ''' offer quantity and 15 to auction quantity, and 12 and 13 to the ceiling and floor rates. A
    ''' blank field leaves its label unchanged. A numeric zero blanks it unless pblnAllowZero is
    ''' set.
    ''' </summary>
    Private Sub UpdateZALVITROData(ByVal pobjRH As RecordSplitter.RecordHelper, ByVal pblnIsServletCall As Boolean, Optional ByVal pblnMCXSelect As Boolean = False, Optional ByVal pblnAllowZero As Boolean = False)
        If pobjRH Is Nothing Then Exit Sub

        Dim lintCount As Integer = 1

        Try
            ''QUANTITY
            Dim lstrQuantityDisp As String = pobjRH.getField(lintCount, 18).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROQuantity6.Text = ""
                Else
                    lblZALVITROQuantity6.Text = lstrQuantityDisp
                End If
            End If

            ' Field 17 is CUTOFFRATE1. A non-zero rate is split for display and cached;
            ' non-numeric text reaches CDbl and falls into the Catch, skipping all later fields.
            lstrQuantityDisp = pobjRH.getField(lintCount, 17).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROPrice6.Text = ""
                    lblZALVITROPrice66.Text = ""
                    mdblZALVITROPrice6 = 0.0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice6, lblZALVITROPrice66, lstrQuantityDisp)
                    mdblZALVITROPrice6 = CDbl(lstrQuantityDisp)
                End If

            End If

            ' Row 7: field 20 (OFFERQTY2) quantity, then field 19 (CUTOFFRATE2) rate.
            lstrQuantityDisp = pobjRH.getField(lintCount, 20).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROQuantity7.Text = ""
                Else
                    lblZALVITROQuantity7.Text = lstrQuantityDisp
                End If
            End If

            lstrQuantityDisp = pobjRH.getField(lintCount, 19).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROPrice7.Text = ""
                    lblZALVITROPrice77.Text = ""
                    mdblZALVITROPrice7 = 0.0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice7, lblZALVITROPrice77, lstrQuantityDisp)
                    mdblZALVITROPrice7 = CDbl(lstrQuantityDisp)
                End If

            End If

            ' Row 8 reads its rate (field 21) before its quantity (field 22); the result is the
            ' same as in the other rows.
            lstrQuantityDisp = pobjRH.getField(lintCount, 21).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROPrice8.Text = ""
                    lblZALVITROPrice88.Text = ""
                    mdblZALVITROPrice8 = 0.0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice8, lblZALVITROPrice88, lstrQuantityDisp)
                    mdblZALVITROPrice8 = CDbl(lstrQuantityDisp)
                End If

            End If

            lstrQuantityDisp = pobjRH.getField(lintCount, 22).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROQuantity8.Text = ""
                Else
                    lblZALVITROQuantity8.Text = lstrQuantityDisp
                End If
            End If

            ' Row 9: field 23 (CUTOFFRATE4) rate, then field 24 (OFFERQTY4) quantity.
            lstrQuantityDisp = pobjRH.getField(lintCount, 23).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROPrice9.Text = ""
                    lblZALVITROPrice99.Text = ""
                    mdblZALVITROPrice9 = 0.0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice9, lblZALVITROPrice99, lstrQuantityDisp)
                    mdblZALVITROPrice9 = CDbl(lstrQuantityDisp)
                End If

            End If

            lstrQuantityDisp = pobjRH.getField(lintCount, 24).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROQuantity9.Text = ""
                Else
                    lblZALVITROQuantity9.Text = lstrQuantityDisp
                End If
            End If

            ' Row 10: field 25 (CUTOFFRATE5) rate, then field 26 (OFFERQTY5) quantity.
            lstrQuantityDisp = pobjRH.getField(lintCount, 25).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROPrice10.Text = ""
                    lblZALVITROPrice1010.Text = ""
                    mdblZALVITROPrice10 = 0.0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice10, lblZALVITROPrice1010, lstrQuantityDisp)
                    mdblZALVITROPrice10 = CDbl(lstrQuantityDisp)
                End If

            End If

            lstrQuantityDisp = pobjRH.getField(lintCount, 26).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblZALVITROQuantity10.Text = ""
                Else
                    lblZALVITROQuantity10.Text = lstrQuantityDisp
                End If
            End If

            ' Field 11 is QUANTITY1, shown as total offer quantity.
            lstrQuantityDisp = pobjRH.getField(lintCount, 11).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblTotalOffQtyDisp.Text = ""
                Else
                    lblTotalOffQtyDisp.Text = lstrQuantityDisp
                End If
            End If

            ' "LOWESTOFFERRATE",14
            lstrQuantityDisp = pobjRH.getField(lintCount, 14).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblLowestRateDisp.Text = ""
                    lblLowestRateDisp1.Text = ""
                    mdblLowestRateDisp = 0.0
                Else
                    CalculatePreffixSuffix(lblLowestRateDisp, lblLowestRateDisp1, lstrQuantityDisp)
                    mdblLowestRateDisp = CDbl(lstrQuantityDisp)
                End If

            End If


            ' "PREMIUM/DISCOUNT" = "LASTTRADEPRICE",16 - "LOWESTOFFERRATE",14

            Dim lstrTempPremDiscDisp As String = pobjRH.getField(lintCount, 16).Trim

            ' Despite its name, this holds field 14, the lowest offer rate, so the difference
            ' below is last trade price minus lowest offer rate.
            Dim lstrCumulativeQty As String = pobjRH.getField(lintCount, 14).Trim

            ' Decimal arithmetic keeps the scale exact, for example 101.50 - 100.25 gives "1.25".
            ' An empty field 14 or 16 makes ToDecimal throw, so the LTP, floor, ceiling and
            ' auction quantity below are not updated for that record.
            lstrTempPremDiscDisp = System.Convert.ToString(System.Convert.ToDecimal(lstrTempPremDiscDisp) - System.Convert.ToDecimal(lstrCumulativeQty))
            If lstrTempPremDiscDisp <> "" Then
                If IsNumeric(lstrTempPremDiscDisp) AndAlso CDbl(lstrTempPremDiscDisp) = 0 AndAlso pblnAllowZero = False Then
                    Me.lblPremDiscDisp.Text = ""
                    lblPremDiscDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblPremDiscDisp, lblPremDiscDisp1, lstrTempPremDiscDisp)
                End If

            End If

            ' "LASTTRADEPRICE",16
            lstrQuantityDisp = pobjRH.getField(lintCount, 16).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblLtpDisp.Text = ""
                    lblLtpDisp1.Text = ""
                    mdblBSELTP = 0.0
                Else
                    CalculatePreffixSuffix(lblLtpDisp, lblLtpDisp1, lstrQuantityDisp)
                    mdblBSELTP = CDbl(lstrQuantityDisp)
                End If

            End If

            ' Field 13 is FLOOREPRICE1 and field 12, below, is CEILPRICE1; neither is cached.
            lstrQuantityDisp = pobjRH.getField(lintCount, 13).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblFloorRateDisp.Text = ""
                    lblFloorRateDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblFloorRateDisp, lblFloorRateDisp1, lstrQuantityDisp)
                End If

            End If

            lstrQuantityDisp = pobjRH.getField(lintCount, 12).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblCeilingRateDisp.Text = ""
                    lblCeilingRateDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblCeilingRateDisp, lblCeilingRateDisp1, lstrQuantityDisp)
                End If

            End If
            ' From here on CalculatePreffixSuffix stops widening a price label whose suffix is
            ' already hidden. Before the first record gets this far, each short value adds the
            ' suffix width again.
            mblnAddedPreffixWidth = True


            ' Field 15 is CUMULATIVEQTY1, shown as the auction quantity.
            lstrQuantityDisp = pobjRH.getField(lintCount, 15).Trim
            If lstrQuantityDisp <> "" Then
                If IsNumeric(lstrQuantityDisp) AndAlso CDbl(lstrQuantityDisp) = 0 AndAlso pblnAllowZero = False Then
                    lblAuctionQtyDisp.Text = ""
                Else
                    lblAuctionQtyDisp.Text = lstrQuantityDisp
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error In UpdateZALVITROData : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Splits a price across two labels so its last gintHighlightedDecInMBPMW characters can be
    ''' shown apart. Any exception leaves both labels as they were.
    ''' </summary>
    Private Sub CalculatePreffixSuffix(ByRef pobjPreffixlbl As Label, ByRef pobjSuffixlbl As Label, ByVal pstrValue As String)
        Dim lstrPrice As String
        Dim lstrPreffix As String
        Dim lstrSuffix As String
        Try
            ' Takes the text after the first ".". With no ".", IndexOf returns -1 and the whole
            ' value is taken, so "12345" (length 5) is also split.
            lstrPrice = pstrValue.Substring(pstrValue.IndexOf(".") + 1, pstrValue.Length - pstrValue.IndexOf(".") - 1)
            ' Example with a highlight count of 2: "123.4567" has 4 decimals and becomes "123.45"
            ' in the prefix label and "67" in the suffix label. "100.25" has 2 decimals and goes
            ' whole into the prefix label.
            If lstrPrice.Trim.Length >= 4 Then
                lstrPreffix = pstrValue.Substring(0, pstrValue.Length - gintHighlightedDecInMBPMW).Trim
                lstrSuffix = pstrValue.Substring(pstrValue.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW).Trim
                pobjPreffixlbl.Width = 44
                pobjSuffixlbl.Visible = True
                pobjSuffixlbl.Width = 45
                pobjPreffixlbl.Text = lstrPreffix
                pobjSuffixlbl.Text = lstrSuffix
            Else
                If mblnAddedPreffixWidth AndAlso pobjSuffixlbl.Visible = False Then
                Else
                    ' The prefix label takes over the suffix label's width so the whole value
                    ' fits. This is skipped once mblnAddedPreffixWidth is set and the suffix is
                    ' already hidden, which stops the width from growing on every update.
                    pobjPreffixlbl.Width = pobjPreffixlbl.Width + pobjSuffixlbl.Width
                    pobjSuffixlbl.Visible = False
                End If
                pobjPreffixlbl.Text = pstrValue
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the security by symbol and series. For ZALVITRO it falls back to the scrip code, then
    ''' subscribes through UpdateMBPUsingTokenString. Only the EGR market on ZALVITRO or NSE is handled;
    ''' other combinations do nothing after validation.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        mblnIsBtnClicked = True
        Dim lintExchangeId As Integer
        ' Segment "ALL" is used only for the combination check below.
        Dim lstrSegment As String = "ALL"
        Dim lstrError As String = ""
        lintExchangeId = CInt(gobjUtilityEMS.GetExchangeId(cboExchange))
        Dim lstrExchange As String = Me.cboExchange.Text.Trim.ToUpper
        Dim lstrMarket As String = Me.cboMarket.Text.Trim.ToUpper
        ' A blank market is validated as EGR, but the check at the If below still uses the raw
        ' combo text, so a blank market does nothing after validation.
        If lstrMarket = "" Then lstrMarket = Constants.General.MKT_EGR
        lstrError = gobjUtilityEMS.ValidEMSCombination(lstrExchange, lstrSegment, lstrMarket)
        If lstrError <> "" Then
            MyMessage.Show(lstrError, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Exit Sub
        End If
        If Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EGR.Trim.ToUpper AndAlso ((gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_NSE_VALUE)) Then
            Dim lobjScripDtls As Utilities.SecurityBase
            ' Looks up by exchange id, market id, upper-cased symbol and series.
            lobjScripDtls = CType(gobjUtilityScript.GetScript(lintExchangeId, CInt(gobjUtilityEMS.GetMarketId(lstrMarket)), Me.txtSymbol.Text.Trim.ToUpper, txtSeries.Text.ToUpper), Utilities.SecurityBase)
            If lobjScripDtls Is Nothing Then
                If gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE AndAlso Me.cboScripCode.Text.Trim.Length > 0 Then
                    lobjScripDtls = gobjUtilityScript.GetSecurityWithZalvitroScripCode(Me.cboScripCode.Text.ToString)
                End If
                ' Assigned only when the symbol lookup failed, so it may hold the scrip-code
                ' result or Nothing.
                mobjZALVITROScripDtls = lobjScripDtls
            End If

            ' A security with token 0 is rejected the same way as a missing one.
            If lobjScripDtls Is Nothing OrElse lobjScripDtls.Token = 0 Then
                MyMessage.Show("Not a valid Security.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            ' This market||id||EXCHANGE shape is what UpdateData compares against grpZALVITRO.Tag.
            Dim strTokenString As String = lobjScripDtls.MarketId & "||" & lobjScripDtls.Id & "||" & lstrExchange
            ' ByPassToggle is True, so UpdateMBPUsingTokenString takes the old subscription from
            ' grpZALVITRO.Tag.
            Call UpdateMBPUsingTokenString(strTokenString, True, False, False)
        End If
    End Sub


    ''' <summary>
    ''' Switches the window to a new token string of one or two "~"-separated parts. It updates
    ''' grpZALVITRO.Tag and mstrTokenString, re-subscribes, requests a snapshot and refreshes the title.
    ''' </summary>
    Public Sub UpdateMBPUsingTokenString(ByVal pstrTokenString As String, Optional ByVal pblnByPassToggle As Boolean = False, Optional ByVal pblnRightSideServletCall As Boolean = False, Optional ByVal pblnCalledByF6 As Boolean = False)

        Dim lstrExchangeId As String = ""
        Dim lstrNewWatchMessage As String = ""
        Dim lstrOldWatchMessage As String = ""
        Dim larrTempToken As String()
        Dim lstrZALVITROToken As String
        Dim larrTokenComp As String()
        Dim lstrNSEToken As String
        Dim lstrExchange As String
        Dim lintIndex As Integer

        ' An empty token string changes nothing, not even the title.
        If pstrTokenString <> "" Then
            lstrNewWatchMessage = pstrTokenString
            larrTokenComp = pstrTokenString.Split("~"c)

            ' With pblnByPassToggle, the previous subscription is taken from grpZALVITRO.Tag. Otherwise
            ' it is taken from mstrTokenString. A right-side servlet call leaves it empty, so
            ' nothing is closed.
            If pblnByPassToggle Then
                If Not pblnRightSideServletCall Then
                    lstrOldWatchMessage = CStr(grpZALVITRO.Tag)
                End If
                If grpZALVITRO.Visible Then
                End If
            Else
                lstrOldWatchMessage = mstrTokenString
            End If
            ' The tag is cleared first. It gets part 0 back only if that part's exchange is valid,
            ' so an invalid first part leaves UpdateData ignoring every record.
            grpZALVITRO.Tag = ""
            For lintIndex = 0 To larrTokenComp.Length - 1 Step 1
                ' Each part splits as in the open message. For "m||t||ZALVITRO" the elements are
                ' m, "", t, "", ZALVITRO, so lstrZALVITROToken holds the market m and lstrNSEToken
                ' the token t.
                larrTempToken = larrTokenComp(lintIndex).Split("|"c)
                lstrZALVITROToken = larrTempToken(0)
                lstrNSEToken = larrTempToken(2)
                lstrExchange = gobjUtilityEMS.GetExchangeId(larrTempToken(4))
                If gobjUtilityEMS.IsValidExchange(lstrExchange) Then
                    If lintIndex = 0 Then
                        grpZALVITRO.Tag = larrTokenComp(0)
                    End If
                    ' Part 0 mirrors into the search boxes. Part 1, or any part on a right-side
                    ' servlet call, passes False, and SetValuesToControl then does nothing.
                    If lintIndex = 0 AndAlso Not pblnRightSideServletCall Then
                        Call SetValuesToControl(True, CInt(lstrExchange), lstrZALVITROToken, lstrNSEToken)
                    ElseIf lintIndex = 1 OrElse pblnRightSideServletCall Then
                        Call SetValuesToControl(False, CInt(lstrExchange), lstrZALVITROToken, lstrNSEToken)
                    End If
                    ' An empty exchange name becomes "1", the same text as DEFAULT_EXCHANGE.
                    ' Appending "1" to pstrTokenString only affects the title built at the end.
                    If larrTempToken(4) = "" Then
                        pstrTokenString = pstrTokenString & "1"
                        larrTempToken(4) = "1"
                        lstrExchange = "1"
                    End If
                    ' A part missing its market, token or exchange is neither subscribed nor
                    ' requested; mstrTokenString keeps its previous value.
                    If lstrZALVITROToken.Trim.Length = 0 OrElse lstrNSEToken.Trim.Length = 0 OrElse lstrExchange.Trim.Length = 0 Then
                        If mstrTokenString Is Nothing Or mstrTokenString.Trim.Length = 0 Then
                            mstrTokenString = ""
                        End If
                    Else
                        ' Stores at most two parts; with three or more parts the stored string is
                        ' left as it was.
                        If larrTokenComp.Length = 1 Then
                            mstrTokenString = larrTokenComp(0)
                        ElseIf larrTokenComp.Length = 2 Then
                            mstrTokenString = larrTokenComp(0) & "~" & larrTokenComp(1)
                        End If
                        ' The close is sent once, on the last part, and only when the old
                        ' subscription differs from the new one, so re-selecting the same security
                        ' does not drop its feed.
                        If lintIndex = larrTokenComp.Length - 1 Then
                            If lstrOldWatchMessage <> "" Then
                                If lstrOldWatchMessage <> mstrTokenString Then
                                    CloseZALVITROAuctionMessage(lstrOldWatchMessage, False)
                                End If
                            End If
                        End If
                        ' Depth rows are blanked before the snapshot request, so figures from the
                        ' previous security are not shown while the reply is pending.
                        If lintIndex = 0 AndAlso Not pblnRightSideServletCall Then
                            mblnIsZalvitroUpdated = False
                            If lstrExchange = Constants.General.EX_MCX_VALUE OrElse lstrExchange = Constants.General.EX_DGCX_VALUE Then
                                UpdateZALVITRODataWithZeros(True, False)
                            Else
                                UpdateZALVITRODataWithZeros(False, False)
                            End If
                        End If
                        ' The open is sent on the last part, with the whole new string, unless it
                        ' equals the old one.
                        If lintIndex = larrTokenComp.Length - 1 Then
                            If lstrNewWatchMessage <> lstrOldWatchMessage Then
                                OpenZALVITROAuctionMessage(lstrNewWatchMessage, False)
                            End If
                        End If
                        ' One snapshot request per valid part. The market is passed as the
                        ' segment, and the old subscription string rides along as CloseMBP.
                        GetDataByCallingServlet(lstrZALVITROToken, lstrExchange, lstrNSEToken, lstrOldWatchMessage)
                    End If
                End If
            Next

            Me.MyText = "Market Depth as per ECAST - " & GetTitle(pstrTokenString)
            ' Colours and grid lines are re-applied on each switch, so a change to the shared
            ' HideGridLines takes effect here.
            DetermingGridLines()
        End If

    End Sub

    ''' <summary>
    ''' Builds the window title from each part of a token string. Each valid part ends with "  -  ".
    ''' An EGR part on ZALVITRO or NSE reads " &lt;exchange&gt; SYMBOL SERIES ", with "( token )"
    ''' added on ZALVITRO; other parts describe a contract. Any exception gives an empty title.
    ''' </summary>
    Private Function GetTitle(ByVal pstrTokenString As String) As String
        Dim lstrScripDesc As String = ""
        Dim lobjFOScrip As Utilities.ContractBase
        Dim lobjFutureEOScrip As Utilities.SecurityBase
        Dim lstrMarketId As String
        Dim lstrToken As String
        Dim larrStr() As String
        Dim larrToken() As String
        Dim lobjSB As New Text.StringBuilder
        Dim lstrExchangeId As String
        Try
            larrToken = pstrTokenString.Split("~"c)
            Dim lintIndex As Integer
            For lintIndex = 0 To larrToken.Length - 1 Step 1
                larrStr = larrToken(lintIndex).Split("|"c)
                lstrMarketId = larrStr(0)
                lstrToken = larrStr(2)
                lstrExchangeId = gobjUtilityEMS.GetExchangeId(larrStr(4))

                ' An empty exchange element defaults to "1", matching UpdateMBPUsingTokenString.
                If larrStr(4) = "" Then
                    larrStr(4) = "1"
                    lstrExchangeId = "1"
                End If

                If gobjUtilityEMS.IsValidExchange(lstrExchangeId) Then
                    If lstrMarketId = Constants.General.MKT_EGR_VALUE AndAlso (lstrExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse lstrExchangeId = Constants.General.EX_NSE_VALUE) Then
                        lobjSB.Append(" ")
                        lobjSB.Append(gobjUtilityEMS.GetExchangeString(lstrExchangeId))
                        lobjSB.Append(" ")
                        lobjFutureEOScrip = CType(gobjUtilityScript.GetScript(Int32.Parse(lstrExchangeId), CLng(lstrToken), Integer.Parse(lstrMarketId)), Utilities.SecurityBase)
                        If Not lobjFutureEOScrip Is Nothing Then
                            lobjSB.Append(lobjFutureEOScrip.Symbol & " " & lobjFutureEOScrip.Series)
                            If lstrExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                                lobjSB.Append(" ( " & lobjFutureEOScrip.Token & " ) ")
                            End If

                        End If

                    Else
                        lobjFOScrip = CType(gobjUtilityScript.GetScript(Int32.Parse(lstrExchangeId), CLng(lstrToken), Integer.Parse(lstrMarketId)), Utilities.ContractBase)
                        If Not lobjFOScrip Is Nothing Then
                            lobjSB.Append(" ")
                            lobjSB.Append(gobjUtilityEMS.GetExchangeString(lstrExchangeId))
                            lobjSB.Append(" ")
                            lobjSB.Append(lobjFOScrip.InstrumentName & " ")
                            lobjSB.Append(lobjFOScrip.Symbol & " ")
                            lobjSB.Append(lobjFOScrip.DisplayExpiryDate & " ")
                            If lobjFOScrip.StrikePrice.ToString.Trim.Length > 0 AndAlso CDbl(lobjFOScrip.StrikePrice.ToString.Trim) > 0 Then
                                If lstrExchangeId = Constants.General.EX_NSE_VALUE Then
                                    ' NSE strike prices are divided by 100 for display, so 150000
                                    ' is shown as 1500; other exchanges show the value unchanged.
                                    lobjSB.Append(lobjFOScrip.StrikePrice / 100 & " ")
                                Else
                                    lobjSB.Append(lobjFOScrip.StrikePrice & " ")
                                End If
                            End If
                            lobjSB.Append(lobjFOScrip.OptionType)
                        End If
                    End If
                    lobjSB.Append("  -  ")
                End If

            Next

            ' Doubling "&" makes Windows Forms text show a literal ampersand instead of treating
            ' it as a mnemonic marker.
            lstrScripDesc = lobjSB.ToString.Replace("&", "&&")
        Catch ex As Exception
            lstrScripDesc = ""
        End Try
        Return lstrScripDesc
    End Function


    ''' <summary>
    ''' Every depth label in rows 6 to 10, price and quantity, gets the sell back and fore colours,
    ''' built from the global ARGB integers.
    ''' </summary>
    Private Sub ApplyColorToBuySell()
        Dim lobjBuyBackColor As Color = Color.FromArgb(gobjMBPBuyBackColor)
        Dim lobjSellBackColor As Color = Color.FromArgb(gobjMBPSellBackColor)
        Dim lobjBuyForeColor As Color = Color.FromArgb(gobjMBPBuyForeColor)
        Dim lobjSellForeColor As Color = Color.FromArgb(gobjMBPSellForeColor)

        Me.lblZALVITROQuantity6.BackColor = lobjSellBackColor
        Me.lblZALVITROQuantity7.BackColor = lobjSellBackColor
        Me.lblZALVITROQuantity8.BackColor = lobjSellBackColor
        Me.lblZALVITROQuantity9.BackColor = lobjSellBackColor
        Me.lblZALVITROQuantity10.BackColor = lobjSellBackColor

        Me.lblZALVITROPrice6.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice66.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice7.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice77.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice8.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice88.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice9.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice99.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice10.BackColor = lobjSellBackColor
        Me.lblZALVITROPrice1010.BackColor = lobjSellBackColor

        Me.lblZALVITROQuantity6.ForeColor = lobjSellForeColor
        Me.lblZALVITROQuantity7.ForeColor = lobjSellForeColor
        Me.lblZALVITROQuantity8.ForeColor = lobjSellForeColor
        Me.lblZALVITROQuantity9.ForeColor = lobjSellForeColor
        Me.lblZALVITROQuantity10.ForeColor = lobjSellForeColor

        Me.lblZALVITROPrice6.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice66.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice7.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice77.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice8.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice88.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice9.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice99.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice10.ForeColor = lobjSellForeColor
        Me.lblZALVITROPrice1010.ForeColor = lobjSellForeColor

    End Sub
    ''' <summary>
    ''' mblnShowHeaderStat records the last grid state applied, so each style change runs only when
    ''' HideGridLines differs from it. The guard matters because hiding appends ":" to tag "2"
    ''' labels and showing removes it, so a repeated hide would add a second colon. Initially the
    ''' state is False, so with grid lines shown nothing is re-styled.
    ''' </summary>
    Private Sub DetermingGridLines()
        ApplyColorToBuySell()
        If HideGridLines AndAlso Not mblnShowHeaderStat Then
            mblnShowHeaderStat = HideGridLines
            HideShowHeaders(False)
            setHideGridLines()
            mblnGridHide = True
        ElseIf HideGridLines = False AndAlso mblnShowHeaderStat Then
            mblnShowHeaderStat = HideGridLines
            HideShowHeaders(True)
            setShowGridLines()
            mblnGridHide = False
        End If
    End Sub

    Private Sub HideShowHeaders(ByVal pblnvalue As Boolean)
        Me.lblZALVITROSellPrice.Visible = pblnvalue
        Me.lblZALVITROSellQty.Visible = pblnvalue
    End Sub
    Private Sub setShowGridLines()

        Dim lobjControl As System.Windows.Forms.Control
        Me.lblZALVITROSellPrice.BorderStyle = BorderStyle.FixedSingle
        Me.lblZALVITROSellQty.BorderStyle = BorderStyle.FixedSingle

        ' Only direct Label children of pnlSearch with a non-empty Tag are styled. Tag "2" labels
        ' become bold silver headings without colons, tag "1" labels white, and tag "11" labels
        ' WhiteSmoke.
        For Each lobjControl In Me.pnlSearch.Controls
            If lobjControl.GetType() Is GetType(Label) AndAlso lobjControl.Tag <> "" Then

                If lobjControl.Tag = "2" Then
                    CType(lobjControl, Label).Font = New Font("Verdana", 8.25, FontStyle.Bold)
                    CType(lobjControl, Label).BackColor = Color.Silver
                    CType(lobjControl, Label).Text = CType(lobjControl, Label).Text.Replace(":", "")
                End If
                If lobjControl.Tag = "1" Then
                    CType(lobjControl, Label).BackColor = Color.White
                End If
                If lobjControl.Tag = "11" Then
                    CType(lobjControl, Label).BackColor = Color.WhiteSmoke
                End If
            End If
        Next
    End Sub

    Private Sub setHideGridLines()
        Dim lobjControl As System.Windows.Forms.Control

        Me.lblZALVITROSellPrice.BorderStyle = BorderStyle.None
        Me.lblZALVITROSellQty.BorderStyle = BorderStyle.None

        ' Every tagged label loses its border and takes the panel colour; tag "2" headings become
        ' regular weight with a trailing colon.
        For Each lobjControl In Me.pnlSearch.Controls
            If lobjControl.GetType() Is GetType(Label) AndAlso lobjControl.Tag <> "" Then
                CType(lobjControl, Label).BorderStyle = BorderStyle.None
                CType(lobjControl, Label).BackColor = pnlSearch.BackColor
                If lobjControl.Tag = "2" Then
                    CType(lobjControl, Label).Font = New Font("Verdana", 8.25, FontStyle.Regular)
                    CType(lobjControl, Label).Text = CType(lobjControl, Label).Text & ":"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors a selected token string back into the search boxes. pstrMarketId is element 0 of the
    ''' part, and an exchange id of 0 is accepted like ZALVITRO or NSE.
    ''' </summary>
    Private Sub SetValuesToControl(ByVal pblnZalvitroOrNse As Boolean, ByVal pintExchangeId As Integer, ByVal pstrMarketId As String, ByVal pstrToken As String)
        Dim lobjScripDtls As Utilities.SecurityBase
        ' Acts only for the first token part; a False flag leaves the controls untouched.
        If pblnZalvitroOrNse Then
            Me.cboExchange.Text = Constants.General.EX_ZALVITRO
            Me.cboMarket.Text = Constants.General.MKT_EGR

            ' Comparing an Integer with Nothing tests for 0, so an exchange id of 0 also enters
            ' this branch.
            If pstrMarketId = Constants.General.MKT_EGR_VALUE AndAlso (pintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse pintExchangeId = Constants.General.EX_NSE_VALUE OrElse pintExchangeId = Nothing) Then
                Me.pnlSecuritySearch.Visible = True

                ' The lookup uses the id, token and market from the token string, not the text in
                ' the boxes.
                lobjScripDtls = CType(gobjUtilityScript.GetScript(Int32.Parse(CStr(pintExchangeId)), CLng(pstrToken), Integer.Parse(pstrMarketId)), Utilities.SecurityBase)

                If Not lobjScripDtls Is Nothing Then

                    Dim lintCount As Integer
                    lintCount = gobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(Constants.General.EX_ZALVITRO_VALUE & "|" & Constants.General.MKT_EGR_VALUE & "|")
                    If lintCount >= 0 Then
                        Me.txtSymbol.DisplayMember = "Symbol"
                        Me.cboScripCode.DisplayMember = "Token"
                        Me.txtSymbol.DataSource = gobjUtilityScript.DTEXMKTINSTNMwise.Tables(lintCount)
                        Me.cboScripCode.DataSource = gobjUtilityScript.DTEXMKTINSTNMwise.Tables(lintCount)
                        ' The data source is rebound before the scrip code is set, so the combo
                        ' can match the token against the bound rows.
                        Me.cboScripCode.Text = CStr(lobjScripDtls.Token)
                    End If
                    mobjZALVITROScripDtls = lobjScripDtls
                    Me.txtSymbol.Text = lobjScripDtls.Symbol

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Last grid-line state applied by DetermingGridLines; True means the headers are hidden and
    ''' the borderless style is on.
    ''' </summary>
    Private mblnShowHeaderStat As Boolean = False
    ''' <summary>
    ''' Copy of the grid state, set in step with mblnShowHeaderStat.
    ''' </summary>
    Private mblnGridHide As Boolean = False

    ''' <summary>
    ''' Resets the five depth rows and their cached rates, and clears Me.Text. Other labels, such as
    ''' last trade price, floor and ceiling, keep their text. pblnInitializeWithZeros chooses "0.00"
    ''' and 0 placeholders instead of blanks; every caller in this form passes False.
    ''' </summary>
    Private Sub UpdateZALVITRODataWithZeros(Optional ByVal pblnMCxSelect As Boolean = False, Optional ByVal pblnInitializeWithZeros As Boolean = False)
        Me.Text = ""
        mdblZALVITROPrice6 = 0.0
        mdblZALVITROPrice7 = 0.0
        mdblZALVITROPrice8 = 0.0
        mdblZALVITROPrice9 = 0.0
        mdblZALVITROPrice10 = 0.0
        If pblnInitializeWithZeros = True Then
            Me.lblZALVITROPrice6.Text = "0.00"
            Me.lblZALVITROPrice66.Text = "0.00"
            Me.lblZALVITROQuantity6.Text = 0
            Me.lblZALVITROPrice7.Text = "0.00"
            Me.lblZALVITROPrice77.Text = "0.00"
            Me.lblZALVITROQuantity7.Text = 0
            Me.lblZALVITROPrice8.Text = "0.00"
            Me.lblZALVITROPrice88.Text = "0.00"
            Me.lblZALVITROQuantity8.Text = 0
            Me.lblZALVITROPrice9.Text = "0.00"
            Me.lblZALVITROPrice99.Text = "0.00"
            Me.lblZALVITROQuantity9.Text = 0
            Me.lblZALVITROPrice10.Text = "0.00"
            Me.lblZALVITROPrice1010.Text = "0.00"
            Me.lblZALVITROQuantity10.Text = 0
        Else
            Me.lblZALVITROPrice6.Text = ""
            Me.lblZALVITROPrice66.Text = ""
            Me.lblZALVITROQuantity6.Text = ""
            Me.lblZALVITROPrice7.Text = ""
            Me.lblZALVITROPrice77.Text = ""
            Me.lblZALVITROQuantity7.Text = ""
            Me.lblZALVITROPrice8.Text = ""
            Me.lblZALVITROPrice88.Text = ""
            Me.lblZALVITROQuantity8.Text = ""
            Me.lblZALVITROPrice9.Text = ""
            Me.lblZALVITROPrice99.Text = ""
            Me.lblZALVITROQuantity9.Text = ""
            Me.lblZALVITROPrice10.Text = ""
            Me.lblZALVITROPrice1010.Text = ""
            Me.lblZALVITROQuantity10.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Set True by UpdateZALVITROData after the ceiling rate is applied. CalculatePreffixSuffix
    ''' reads it to avoid widening a prefix label again once its suffix is already hidden.
    ''' </summary>
    Private mblnAddedPreffixWidth As Boolean = False

End Class
