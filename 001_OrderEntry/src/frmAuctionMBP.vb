' Shows the auction market-by-price ladder of one security: five cutoff rates with their offer
' quantities, plus summary figures. btnFind_Click, which Enter also runs, turns the chosen
' security into a token row and passes it to UpdateMBPUsingTokenString. That method stores the row
' in mstrTokenString and grpZALVITRO.Tag, closes the old subscription, sends the open message and
' requests a snapshot. Snapshot replies reach RefreshForm and streamed messages reach UpdateMBP;
' each wraps the text in a RecordHelper and hands it to UpdateData on the UI thread. UpdateData
' drops records that do not match grpZALVITRO.Tag, and UpdateZALVITROData paints the rest. Closing
' unsubscribes, blanks the ladder and hides the form.
Imports System.Text
Imports Utilities
Imports GUI
Imports Infrastructure
Imports RecordSplitter
Imports Constants
Imports CommonDialog


Partial Public Class frmAuctionMBP
    ''' <summary>
    ''' Used with Invoke and BeginInvoke to run UpdateData on the UI thread. The list carries a
    ''' RecordHelper at index 0 and a Boolean at index 1. The Boolean is True for a snapshot reply
    ''' from RefreshForm and False for a streamed message from UpdateMBP.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pobjArraylist As ArrayList)

    ''' <summary>
    ''' Current subscription: one or two token rows joined by Chr(126). Each row is pipe-separated,
    ''' with column 0 the market id, column 2 the token and column 4 the exchange text, so
    ''' "1||500||ZALVITRO" splits into 1, "", 500, "", ZALVITRO. An empty value means no
    ''' subscription, and RefreshForm and UpdateMBP then ignore incoming data.
    ''' </summary>
    Private mstrTokenString As String = ""
    ''' <summary>
    ''' Numeric copies of the five cutoff rates (ladder rows 6 to 10), the lowest offer rate and the
    ''' last traded price. UpdateZALVITROData sets them as it paints, and
    ''' UpdateZALVITRODataWithZeros sets them back to 0.
    ''' </summary>
    Dim mdblZALVITROPrice6 As Double
    Dim mdblZALVITROPrice7 As Double
    Dim mdblZALVITROPrice8 As Double
    Dim mdblZALVITROPrice9 As Double
    Dim mdblZALVITROPrice10 As Double
    Dim mdblLowestRateDisp As Double
    Dim mdblBSELTP As Double
    Dim mobjZALVITROScripDtls As IScript
    ''' <summary>
    ''' Exchange id that UpdateMBPUsingTokenString and GetTitle use when column 4 of a token row is
    ''' empty.
    ''' </summary>
    Const DEFAULT_EXCHANGE As String = "2"
    Dim mblnIsZalvitroUpdated As Boolean = False
    ''' <summary>
    ''' Maps a scrip code, stored under an Integer key, to its SecurityBase.
    ''' GetSecurityFromZalvitroScripCode creates it on first use. It lasts across uses of the form
    ''' because closing only hides the form.
    ''' </summary>
    Private mobjZalvitroScripts As Hashtable
    ''' <summary>
    ''' Shared by every instance. DetermingGridLines compares it with mblnShowHeaderStat and
    ''' restyles the grid only when the two differ.
    ''' </summary>
    Public Shared HideGridLines As Boolean
    ''' <summary>
    ''' Set at the end of frmAuctionMBP_Load. RefreshForm and UpdateMBP ignore data until it is
    ''' True, so no record reaches the labels before the combos and choices are filled.
    ''' </summary>
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Set to True by btnFind_Click. When ProcessCmdKey sees Enter with the flag True, it only
    ''' resets the flag. When the flag is False, Enter runs btnFind_Click, which sets it again.
    ''' </summary>
    Private mblnIsBtnClicked As Boolean = False
    ''' <summary>
    ''' RecordHelper of the latest successful snapshot reply parsed by RefreshForm.
    ''' </summary>
    Private lobjRH As RecordHelper
    ''' <summary>
    ''' Set by UpdateZALVITROData after the floor and ceiling are painted. Once it is True,
    ''' CalculatePreffixSuffix widens a prefix label only while its suffix label is still visible.
    ''' </summary>
    Private mblnAddedPreffixWidth As Boolean = False
    ''' <summary>
    ''' Last HideGridLines value applied by DetermingGridLines. It starts False, so the first
    ''' restyle happens only once HideGridLines is True.
    ''' </summary>
    Private mblnShowHeaderStat As Boolean = False
    ''' <summary>
    ''' True while the hidden-grid style from setHideGridLines is in place, False after
    ''' setShowGridLines.
    ''' </summary>
    Private mblnGridHide As Boolean = False

    ''' <summary>
    ''' The user32 SetFocus function, declared under the name Putfocus. It gives keyboard focus to
    ''' the window handle passed and returns the handle that had focus before.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

    ''' <summary>
    ''' Field positions inside an auction record. Each member's ordinal, from MESSAGETYPE = 0 to
    ''' OFFERQTY5 = 26, is passed to RecordHelper.getField as the field index. Inserting or
    ''' reordering members therefore shifts every read in UpdateData and UpdateZALVITROData.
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

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads and writes mstrTokenString directly. Unlike UpdateMBPUsingTokenString, setting it
    ''' sends no open or close message and requests no data.
    ''' </summary>
    Public Property TokenString() As String
        Get
            Return mstrTokenString
        End Get
        Set(ByVal Value As String)
            mstrTokenString = Value
        End Set
    End Property

    Private Sub frmAuctionMBP_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles MyBase.Load

        ' The exchange combo is filled before its Text is set to the shared default, so the
        ' default can match one of the filled entries.
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, False)
        Me.cboExchange.Text = gstrDefaultExchange 'ZALVITRO(2)
        txtSeries.CharacterCasing = CharacterCasing.Upper
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, False)
        ' The market box stays hidden (pnlExMktGO): the auctions are of the equity market.
        Me.cboMarket.Text = MKT_EQUITY

        ' The scrip code choices are replaced only when the shared list exists; otherwise the box
        ' keeps whatever choices it had.
        If gobjUtilityScript.ZalvitroScriptCodes IsNot Nothing Then
            cboScripCode.Choices = gobjUtilityScript.ZalvitroScriptCodes
        End If
        ' If the exchange is blank or invalid, pnlSecuritySearch keeps its current visibility and
        ' txtSymbol gets no symbol list.
        If (Me.cboExchange.Text.Trim.ToUpper <> "" AndAlso gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(Me.cboExchange))) _
        Then
            ' The security search is shown for ZALVITRO only in the equity market, and for NSE in any
            ' market.
            If (Me.cboMarket.Text.Trim.ToUpper = MKT_EQUITY.ToUpper AndAlso gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_ZALVITRO_VALUE) _
            OrElse gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_NSE_VALUE Then
                pnlSecuritySearch.Visible = True
                ' The symbol list follows the exchange: gobjZALVITRO_EQ_Symbols for ZALVITRO and
                ' gobjNSE_EQ_Symbols otherwise.
                If gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_ZALVITRO_VALUE Then
                    txtSymbol.Choices = gobjZALVITRO_EQ_Symbols

                Else
                    txtSymbol.Choices = gobjNSE_EQ_Symbols

                End If
            End If

        End If
        ' Under Mono a label no higher inside its border than its font draws none of its text.
        For Each lobjLabel As Label In CmpGroupBox1.Controls.OfType(Of Label)().Concat(grpZALVITRO.Controls.OfType(Of Label)())
            ' The height is the border and padding (Height - ClientSize.Height) plus the font
            ' height plus 1. For example, a label 20 high with a client area 16 high and a
            ' 13-pixel font gets a minimum of 4 + 13 + 1 = 18.
            lobjLabel.MinimumSize = New Size(0, lobjLabel.Height - lobjLabel.ClientSize.Height + lobjLabel.Font.Height + 1)
        Next
        Me.Invalidate()

        mblnLoadCompleted = True
    End Sub
    ''' <summary>
    ''' Escape clears the shared gfrmAuctionMBP reference before Close. The Closing handler only
    ''' hides the form, so this instance stays alive but that global no longer points to it.
    ''' </summary>
    Private Sub frmAuctionMBP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            gfrmAuctionMBP = Nothing
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Handles Escape and Enter before the focused control sees them. Escape closes the form, which
    ''' the Closing handler turns into a hide. It then either removes the form from
    ''' gfrmSwitchPopupWinColl and calls ShiftBetweenPopupWindowsOnEscape, or, with no collection or
    ''' with books frozen, calls ShiftBetweenPopupWindows. It returns False without calling the
    ''' base. Enter follows the mblnIsBtnClicked rule and then falls through to the base.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As Keys) As Boolean

        If keyData = Keys.Escape Then
            Me.Close()
            If (Not gfrmSwitchPopupWinColl Is Nothing AndAlso Not gblnFreezeBooks) Then
                gfrmSwitchPopupWinColl.Remove(Me)

                ShiftBetweenPopupWindowsOnEscape(True)
            Else
                ShiftBetweenPopupWindows(True)
            End If

            Return False
        ElseIf keyData = Keys.Enter Then
            If Not mblnIsBtnClicked Then
                If gblnCombinedMBP = False Then
                    btnFind_Click(Nothing, Nothing)
                    ' Selecting the symbol text lets the next typed symbol replace it.
                    Me.txtSymbol.SelectAll()

                Else
                    btnFind_Click(Nothing, Nothing)
                    Me.txtSymbol.SelectAll()
                End If
            Else
                mblnIsBtnClicked = False
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' The order of steps matters. The form leaves the popup collection, then unsubscribes using
    ''' the current mstrTokenString, and only then clears it. Clearing it first would leave
    ''' CloseZALVITROAuctionMessage with an empty token string, so it would log a blank message and
    ''' send nothing. With mstrTokenString empty, late RefreshForm and UpdateMBP calls are ignored.
    ''' </summary>
    Private Sub frmAuctionMBP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not gfrmSwitchPopupWinColl Is Nothing Then
            gfrmSwitchPopupWinColl.Remove(Me)
        End If
        CloseZALVITROAuctionMessage(mstrTokenString)
        mstrTokenString = ""
        ' False blanks the ladder instead of filling it with zeros.
        Me.UpdateZALVITRODataWithZeros(False)
        Me.MyText = ""
        mblnIsZalvitroUpdated = False
        ' The close is cancelled and the form is only hidden, so this instance, its scrip cache
        ' and grpZALVITRO.Tag survive for the next use. The hide is queued with BeginInvoke so it runs
        ' after this handler returns.
        e.Cancel = True
        Me.BeginInvoke(New MethodInvoker(Sub() Me.Hide()))
        ShiftBetweenPopupWindowsOnEscape(True)

    End Sub

    Private Sub frmAuctionMBP_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    ''' <summary>
    ''' Requests a snapshot through GetDataFromServer under the name GetZALVITROAuction. The reply
    ''' arrives later in RefreshForm through the ResponseReturned delegate.
    ''' UpdateMBPUsingTokenString passes column 0 of the token row as pstrSegment and its previous
    ''' token string as CloseMBP. True means only that the request was handed off without an
    ''' exception, not that data arrived.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrSegment As String, ByVal pstrExchange As String, _
    ByVal pstrToken As String, ByVal pstrOldMBPToken As String) As Boolean
        Dim lblnReturn As Boolean

        ' An upper bound of 6 gives seven slots. Slots 0 to 3 are always filled, slot 4 only in
        ' HTTP mode, and the rest stay Nothing.
        Dim lstrParamName(6) As String
        Dim lstrValue(6) As String

        lstrParamName(0) = "marketbypricesegment"
        lstrValue(0) = pstrSegment

        lstrParamName(1) = "marketbypricesource"
        lstrValue(1) = pstrExchange

        lstrParamName(2) = "marketbypricetoken"
        lstrValue(2) = pstrToken

        lstrParamName(3) = "CloseMBP"
        lstrValue(3) = pstrOldMBPToken

        If gblnConnectOnHTTP Then
            lstrParamName(4) = "MODE"
            lstrValue(4) = "PROXY"
        End If
        ' Any exception while building the delegate or sending the request makes the function
        ' return False; the exception is not logged here.
        Try
            Dim objResponseDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            Call GetDataFromServer("GetZALVITROAuction", lstrParamName, lstrValue, _
                        False, objResponseDelegate, False, "")
            lblnReturn = True
        Catch ex As Exception
            lblnReturn = False
        End Try
        Return lblnReturn

    End Function
    ''' <summary>
    ''' Callback for the snapshot request. It does nothing until Load has finished. A reply whose
    ''' first character is SUCCESS_FLAG is parsed into lobjRH and passed with True to UpdateData on
    ''' the UI thread. Any other reply is logged in full.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResults As String)
        If (mblnLoadCompleted) Then
            If mstrTokenString = "" Then  'Window close closing MBP wait requested but grid not acutally closing as no data coming from TV server
                Exit Sub
            End If
            If pstrResults.Substring(0, 1) = SUCCESS_FLAG Then
                Dim lobjAL As New ArrayList
                SyncLock lobjAL
                    lobjAL = New ArrayList
                    lobjRH = New RecordHelper(pstrResults)

                    lobjAL.Add(lobjRH)
                    lobjAL.Add(True)

                    Dim lobjEventHandler As New DataUpdate(AddressOf UpdateData)

                    ' The caller blocks until the UI thread has applied this record, so records
                    ' are shown in arrival order and lobjAL is cleared only after UpdateData has
                    ' read it. The answer may arrive on the UI thread itself (HTTPHelper hands it
                    ' to the caller's thread), where Invoke runs UpdateData at once.
                    Me.Invoke(lobjEventHandler, New Object() {lobjAL})
                    lobjAL.Clear()

                End SyncLock

            Else
                Dim lstrRows() As String = pstrResults.Split("|")
                If (lstrRows IsNot Nothing) AndAlso lstrRows.Length >= 1 Then
                    Logger.WriteLog("frmAuctionMBP.RefreshForm : Error while Loading MBP : Message Received :  " & pstrResults)

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Subscribes to the auction stream with "OPENBSEAUCTION|user|loginkey|rows". The rows come
    ''' from the argument, or from mstrTokenString when the argument is blank. Only the first row is
    ''' used, plus the second when there are exactly two, and each is rewritten as token^exchange
    ''' id^column 0 and joined by Chr(126). Errors are logged, not raised.
    ''' </summary>
    Public Sub OpenZALVITROAuctionMessage(Optional ByVal pstrTokenString As String = "", Optional ByVal pblnForceFullSendAll As Boolean = False)
        Try

            Dim strColSeparatedNseStr As String = ""
            Dim strColSeparatedZalvitroStr As String = ""
            Dim strSeperatedTokens As String = ""
            Dim strTokenString As String = ""
            If pstrTokenString.Trim.Length > 0 Then
                strTokenString = pstrTokenString
            Else
                strTokenString = mstrTokenString
            End If

            If strTokenString.Trim.Length > 0 Then

                ' Chr(126) is the tilde between rows. Each row needs at least five pipe-separated
                ' columns; a shorter row fails on column 4 and the Catch logs it.
                Dim strArrRows() As String = strTokenString.Split(Chr(126))
                Dim strArrRowCols() As String = strArrRows(0).Split("|")
                Dim strScripID As String
                Dim strToken As String
                Dim strExchangeId As String
                strScripID = strArrRowCols(0)
                strToken = strArrRowCols(2)
                strExchangeId = gobjUtilityEMS.GetExchangeId(strArrRowCols(4))
                ' Wire order is token, exchange id, then column 0. The row "1||500||ZALVITRO" becomes
                ' "500^<exchange id of ZALVITRO>^1".
                strColSeparatedNseStr = strToken + "^" + strExchangeId + "^" + strScripID
                strSeperatedTokens = strColSeparatedNseStr
                If strArrRows.Length = 2 Then
                    strArrRowCols = strArrRows(1).Split("|")
                    strScripID = strArrRowCols(0)
                    strToken = strArrRowCols(2)
                    strExchangeId = gobjUtilityEMS.GetExchangeId(strArrRowCols(4))
                    strColSeparatedZalvitroStr = strToken + "^" + strExchangeId + "^" + strScripID
                    strSeperatedTokens = strSeperatedTokens & Chr(126) & strColSeparatedZalvitroStr

                End If
            End If

            Dim lstrAuctionString As New System.Text.StringBuilder
            lstrAuctionString.Append("OPENBSEAUCTION|")
            lstrAuctionString.Append(gobjUtilityLoginDetails.UserId)
            lstrAuctionString.Append("|")
            lstrAuctionString.Append(gobjUtilityConnParameters.LoginKeyValue)
            lstrAuctionString.Append("|")
            lstrAuctionString.Append(strSeperatedTokens)
            If lstrAuctionString.ToString.Trim <> "" Then
                ' The socket depends on gstrBroadcastMode: gobjHBSocket for UDP or MULTICAST,
                ' gobjReceiveSocket otherwise. If the chosen socket is Nothing, the send is
                ' skipped without a log entry.
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If Not gobjHBSocket Is Nothing Then
                        gobjHBSocket.send(lstrAuctionString.ToString, False)
                    End If
                Else
                    If Not gobjReceiveSocket Is Nothing Then
                        gobjReceiveSocket.send(lstrAuctionString.ToString, False)
                    End If
                End If
                'code added for http connection proxy -- start
                If gblnConnectOnHTTP Then
                    ' In HTTP mode the message is also sent over HTTP, in addition to the socket
                    ' send above.
                    SendMSGOverHTTP(lstrAuctionString.ToString)
                End If
            Else
                Logger.WriteLog("Open ZALVITROAuction Message was Blank ")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In Open ZALVITROAuction Message" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of OpenZALVITROAuctionMessage with the CLOSEBSEAUCTION verb, so the payload names the
    ''' subscription in the same layout it was opened with. An empty argument falls back to
    ''' mstrTokenString.
    ''' </summary>
    Public Sub CloseZALVITROAuctionMessage(ByVal pstrTokenString As String, Optional ByVal pblnForceFullSendAll As Boolean = False)
        Try

            Dim strColSeparatedNseStr As String = ""
            Dim strColSeparatedZalvitroStr As String = ""
            Dim strSeperatedTokens As String = ""
            Dim strTokenString As String = ""
            If pstrTokenString.Trim.Length > 0 Then
                strTokenString = pstrTokenString
            Else
                strTokenString = mstrTokenString
            End If

            If strTokenString.Trim.Length > 0 Then

                Dim strArrRows() As String = strTokenString.Split(Chr(126))
                Dim strArrRowCols() As String = strArrRows(0).Split("|")
                Dim strScripID As String
                Dim strToken As String
                Dim strExchangeId As String
                strScripID = strArrRowCols(0)
                strToken = strArrRowCols(2)
                strExchangeId = gobjUtilityEMS.GetExchangeId(strArrRowCols(4))
                strColSeparatedNseStr = strToken + "^" + strExchangeId + "^" + strScripID
                strSeperatedTokens = strColSeparatedNseStr
                If strArrRows.Length = 2 Then
                    strArrRowCols = strArrRows(1).Split("|")
                    strScripID = strArrRowCols(0)
                    strToken = strArrRowCols(2)
                    strExchangeId = gobjUtilityEMS.GetExchangeId(strArrRowCols(4))
                    strColSeparatedZalvitroStr = strToken + "^" + strExchangeId + "^" + strScripID
                    strSeperatedTokens = strSeperatedTokens & Chr(126) & strColSeparatedZalvitroStr

                End If
            End If

            Dim lstrCloseAuctionString As New StringBuilder
            lstrCloseAuctionString.Append("CLOSEBSEAUCTION|")
            lstrCloseAuctionString.Append(gobjUtilityLoginDetails.UserId)
            lstrCloseAuctionString.Append("|")
            lstrCloseAuctionString.Append(gobjUtilityConnParameters.LoginKeyValue)
            lstrCloseAuctionString.Append("|")
            lstrCloseAuctionString.Append(strSeperatedTokens)
            ' Unlike the open message, this test looks only at the token part. An empty token
            ' string therefore sends no close message and only writes a log line.
            If strSeperatedTokens.Trim <> "" Then
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If Not gobjHBSocket Is Nothing Then
                        gobjHBSocket.send(lstrCloseAuctionString.ToString, False)
                    End If
                Else
                    If Not gobjReceiveSocket Is Nothing Then
                        gobjReceiveSocket.send(lstrCloseAuctionString.ToString, False)
                    End If
                End If
                'code added for http connection proxy -- start
                If gblnConnectOnHTTP Then
                    SendMSGOverHTTP(lstrCloseAuctionString.ToString)
                End If
            Else
                Logger.WriteLog("Close ZALVITROAuction Message was Blank ")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In Close ZALVITROAuction Message" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for streamed messages. Only messages that start with "4141" are used. The
    ''' "0|1|54~" prefix is added so the message is read through RecordHelper at row index 1, the
    ''' same index UpdateData uses for snapshot replies. False marks the record as streamed.
    ''' </summary>
    Public Sub UpdateMBP(ByVal pstrMBPmsg As String)

        If mblnLoadCompleted Then

            If String.IsNullOrEmpty(Me.mstrTokenString) Then Return

            If Not String.IsNullOrEmpty(pstrMBPmsg) Then
                If pstrMBPmsg.Substring(0, 4) = "4141" Then
                    Dim lobjAL As New ArrayList

                    pstrMBPmsg = "0|1|54~" & pstrMBPmsg
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrMBPmsg)

                    lobjAL.Add(lobjRecordHelper)
                    lobjAL.Add(False)

                    Dim lobjEventHandler As New DataUpdate(AddressOf UpdateData)

                    ' BeginInvoke followed by polling in 5 ms steps waits until UpdateData has
                    ' finished on the UI thread. EndInvoke then rethrows any exception from it.
                    ' The list is cleared only after that, so UpdateData always reads it whole.
                    Dim ar As IAsyncResult = Me.BeginInvoke(lobjEventHandler, New Object() {lobjAL})
                    While ar.IsCompleted = False
                        Call Threading.Thread.Sleep(5)
                    End While
                    Me.EndInvoke(ar)
                    lobjAL.Clear()
                    lobjAL = Nothing
                    lobjRecordHelper = Nothing

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It rebuilds the record's identity from its MARKET, TOKEN and SOURCE
    ''' fields and applies the record only if that identity matches grpZALVITRO.Tag. A record whose
    ''' SOURCE is EX_ZALVITRO_VALUE goes to UpdateZALVITROData. A record from EX_NSE_VALUE or any
    ''' other source changes nothing.
    ''' </summary>
    Private Sub UpdateData(ByVal pobjArraylist As ArrayList)
        Try
            Dim lobjRecordHelper As RecordHelper = CType(pobjArraylist.Item(0), RecordHelper)
            Dim lblnIsServletCall As Boolean = CBool(pobjArraylist.Item(1))
            ' Row 1 of the record holds the auction fields, both in a snapshot reply and in a
            ' prefixed streamed message.
            Dim intVariablePartStart As Integer = 1
            Dim i As Integer = 0
            Dim lstrCtrlTag As Object
            Dim lstrTokenRows() As String = mstrTokenString.Split(Chr(126))
            Dim lstrZALVITROTokenStr As String
            Dim lstrExchange As String = lobjRecordHelper.getField(intVariablePartStart, AuctionMktByPrice1.SOURCE)
            Dim lstrTokenConcatenated As String
            lstrTokenConcatenated = lobjRecordHelper.getField(intVariablePartStart, AuctionMktByPrice1.MARKET) & _
                            "||" & lobjRecordHelper.getField(intVariablePartStart, AuctionMktByPrice1.TOKEN) & "||" & _
                            gobjUtilityEMS.GetExchangeString(lobjRecordHelper.getField(intVariablePartStart, AuctionMktByPrice1.SOURCE))

            ' Only records for the security shown now are applied. grpZALVITRO.Tag holds the first
            ' token row, "market||token||exchange text" as built in btnFind_Click. The record's
            ' MARKET, TOKEN and SOURCE fields are rebuilt in that form and compared ignoring case.
            ' A tag "1||500||ZALVITRO" matches market 1, token 500 and a source whose exchange string
            ' is "zalvitro" or "ZALVITRO". Records still arriving for a previous security fail here and are
            ' dropped.
            If CType(grpZALVITRO.Tag, String).Trim.ToUpper = lstrTokenConcatenated.Trim.ToUpper Then

                If lstrExchange = EX_ZALVITRO_VALUE Then
                    UpdateZALVITROData(lobjRecordHelper, lblnIsServletCall)
                ElseIf lstrExchange = EX_NSE_VALUE Then
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UpdateData in AuctionMBP" & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Paints one record onto the ladder, with every field under the same rule. A blank field
    ''' leaves its label as it was, so a partial streamed record keeps earlier values. A numeric
    ''' zero blanks the label unless pblnAllowZero is set. Any other value is shown. Prices go
    ''' through CalculatePreffixSuffix and are copied into their mdbl field. Rows 6 to 10 hold
    ''' CUTOFFRATE1/OFFERQTY1 through CUTOFFRATE5/OFFERQTY5.
    ''' </summary>
    Private Sub UpdateZALVITROData(ByVal pobjRH As RecordHelper, ByVal pblnIsServletCall As Boolean, Optional ByVal pblnMCXSelect As Boolean = False, Optional ByVal pblnAllowZero As Boolean = False)

        If pobjRH Is Nothing Then
            Return
        End If
        Dim i As Integer
        ' Same row index 1 that UpdateData reads.
        i = 1

        Try
            Dim lstrValue As String

            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.OFFERQTY1).Trim
            If lstrValue <> "" Then
                ' For example, "0" in OFFERQTY1 blanks lblZALVITROQuantity6 and "250" is shown as
                ' it is. A non-numeric price reaches CDbl and throws, and the Catch then skips
                ' every field after it in this record.
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROQuantity6.Text = ""
                Else
                    lblZALVITROQuantity6.Text = lstrValue
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CUTOFFRATE1).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROPrice6.Text = ""
                    lblZALVITROPrice66.Text = ""
                    mdblZALVITROPrice6 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice6, lblZALVITROPrice66, lstrValue)
                    mdblZALVITROPrice6 = CDbl(lstrValue)
                End If
            End If

            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.OFFERQTY2).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROQuantity7.Text = ""
                Else
                    lblZALVITROQuantity7.Text = lstrValue
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CUTOFFRATE2).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROPrice7.Text = ""
                    lblZALVITROPrice77.Text = ""
                    mdblZALVITROPrice7 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice7, lblZALVITROPrice77, lstrValue)
                    mdblZALVITROPrice7 = CDbl(lstrValue)
                End If
            End If
            '''''''''******************************************
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CUTOFFRATE3).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROPrice8.Text = ""
                    lblZALVITROPrice88.Text = ""
                    mdblZALVITROPrice8 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice8, lblZALVITROPrice88, lstrValue)
                    mdblZALVITROPrice8 = CDbl(lstrValue)
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.OFFERQTY3).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROQuantity8.Text = ""
                Else
                    lblZALVITROQuantity8.Text = lstrValue
                End If
            End If
            '**********************
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CUTOFFRATE4).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROPrice9.Text = ""
                    lblZALVITROPrice99.Text = ""
                    mdblZALVITROPrice9 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice9, lblZALVITROPrice99, lstrValue)
                    mdblZALVITROPrice9 = CDbl(lstrValue)
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.OFFERQTY4).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROQuantity9.Text = ""
                Else
                    lblZALVITROQuantity9.Text = lstrValue
                End If
            End If
            '**************************

            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CUTOFFRATE5).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then

                    lblZALVITROPrice10.Text = ""
                    lblZALVITROPrice1010.Text = ""
                    mdblZALVITROPrice10 = 0
                Else
                    CalculatePreffixSuffix(lblZALVITROPrice10, lblZALVITROPrice1010, lstrValue)
                    mdblZALVITROPrice10 = CDbl(lstrValue)
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.OFFERQTY5).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblZALVITROQuantity10.Text = ""
                Else
                    lblZALVITROQuantity10.Text = lstrValue
                End If
            End If

            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.QUANTITY1).Trim

            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblTotalOffQtyDisp.Text = ""
                Else
                    lblTotalOffQtyDisp.Text = lstrValue
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.LOWESTOFFERRATE1).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblLowestRateDisp.Text = ""
                    lblLowestRateDisp1.Text = ""
                    mdblLowestRateDisp = 0
                Else
                    CalculatePreffixSuffix(lblLowestRateDisp, lblLowestRateDisp1, lstrValue)
                    mdblLowestRateDisp = CDbl(lstrValue)
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.LASTTRADEPRICE1).Trim
            Dim lstrLTP As String = pobjRH.getField(i, AuctionMktByPrice1.LOWESTOFFERRATE1).Trim
            ' Prem/Disc is last traded price minus lowest offer rate (lstrLTP holds the lowest
            ' offer rate). For example, 101.50 - 100.25 = 1.25, and a negative result is a
            ' discount. Both fields must convert to Decimal. A blank or non-numeric value leaves
            ' Prem/Disc as it was for this record.
            If IsNumeric(lstrValue) AndAlso IsNumeric(lstrLTP) Then
                lstrValue = Convert.ToString(System.Convert.ToDecimal(lstrValue) - System.Convert.ToDecimal(lstrLTP))
            Else
                lstrValue = ""
            End If

            If lstrValue <> "" Then
                ' A difference of exactly zero is blanked like any other zero field, unless
                ' pblnAllowZero is set.
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblPremDiscDisp.Text = ""
                    lblPremDiscDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblPremDiscDisp, lblPremDiscDisp1, lstrValue)
                End If
            End If


            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.LASTTRADEPRICE1).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblLtpDisp.Text = ""
                    lblLtpDisp1.Text = ""
                    mdblBSELTP = 0
                Else
                    CalculatePreffixSuffix(lblLtpDisp, lblLtpDisp1, lstrValue)
                    mdblBSELTP = CDbl(lstrValue)
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.FLOOREPRICE1).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblFloorRateDisp.Text = ""
                    lblFloorRateDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblFloorRateDisp, lblFloorRateDisp1, lstrValue)
                End If
            End If
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CEILPRICE1).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblCeilingRateDisp.Text = ""
                    lblCeilingRateDisp1.Text = ""
                Else
                    CalculatePreffixSuffix(lblCeilingRateDisp, lblCeilingRateDisp1, lstrValue)
                End If
            End If
            ' Set after the floor and ceiling are split. From here on, CalculatePreffixSuffix
            ' widens a prefix label only while its suffix is still visible. Fields split earlier
            ' in the first record saw it still False.
            mblnAddedPreffixWidth = True
            lstrValue = pobjRH.getField(i, AuctionMktByPrice1.CUMULATIVEQTY1).Trim
            If lstrValue <> "" Then
                If IsNumeric(lstrValue) AndAlso CDbl(lstrValue) = 0 AndAlso Not pblnAllowZero Then
                    lblAuctionQtyDisp.Text = ""
                Else

                    lblAuctionQtyDisp.Text = lstrValue
                End If
            End If

        Catch ex As Exception
            'Skip for this value
            Logger.WriteLog("Error In UpdateZALVITROData : " & ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Splits a price over two labels so its last gintHighlightedDecInMBPMW characters stand apart.
    ''' With 2 and "123.4567", the four decimals give prefix "123.45" and suffix "67", at widths 44
    ''' and 45. With "123.45" the whole value goes in the prefix, and the suffix is hidden and its
    ''' width added to the prefix. Errors are swallowed and leave the labels as they were.
    ''' </summary>
    Private Sub CalculatePreffixSuffix(ByRef pobjPreffixlbl As Label, ByRef pobjSuffixlbl As Label, ByVal pstrValue As String)
        Dim lstrBefDec As String
        Dim lstrAfterDec As String
        Dim lstrDec As String
        Try
            ' IndexOf returns -1 when there is no point, so lstrDec becomes the whole string. A
            ' value such as "1500" therefore counts as four decimals and is split too.
            lstrDec = pstrValue.Substring(pstrValue.IndexOf(".") + 1, pstrValue.Length - pstrValue.IndexOf(".") - 1)
            If lstrDec.Trim.Length >= 4 Then
                lstrBefDec = pstrValue.Substring(0, pstrValue.Length - gintHighlightedDecInMBPMW).Trim
                lstrAfterDec = pstrValue.Substring(pstrValue.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW).Trim
                pobjPreffixlbl.Width = 44
                pobjSuffixlbl.Visible = True
                pobjSuffixlbl.Width = 45
                pobjPreffixlbl.Text = lstrBefDec
                pobjSuffixlbl.Text = lstrAfterDec
            Else
                If mblnAddedPreffixWidth = False OrElse pobjSuffixlbl.Visible = True Then
                    pobjPreffixlbl.Width = pobjPreffixlbl.Width + pobjSuffixlbl.Width
                    pobjSuffixlbl.Visible = False
                End If
                pobjPreffixlbl.Text = pstrValue
            End If

        Catch ex As Exception
            'Skip for this value
        End Try
    End Sub

    ''' <summary>
    ''' Checks the exchange and market with ValidEMSCombination, using segment "ALL". It goes on
    ''' only for the equity market on ZALVITRO or NSE, looking the security up by symbol and series
    ''' and falling back to the ZALVITRO scrip code. A security with a non-zero Token becomes the
    ''' row MarketId||Id||exchange text. That row is subscribed with bypass set, so the previous
    ''' subscription is read from grpZALVITRO.Tag.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        mblnIsBtnClicked = True
        Dim lintExchangeId As Integer
        Dim lstrToken As String
        Dim pstrSegment As String = "ALL"
        Dim lObjSecurity As SecurityBase
        Dim lstrExchangeText As String
        Dim lstrMarketText As String
        Dim lstrValid As String = ""
        lintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        lstrExchangeText = cboExchange.Text.Trim.ToUpper
        lstrMarketText = cboMarket.Text.Trim.ToUpper
        ' The "Equity" default applies only to validation; the equity test below still reads
        ' cboMarket.Text directly.
        If lstrMarketText = "" Then
            lstrMarketText = "Equity"

        End If
        lstrValid = gobjUtilityEMS.ValidEMSCombination(lstrExchangeText, pstrSegment, lstrMarketText)
        If lstrValid <> "" Then
            MyMessage.Show(lstrValid, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Warning)
        Else
            If (cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.Trim.ToUpper) AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE _
            OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then

                lObjSecurity = gobjUtilityScript.GetScript(lintExchangeId, gobjUtilityEMS.GetMarketId(lstrMarketText), Me.txtSymbol.Text.Trim.ToUpper, Me.txtSeries.Text.ToUpper)
                ' mobjZALVITROScripDtls is assigned only on this fallback path.
                If lObjSecurity Is Nothing Then
                    If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE) AndAlso cboScripCode.Text.Trim.Length > 0 Then
                        lObjSecurity = gobjUtilityScript.GetSecurityWithZalvitroScripCode(cboScripCode.Text.ToString)
                    End If
                    mobjZALVITROScripDtls = lObjSecurity
                End If
                If lObjSecurity Is Nothing OrElse lObjSecurity.Token = 0 Then
                    MyMessage.Show("Not a valid Security.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    lstrToken = lObjSecurity.MarketId & "||" & lObjSecurity.Id & "||" & lstrExchangeText

                    UpdateMBPUsingTokenString(lstrToken, True)
                End If
            Else
                Exit Sub
            End If

        End If

    End Sub
    ''' <summary>
    ''' Switches the form to a new token string of one or two rows. Each row with a valid exchange
    ''' may update the search controls and is stored into mstrTokenString. On the last row, the old
    ''' subscription is closed and the new one opened, each only when the strings differ. Row 0 also
    ''' resets the ladder first. Every valid row with non-blank columns requests a snapshot.
    ''' Afterwards the title is rebuilt and the grid style applied.
    ''' </summary>
    Public Sub UpdateMBPUsingTokenString(ByVal pstrTokenString As String, Optional ByVal pblnByPassToggle As Boolean = False, Optional ByVal pblnRightSideServletCall As Boolean = False, Optional ByVal pblnCalledByF6 As Boolean = False)
        Dim lstrCurrentTokenString As String = ""
        Dim lstrOldTokenString As String = ""
        Dim lstrNewTokenString As String = ""
        If pstrTokenString <> "" Then
            lstrNewTokenString = pstrTokenString
            Dim lstrTokenRows() As String = pstrTokenString.Split(Chr(126))
            Dim lstrArrRowCols() As String
            Dim lstrScripId As String
            Dim lstrToken, lstrExchangeId As String
            ' With pblnByPassToggle, the previous subscription is taken from grpZALVITRO.Tag, which
            ' holds only the first row; otherwise it comes from mstrTokenString. A right-side
            ' servlet call with bypass has no previous subscription to close.
            If pblnByPassToggle Then
                If Not pblnRightSideServletCall Then   'For ZALVITRO Token String from Dropdown
                    lstrOldTokenString = grpZALVITRO.Tag
                End If

                'Functionality (not to close subscribed Stock on new Subscription
                If Me.grpZALVITRO.Visible Then
                End If
            Else
                lstrOldTokenString = mstrTokenString
            End If

            ' The Tag is cleared first. If row 0 has an invalid exchange, the Tag stays empty and
            ' UpdateData matches no record, because a rebuilt identity always contains "||".
            grpZALVITRO.Tag = ""
            For lintCounter As Integer = 0 To lstrTokenRows.Length - 1 'Length  (ZALVITRO,NSE,FUT1 ,OPT1 ) FUT2 OPT2
                lstrArrRowCols = lstrTokenRows(lintCounter).Split("|")
                lstrScripId = lstrArrRowCols(0)
                lstrToken = lstrArrRowCols(2)
                lstrExchangeId = gobjUtilityEMS.GetExchangeId(lstrArrRowCols(4))

                If gobjUtilityEMS.IsValidExchange(lstrExchangeId) Then
                    If lintCounter = 0 Then
                        grpZALVITRO.Tag = lstrTokenRows(0)
                    End If
                    ' Row 0 fills the search controls unless this is a right-side call. Row 1, and
                    ' every row of a right-side call, passes False, and SetValuesToControl changes
                    ' nothing with False.
                    If (lintCounter = 0 AndAlso Not pblnRightSideServletCall) Then 'Only for ZALVITRO Item from dropdown
                        SetValuesToControl(True, lstrExchangeId, lstrScripId, lstrToken)
                    ElseIf (lintCounter = 1 OrElse pblnRightSideServletCall) Then
                        SetValuesToControl(False, lstrExchangeId, lstrScripId, lstrToken)
                    End If

                    ' An empty exchange column is replaced by DEFAULT_EXCHANGE for the checks and
                    ' requests that follow.
                    If lstrArrRowCols(4) = "" Then
                        pstrTokenString = pstrTokenString & "2"
                        lstrArrRowCols(4) = DEFAULT_EXCHANGE 'ZALVITRO Exchange
                        lstrExchangeId = DEFAULT_EXCHANGE
                    End If

                    ' A row with a blank column 0, token or exchange id neither subscribes nor
                    ' requests data, and mstrTokenString keeps its previous value.
                    If lstrScripId.Trim.Length = 0 OrElse lstrToken.Trim.Length = 0 _
                    OrElse lstrExchangeId.Trim.Length = 0 Then
                        If mstrTokenString Is Nothing Or mstrTokenString.Trim.Length = 0 Then
                            mstrTokenString = ""
                        End If
                    Else
                        ' Only a one- or two-row string is stored. With three or more rows,
                        ' mstrTokenString keeps its previous value.
                        If lstrTokenRows.Length = 1 Then
                            mstrTokenString = lstrTokenRows(0)
                        ElseIf lstrTokenRows.Length = 2 Then
                            mstrTokenString = lstrTokenRows(0) & Chr(126) & lstrTokenRows(1)
                        End If

                        ' The close is sent once, on the last row, and only when the old string
                        ' differs from the stored one. Searching the same security twice therefore
                        ' leaves its subscription open.
                        If lintCounter = lstrTokenRows.Length - 1 Then
                            If lstrOldTokenString <> "" Then   'closing the subscribed Stock on new Subscription
                                If lstrOldTokenString <> mstrTokenString Then
                                    CloseZALVITROAuctionMessage(lstrOldTokenString, False)

                                End If
                            End If
                        End If


                        ' Row 0 resets the ladder before new data arrives. The True passed for
                        ' EX_MCX_VALUE or EX_DGCX_VALUE goes into pblnMCxSelect, so both branches
                        ' blank the ladder rather than fill it with zeros.
                        If (lintCounter = 0 AndAlso Not pblnRightSideServletCall) Then
                            mblnIsZalvitroUpdated = False
                            If lstrExchangeId = EX_MCX_VALUE OrElse lstrExchangeId = EX_DGCX_VALUE _
                            Then
                                UpdateZALVITRODataWithZeros(True)
                            Else
                                UpdateZALVITRODataWithZeros(False)
                            End If
                        End If

                        ' The open message is sent once, after the last row, using the string as
                        ' passed in, and only when it differs from the old one.
                        If lintCounter = lstrTokenRows.Length - 1 Then
                            If lstrNewTokenString <> lstrOldTokenString Then
                                Me.OpenZALVITROAuctionMessage(lstrNewTokenString)
                            End If
                        End If

                        ' A snapshot is requested for every valid row, with the old token string
                        ' passed along as CloseMBP.
                        Me.GetDataByCallingServlet(lstrScripId, lstrExchangeId, _
                                             lstrToken, lstrOldTokenString)
                    End If
                End If
            Next
            Me.MyText = "Market Depth as per ECAST - " & GetTitle(pstrTokenString)
            ' Runs after every switch, so buy and sell colours are re-read from the current shared
            ' settings each time.
            DetermingGridLines()
        End If
    End Sub
    ''' <summary>
    ''' Builds the title suffix from each valid row: the exchange string, then details, then "  -
    ''' ". Equity on ZALVITRO or NSE shows symbol and series, plus the token in brackets for
    ''' ZALVITRO. Other rows show instrument, symbol, expiry, a non-zero strike and option type. Any
    ''' exception yields an empty title.
    ''' </summary>
    Private Function GetTitle(ByVal pstrTokenString As String) As String
        Dim lstrArrRows() As String
        Dim lstrArrRowCols() As String
        Dim lStringBuilder As StringBuilder = New StringBuilder
        Dim lstrScripId As String
        Dim lstrToken As String
        Dim lstrExchangeId As String
        Dim lObjContract As ContractBase
        Dim lObjSecurity As SecurityBase
        Dim lstrTitle As String

        Try
            lstrArrRows = pstrTokenString.Split(Chr(126))

            For i As Integer = 0 To lstrArrRows.Length - 1
                lstrArrRowCols = lstrArrRows(i).Split("|")
                lstrScripId = lstrArrRowCols(0)
                lstrToken = lstrArrRowCols(2)
                lstrExchangeId = gobjUtilityEMS.GetExchangeId(lstrArrRowCols(4))
                If lstrArrRowCols(4) = "" Then
                    lstrArrRowCols(4) = DEFAULT_EXCHANGE  'ZALVITRO Exchange
                    lstrExchangeId = DEFAULT_EXCHANGE
                End If
                If gobjUtilityEMS.IsValidExchange(lstrExchangeId) Then
                    ' lstrScripId is column 0 of the row, the market id, which is why it is
                    ' compared with MKT_EQUITY_VALUE.
                    If lstrScripId = Constants.General.MKT_EQUITY_VALUE AndAlso (lstrExchangeId = EX_ZALVITRO_VALUE OrElse lstrExchangeId = EX_NSE_VALUE) Then
                        lStringBuilder.Append(" ")
                        lStringBuilder.Append(gobjUtilityEMS.GetExchangeString(lstrExchangeId))
                        lStringBuilder.Append(" ")
                        lObjSecurity = CType(gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), lstrToken, Integer.Parse(lstrScripId)), SecurityBase)
                        If lObjSecurity IsNot Nothing Then
                            lStringBuilder.Append(lObjSecurity.Symbol & " " & lObjSecurity.Series)
                            If lstrExchangeId = EX_ZALVITRO_VALUE Then lStringBuilder.Append(" ( " & lObjSecurity.Token & " ) ")
                        End If

                    Else

                        lObjContract = CType(gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), lstrToken, Integer.Parse(lstrScripId)), ContractBase)

                        If lObjContract IsNot Nothing Then
                            lStringBuilder.Append(" ")
                            lStringBuilder.Append(gobjUtilityEMS.GetExchangeString(lstrExchangeId))
                            lStringBuilder.Append(" ")
                            lStringBuilder.Append(lObjContract.InstrumentName & " ")
                            lStringBuilder.Append(lObjContract.Symbol & " ")
                            lStringBuilder.Append(lObjContract.DisplayExpiryDate & " ")

                            If lObjContract.StrikePrice.ToString.Trim.Length > 0 AndAlso lObjContract.StrikePrice.ToString.Trim > 0 Then
                                ' NSE strikes are divided by 100, so a StrikePrice of 150000 shows
                                ' as 1500; strikes on other exchanges are shown as stored.
                                If lstrExchangeId = EX_NSE_VALUE Then
                                    lStringBuilder.Append(lObjContract.StrikePrice / 100 & " ")
                                Else
                                    lStringBuilder.Append(lObjContract.StrikePrice & " ")
                                End If
                            End If
                            lStringBuilder.Append(lObjContract.OptionType)
                        End If

                    End If


                    lStringBuilder.Append("  -  ")

                End If
            Next
            ' Each & is doubled so the title shows it literally instead of as a mnemonic
            ' underline.
            lstrTitle = lStringBuilder.ToString.Replace("&", "&&")

        Catch ex As Exception
            lstrTitle = ""

        End Try

        Return lstrTitle

    End Function

    ''' <summary>
    ''' Builds the colours from the shared ARGB integers on every call, so a changed setting shows
    ''' on the next search. Only the sell side is painted: every quantity, price and price-suffix
    ''' label of the five rows gets the sell back and fore colours.
    ''' </summary>
    Private Sub ApplyColorToBuySell()
        Dim lclrBuyBackColor As Color = Color.FromArgb(gobjMBPBuyBackColor)
        Dim lclrSellBackColor As Color = Color.FromArgb(gobjMBPSellBackColor)

        Dim lclrBuyForeColor As Color = Color.FromArgb(gobjMBPBuyForeColor)
        Dim lclrSellForeColor As Color = Color.FromArgb(gobjMBPSellForeColor)

        lblZALVITROQuantity6.BackColor = lclrSellBackColor
        lblZALVITROQuantity7.BackColor = lclrSellBackColor
        lblZALVITROQuantity8.BackColor = lclrSellBackColor
        lblZALVITROQuantity9.BackColor = lclrSellBackColor
        lblZALVITROQuantity10.BackColor = lclrSellBackColor

        lblZALVITROPrice6.BackColor = lclrSellBackColor
        lblZALVITROPrice66.BackColor = lclrSellBackColor
        lblZALVITROPrice7.BackColor = lclrSellBackColor
        lblZALVITROPrice77.BackColor = lclrSellBackColor
        lblZALVITROPrice8.BackColor = lclrSellBackColor
        lblZALVITROPrice88.BackColor = lclrSellBackColor
        lblZALVITROPrice9.BackColor = lclrSellBackColor
        lblZALVITROPrice99.BackColor = lclrSellBackColor
        lblZALVITROPrice10.BackColor = lclrSellBackColor
        lblZALVITROPrice1010.BackColor = lclrSellBackColor

        lblZALVITROQuantity6.ForeColor = lclrSellForeColor
        lblZALVITROQuantity7.ForeColor = lclrSellForeColor
        lblZALVITROQuantity8.ForeColor = lclrSellForeColor
        lblZALVITROQuantity9.ForeColor = lclrSellForeColor
        lblZALVITROQuantity10.ForeColor = lclrSellForeColor

        lblZALVITROPrice6.ForeColor = lclrSellForeColor
        lblZALVITROPrice66.ForeColor = lclrSellForeColor
        lblZALVITROPrice7.ForeColor = lclrSellForeColor
        lblZALVITROPrice77.ForeColor = lclrSellForeColor
        lblZALVITROPrice8.ForeColor = lclrSellForeColor
        lblZALVITROPrice88.ForeColor = lclrSellForeColor
        lblZALVITROPrice9.ForeColor = lclrSellForeColor
        lblZALVITROPrice99.ForeColor = lclrSellForeColor
        lblZALVITROPrice10.ForeColor = lclrSellForeColor
        lblZALVITROPrice1010.ForeColor = lclrSellForeColor


    End Sub

    ''' <summary>
    ''' Restyles only when the setting changes. When HideGridLines becomes True, it hides the
    ''' headers and grid; when it becomes False, it restores them. mblnShowHeaderStat records the
    ''' applied state. A repeat call with the same setting only re-applies colours, which matters
    ''' because setHideGridLines adds a ":" to captions each time it runs.
    ''' </summary>
    Private Sub DetermingGridLines()

        ApplyColorToBuySell()

        If HideGridLines AndAlso Not mblnShowHeaderStat Then
            mblnShowHeaderStat = HideGridLines
            HideShowHeaders(False)
            setHideGridLines()
            mblnGridHide = True
        ElseIf Not HideGridLines AndAlso mblnShowHeaderStat Then
            mblnShowHeaderStat = HideGridLines
            HideShowHeaders(True)
            setShowGridLines()
            mblnGridHide = False
        End If
    End Sub


    ''' <summary>
    ''' Shows or hides the two sell column headers.
    ''' </summary>
    Private Sub HideShowHeaders(ByVal pblnvalue As Boolean)
        lblZALVITROSellPrice.Visible = pblnvalue
        lblZALVITROSellQty.Visible = pblnvalue

    End Sub

    ''' <summary>
    ''' Styles labels in pnlSearch by their Tag. Tag "2" is a caption and becomes bold on silver
    ''' with its ":" removed. Tag "1" gets white and "11" white smoke. This reverses the captions
    ''' that setHideGridLines suffixed with ":".
    ''' </summary>
    Private Sub setShowGridLines()
        lblZALVITROSellPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblZALVITROSellQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        For Each lObjControl As Control In pnlSearch.Controls

            ' Labels whose Tag is Nothing or empty are left alone.
            If lObjControl.GetType Is GetType(Label) AndAlso lObjControl.Tag <> "" Then
                If lObjControl.Tag = "2" Then
                    CType(lObjControl, Label).Font = New Font("Verdana", 8.25, FontStyle.Bold)
                    CType(lObjControl, Label).BackColor = Color.Silver
                    CType(lObjControl, Label).Text = CType(lObjControl, Label).Text.Replace(":", "")
                End If
                If lObjControl.Tag = "1" Then CType(lObjControl, Label).BackColor = Color.White
                If lObjControl.Tag = "11" Then CType(lObjControl, Label).BackColor = Color.WhiteSmoke
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives every tagged label in pnlSearch no border and the panel's back colour. Captions with
    ''' Tag "2" turn regular and gain a trailing ":", so "Rate" becomes "Rate:".
    ''' </summary>
    Private Sub setHideGridLines()
        lblZALVITROSellPrice.BorderStyle = System.Windows.Forms.BorderStyle.None
        lblZALVITROSellQty.BorderStyle = System.Windows.Forms.BorderStyle.None

        For Each lObjControl As Control In Me.pnlSearch.Controls
            If lObjControl.GetType Is GetType(Label) AndAlso lObjControl.Tag <> "" Then
                CType(lObjControl, Label).BorderStyle = System.Windows.Forms.BorderStyle.None
                CType(lObjControl, Label).BackColor = pnlSearch.BackColor

                If lObjControl.Tag = "2" Then
                    CType(lObjControl, Label).Font = New Font("Verdana", 8.25, FontStyle.Regular)
                    CType(lObjControl, Label).Text = CType(lObjControl, Label).Text & ":"

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Acts only when pblnZalvitroOrNse is True. It sets the exchange and market combos from the
    ''' ids. For the equity market on ZALVITRO, NSE or exchange 0, it also looks up the security and
    ''' fills symbol, series and, for ZALVITRO, the scrip code. With False it changes nothing.
    ''' </summary>
    Private Sub SetValuesToControl(ByVal pblnZalvitroOrNse As Boolean, ByVal pintExchangeId As Integer, _
   ByVal pstrMarketId As String, ByVal pstrToken As String)

        Dim lObjCaSecurity As SecurityBase

        If pblnZalvitroOrNse Then
            Me.cboExchange.Text = gobjUtilityEMS.GetExchangeString(pintExchangeId.ToString)
            Me.cboMarket.Text = gobjUtilityEMS.GetMarketString(pstrMarketId.ToString)

            If pstrMarketId = MKT_EQUITY_VALUE AndAlso (pintExchangeId = EX_ZALVITRO_VALUE OrElse _
           pintExchangeId = EX_NSE_VALUE OrElse pintExchangeId = 0) Then

                Me.pnlSecuritySearch.Visible = True

                ' Exchange 0 is accepted here as well as ZALVITRO and NSE.
                lObjCaSecurity = CType(gobjUtilityScript.GetScript(Integer.Parse(pintExchangeId), pstrToken, Integer.Parse(pstrMarketId)), SecurityBase)
                If Not lObjCaSecurity Is Nothing Then
                    If pintExchangeId = EX_ZALVITRO_VALUE Then
                        Me.txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
                        Me.cboScripCode.Text = CStr(lObjCaSecurity.Token)
                    Else
                        Me.txtSymbol.Choices = gobjNSE_EQ_Symbols
                    End If

                    mobjZALVITROScripDtls = lObjCaSecurity

                    Me.txtSymbol.Text = lObjCaSecurity.Symbol
                    Me.txtSeries.Text = lObjCaSecurity.Series

                End If

            End If


        End If

    End Sub
    ''' <summary>
    ''' The five ladder rows and their prices are reset, and the lowest rate, LTP, floor, ceiling,
    ''' Prem/Disc and the quantity totals blanked: a scrip with no auction shows none of another's.
    ''' </summary>
    Private Sub UpdateZALVITRODataWithZeros(Optional ByVal pblnMCxSelect As Boolean = False, Optional ByVal pblnInitializeWithZeros As Boolean = False)
        ' Text here is the form's own Text property, cleared along with the mdbl copies.
        Text = ""
        mdblZALVITROPrice6 = 0
        mdblZALVITROPrice7 = 0
        mdblZALVITROPrice8 = 0
        mdblZALVITROPrice9 = 0
        mdblZALVITROPrice10 = 0
        mdblLowestRateDisp = 0
        mdblBSELTP = 0
        ' The summary labels are always blanked, whatever pblnInitializeWithZeros says.
        For Each lobjFigure As Label In {lblTotalOffQtyDisp, lblLowestRateDisp, lblLowestRateDisp1, lblPremDiscDisp, lblPremDiscDisp1, lblLtpDisp, lblLtpDisp1, lblFloorRateDisp, lblFloorRateDisp1, lblCeilingRateDisp, lblCeilingRateDisp1, lblAuctionQtyDisp}
            lobjFigure.Text = ""
        Next

        ' With pblnInitializeWithZeros, the ladder shows "0.00" prices and 0 quantities; otherwise
        ' it is blanked.
        If Not pblnInitializeWithZeros Then
            lblZALVITROPrice6.Text = ""
            lblZALVITROPrice66.Text = ""
            lblZALVITROQuantity6.Text = ""

            lblZALVITROPrice7.Text = ""
            lblZALVITROPrice77.Text = ""
            lblZALVITROQuantity7.Text = ""

            lblZALVITROPrice8.Text = ""
            lblZALVITROPrice88.Text = ""
            lblZALVITROQuantity8.Text = ""

            lblZALVITROPrice9.Text = ""
            lblZALVITROPrice99.Text = ""
            lblZALVITROQuantity9.Text = ""

            lblZALVITROPrice10.Text = ""
            lblZALVITROPrice1010.Text = ""
            lblZALVITROQuantity10.Text = ""
        Else
            lblZALVITROPrice6.Text = "0.00"
            lblZALVITROPrice66.Text = "0.00"
            lblZALVITROQuantity6.Text = CStr(0)

            lblZALVITROPrice7.Text = "0.00"
            lblZALVITROPrice77.Text = "0.00"
            lblZALVITROQuantity7.Text = CStr(0)

            lblZALVITROPrice8.Text = "0.00"
            lblZALVITROPrice88.Text = "0.00"
            lblZALVITROQuantity8.Text = CStr(0)

            lblZALVITROPrice9.Text = "0.00"
            lblZALVITROPrice99.Text = "0.00"
            lblZALVITROQuantity9.Text = CStr(0)

            lblZALVITROPrice10.Text = "0.00"
            lblZALVITROPrice1010.Text = "0.00"
            lblZALVITROQuantity10.Text = CStr(0)
        End If
    End Sub

    ''' <summary>
    ''' Picking a scrip code fills symbol and series from the cached lookup. Both are cleared first,
    ''' so a code with no security leaves them empty.
    ''' </summary>
    Private Sub cboScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScripCode.SelectedIndexChanged
        If cboScripCode.SelectedIndex > -1 Then
            Me.txtSymbol.Text = ""
            Me.txtSeries.Text = ""
            Dim lobjSecurityBase As SecurityBase = GetSecurityFromZalvitroScripCode(Me.cboScripCode.Text)
            If Not lobjSecurityBase Is Nothing Then
                Me.txtSymbol.Text = lobjSecurityBase.Symbol
                Me.txtSeries.Text = lobjSecurityBase.Series

            Else
                Me.txtSymbol.Text = ""
                Me.txtSeries.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Parses the code as an Integer and caches each found security in mobjZalvitroScripts, so
    ''' "500" is stored under key 500. A non-numeric code fails in Integer.Parse, is logged and
    ''' gives Nothing. A code with no security is not cached, so it is looked up again next time.
    ''' </summary>
    Private Function GetSecurityFromZalvitroScripCode(ByVal pstrZalvitroScripCode As String) As SecurityBase
        Try
            Dim lintZalvitroScripCode As Integer
            lintZalvitroScripCode = Integer.Parse(pstrZalvitroScripCode)
            If mobjZalvitroScripts Is Nothing Then
                mobjZalvitroScripts = New Hashtable
            End If
            If (mobjZalvitroScripts.Contains(lintZalvitroScripCode)) Then
                Return CType(mobjZalvitroScripts.Item(lintZalvitroScripCode), SecurityBase)
            Else
                Dim lObjSecurityBase As SecurityBase = gobjUtilityScript.GetSecurityWithZalvitroScripCode(pstrZalvitroScripCode)
                If Not lObjSecurityBase Is Nothing Then
                    mobjZalvitroScripts.Add(lintZalvitroScripCode, lObjSecurityBase)
                    Return lObjSecurityBase
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetSecurityFromZalvitroScripCode : " & ex.Message)
        End Try

        Return Nothing
    End Function

    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        ' Looks up the script by exchange, market, symbol and series, and writes its Token into
        ' cboScripCode. If nothing matches, the scrip code box keeps its old text.
        Dim lstrExchangeId As String = gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text)
        Dim lstrMarketId As String = gobjUtilityEMS.GetMarketId(Me.cboMarket.Text)

        ' Only ZALVITRO equity keeps the scrip code box in step with the symbol.
        If lstrExchangeId = EX_ZALVITRO_VALUE AndAlso lstrMarketId = MKT_EQUITY_VALUE Then
            Dim lobjScript As IScript = gobjUtilityScript.GetScript(lstrExchangeId, lstrMarketId, Me.txtSymbol.Text, Me.txtSeries.Text)
            If Not lobjScript Is Nothing Then
                Me.cboScripCode.Text = CStr(lobjScript.Token)
            End If
        End If
    End Sub

End Class
