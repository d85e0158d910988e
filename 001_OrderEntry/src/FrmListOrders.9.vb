' Cancels orders from the order list form, either the checked or selected rows or every listed
' row, over the interactive TCP socket or through the delete-order servlet. CancelOrderNew
' collects the rows and reads per exchange/market/side order settings to decide whether to ask for
' confirmation. It then tries sentCancelOrdOverTcp and falls back to HTTP. When the status combo
' shows unsent orders, it uses the ManageUnSentOrders servlet instead. CancelAllOrderNew does the
' same for every row and splits the OEIDs into numbered chunks for HTTP. It also uses a stopwatch
' and flag to ignore calls that come within mintPausePeriod milliseconds of the previous call's
' end.
#Region " Imports "
Imports GUI.GUIUtilites
Imports Constants.FunctionGroups
Imports Constants.Validations
Imports Constants.FormCaptions
Imports Constants
Imports Constants.Orders
Imports Search
Imports RecordSplitter
Imports Infrastructure
#End Region

Partial Public Class frmListOrders
    Inherits GUI.cmpForm

#Region "Variables"

    ''' <summary>
    ''' Pause window in milliseconds; a CancelAllOrderNew call arriving sooner than this after the
    ''' previous call finished sends nothing.
    ''' </summary>
    Private mintPausePeriod As Integer
    ''' <summary>
    ''' Recomputed from the stopwatch at the start of each CancelAllOrderNew call; True makes that
    ''' call skip all prompts and requests.
    ''' </summary>
    Private mblnPauseCancelAllOrderNew As Boolean
    ''' <summary>
    ''' Restarted in CancelAllOrderNew's Finally block, so it measures time since the previous
    ''' cancel-all ended, including calls that exited early; it is used without a null check, so it
    ''' has to exist before that method runs.
    ''' </summary>
    Private mobjPauseCancellAllStopWatch As Stopwatch

    ''' <summary>
    ''' Fixed pieces of the TCP cancel message; sentCancelOrdOverTcp appends the header fields
    ''' first, then the value fields in a set order with the user id, the OEID list and the login
    ''' key placed between them.
    ''' </summary>
    Private mstrHeader04, mstrHeader58, mstrHeader921 As String
    Private mstrValue08, mstrValue925 As String
    Private mstrValue2629, mstrValue3045 As String
    Private mstrValue4760, mstrValue65 As String
    Private mstrHeader04Mod, mstrHeader921A, mstrHeader921B, mstrHeader921C As String
    Private mstrValue08Mod, mstrValue919, mstrValue2125 As String
    Private mobjPortfolio As Object

    ''' <summary>
    ''' Win32 SendMessageW, with both message parameters passed as 32-bit integers.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

    ''' <summary>
    ''' Runs the reset-filters button handler directly with a Nothing sender and empty event args,
    ''' so resetting filters from code takes the same path as clicking the button.
    ''' </summary>
    Private Sub ResetColumnFilter()
        btnResetFilters_Click(Nothing, EventArgs.Empty)
    End Sub

#End Region

#Region "Cancel Order"

#Region "Cancel Order "

    ''' <summary>
    ''' Cancels the checked rows when the list shows checkboxes, otherwise the selected rows. With
    ''' pblnIsCalledFromOutSide True, callers can cancel the first row when nothing is selected.
    ''' Whether to confirm comes from the order settings for each row's exchange, market and side.
    ''' Sending goes over TCP first when connected, then through the delete-order servlet, and the
    ''' servlet reply is parsed for success.
    ''' </summary>
    Public Sub CancelOrderNew(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim arrNames(5) As String
        Dim arrValues(5) As String

        Dim stData As String = Nothing
        Dim litem As ListViewItem = Nothing

        Dim IntSelRecs As Integer

        Dim blnOrderSent As Boolean = False

        Dim intSelectedButtonIndex As Integer
        Dim ieEnum As IList
        ' 256 and 0 are MessageBoxDefaultButton.Button2 and Button1, so with gblnOADefFocusNo set
        ' the confirmation's default button is No, otherwise Yes.
        intSelectedButtonIndex = 256
        If Not gblnOADefFocusNo = True Then intSelectedButtonIndex = 0

        ' litem is the first row of the active collection and ieEnum the whole collection; the
        ' settings loop and the TCP OEID list both iterate ieEnum.
        If ctlInheritedList.CheckBoxes = True Then
            IntSelRecs = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                litem = ctlInheritedList.CheckedItems(0)
            End If
            ieEnum = ctlInheritedList.CheckedItems
        Else
            IntSelRecs = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                litem = ctlInheritedList.SelectedItems(0)
            End If
            ieEnum = ctlInheritedList.SelectedItems
        End If

        Dim blnShowConfirmation As Boolean = False

        If pblnIsCalledFromOutSide Then
            ' Only when nothing is checked or selected and the list has rows: the first row is
            ' focused, selected and treated as the single order to cancel.
            If IntSelRecs = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
                'This code is added to cancel the order directly from the blotter by selecting the check box
                ctlInheritedList.SetFocusNSelection(0, True)
                litem = ctlInheritedList.Items(0)
                IntSelRecs = 1
                Dim iExchangeCol As Int16 = -999
                Dim iMarketCol As Int16 = -999
                Dim iBuySell As Int16 = -999
                Dim sExchange As String
                Dim sMarket As String
                Dim sBuySell As String
                Dim sKey As String


                iExchangeCol = ctlInheritedList.GetColumnIndex("Exch")
                iMarketCol = ctlInheritedList.GetColumnIndex("Market")
                iBuySell = ctlInheritedList.GetColumnIndex("Buy/Sell")
                sExchange = gobjUtilityEMS.GetExchangeId(litem.SubItems(iExchangeCol).Text.Trim)
                sMarket = gobjUtilityEMS.GetMarketId(litem.SubItems(iMarketCol).Text.Trim)
                sBuySell = litem.SubItems(iBuySell).Text.Trim

                ' The settings key has the form exchangeId|marketId|side, where side is
                ' General.BUY_VALUE for a row matching General.BUY and General.SELL_VALUE for any
                ' other text; exchange id 1 and market id 2 on a buy row give "1|2|" followed by
                ' BUY_VALUE.
                sKey = sExchange & "|" & sMarket & "|"
                If sBuySell = General.BUY Then
                    sKey = sKey & General.BUY_VALUE
                Else
                    sKey = sKey & General.SELL_VALUE
                End If

                ' 31 slots, 0 to 30, matching the 31 elements copied from the settings entry.
                Dim arrValuesDefOrdSetting(30) As String
                arrValuesDefOrdSetting.Copy(gstrOrdSettings(sKey), arrValuesDefOrdSetting, 31)

                ' A blank Cancel setting leaves the confirmation off; a non-blank one must convert
                ' to Boolean through CType or an exception is raised here.
                If Not String.IsNullOrEmpty(arrValuesDefOrdSetting(Constants.General.OrdSettingParamsCode.Cancel).Trim) Then
                    blnShowConfirmation = CType(arrValuesDefOrdSetting(Constants.General.OrdSettingParamsCode.Cancel), Boolean)
                End If
                ' On this outside path, any answer but Yes returns before a request is made. If it
                ' passes, the common confirmation further down may ask again unless
                ' gblnDisableConfirmationPopUp is set.
                If blnShowConfirmation Then
                    If Not (MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes) Then
                        Return
                    End If
                End If
            End If
        Else
            ' The count here always comes from SelectedItems, even in checkbox mode, and settings
            ' are read only when exactly one row is selected; the loop still walks ieEnum, which
            ' is CheckedItems in checkbox mode.
            IntSelRecs = ctlInheritedList.SelectedItems.Count
            If IntSelRecs = 1 Then
                Dim iExchangeCol As Int16 = -999
                Dim iMarketCol As Int16 = -999
                Dim iBuySell As Int16 = -999
                Dim sExchange As String
                Dim sMarket As String
                Dim sBuySell As String
                Dim sKey As String
                Dim sTypeOfOrder As String = ""
                Dim iTypeOfOrderCol As Int16 = -999
                Dim sCurTypeOfOrder As String = ""
                Dim sPreTypeOfOrder As String = ""
                Dim litemSel As ListViewItem

                iExchangeCol = ctlInheritedList.GetColumnIndex("Exch")
                iMarketCol = ctlInheritedList.GetColumnIndex("Market")
                iBuySell = ctlInheritedList.GetColumnIndex("Buy/Sell")
                sTypeOfOrder = ""
                iTypeOfOrderCol = ctlInheritedList.GetColumnIndex("TypeOfOrder")

                ' GetColumnIndex returning -999 marks a missing column; settings are read only
                ' when all three columns exist.
                If iExchangeCol <> -999 AndAlso iMarketCol <> -999 AndAlso iBuySell <> -999 Then
                    For Each litemSel In ieEnum
                        sExchange = gobjUtilityEMS.GetExchangeId(litemSel.SubItems(iExchangeCol).Text.Trim)
                        sMarket = gobjUtilityEMS.GetMarketId(litemSel.SubItems(iMarketCol).Text.Trim)
                        sBuySell = litemSel.SubItems(iBuySell).Text.Trim
                        sKey = sExchange & "|" & sMarket & "|"

                        If sBuySell = General.BUY Then
                            sKey = sKey & General.BUY_VALUE
                        Else
                            sKey = sKey & General.SELL_VALUE
                        End If

                        If iTypeOfOrderCol <> -999 Then
                            sCurTypeOfOrder = litemSel.SubItems(iTypeOfOrderCol).Text.Trim
                        End If
                        ' Each row's TypeOfOrder is compared with the previous row's; the first
                        ' row only sets sPreTypeOfOrder, and any later mismatch stops the cancel
                        ' with a message and a reset cursor.
                        If iTypeOfOrderCol <> -999 AndAlso sPreTypeOfOrder.Trim <> "" AndAlso sCurTypeOfOrder.Trim <> sPreTypeOfOrder Then
                            MessageBox_Show(Me, "Cancellation allowed only for Orders of same TypeOfOrder .", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            Me.Cursor = Cursors.Default
                            Return
                        End If
                        sPreTypeOfOrder = sCurTypeOfOrder


                        Dim arrValuesDefOrdSetting() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                        arrValuesDefOrdSetting.Copy(gstrOrdSettings(sKey), arrValuesDefOrdSetting, 31)

                        ' Each row overwrites blnShowConfirmation only when its Cancel setting is
                        ' non-blank, so the last such row decides.
                        If Not String.IsNullOrEmpty(arrValuesDefOrdSetting(Constants.General.OrdSettingParamsCode.Cancel).Trim) Then
                            blnShowConfirmation = CType(arrValuesDefOrdSetting(Constants.General.OrdSettingParamsCode.Cancel), Boolean)
                        End If

                    Next
                End If
            End If
        End If

        ' This exit comes before litem is dereferenced below.
        If IntSelRecs = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A row whose first cell is blank counts as an empty list rather than as an order.
        If litem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            'Check for Diabling Confirmation PopUp
            If Not gblnDisableConfirmationPopUp AndAlso blnShowConfirmation Then
                If MessageBox.Show(Me, "Are you sure you want to Cancel Selected Order?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, CType(intSelectedButtonIndex, MessageBoxDefaultButton)) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' Tags the delete button with CANCEL before the form's buttons are disabled for the
            ' request.
            btnDelete.Tag = "CANCEL".ToUpper()
            EnabledDisable(False)
            Me.Cursor = Cursors.WaitCursor

            ' A status combo showing "Unsent Orders", compared case-insensitively after trimming,
            ' switches to the ManageUnSentOrders servlet instead of the exchange cancel path.
            If Not cboStatus.Text.Trim.ToUpper = "Unsent Orders".Trim.ToUpper Then 'to skip when unset oders are selected for cancellation
                Dim strRemarks As String = ""  ''Code addition for cancel order through tcp
                ' TCP is tried only when orders go over TCP and the interactive socket exists and
                ' is connected; the four columns must also exist, or it falls through to HTTP.
                If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                    Dim iOeId As Int16 = -999
                    Dim iIntRefNo As Int16 = -999
                    Dim iExchTCP As Int16 = -999
                    Dim iMarketTCP As Int16 = -999
                    Dim litemTCP As ListViewItem

                    iOeId = ctlInheritedList.GetColumnIndex("OEID")
                    iIntRefNo = ctlInheritedList.GetColumnIndex("Internal Ref. No.")


                    iExchTCP = ctlInheritedList.GetColumnIndex("Exch")
                    iMarketTCP = ctlInheritedList.GetColumnIndex("Market")
                    If iOeId <> -999 AndAlso iIntRefNo <> -999 AndAlso iExchTCP <> -999 AndAlso iMarketTCP <> -999 Then
                        ' Builds a comma-terminated OEID list, so OEIDs 101 and 102 give
                        ' "101,102,". A successful send clears strRemarks, which together with
                        ' blnOrderSent skips the HTTP block.
                        For Each litemTCP In ieEnum
                            strRemarks = strRemarks & litemTCP.SubItems(iOeId).Text.Trim & ","
                        Next
                        If sentCancelOrdOverTcp(strRemarks, "") Then
                            blnOrderSent = True
                            strRemarks = "" 'SENT THRO TCP
                        End If
                    Else
                        blnOrderSent = False
                    End If
                End If

                ' Reached when TCP was not tried, lacked columns or failed to send; a failed send
                ' leaves strRemarks holding the list.
                If Not blnOrderSent OrElse Not String.IsNullOrEmpty(strRemarks) Then
                    'Code addition for cancel order through tcp
                    If Not String.IsNullOrEmpty(strRemarks) AndAlso strRemarks.LastIndexOf(",") <> 0 Then
                        strRemarks = strRemarks.Remove(strRemarks.Length - 1, 1)
                    End If
                    arrNames(0) = OE_ID
                    ' IIf evaluates both branches; while blnOrderSent is False, the OEID parameter
                    ' comes from SelectedNodes(False).
                    arrValues(0) = IIf(blnOrderSent = False, SelectedNodes(False), strRemarks)
                    arrNames(1) = OE_TRANSCODE
                    arrValues(1) = ORDER_CANCELLATION_TRANSCODE
                    ' With the trans code and OE_ID, this fills three of the six slots; the other
                    ' three stay Nothing.
                    arrNames(2) = "OEDestination"
                    arrValues(2) = "1"

                    ' gblnSendOrderOverInteractiveIP routes the same request to the interactive
                    ' server instead of the default one.
                    If gblnSendOrderOverInteractiveIP Then
                        stData = GetDataFromInteractiveServer(SERVLET_NAME_DELETE_ORDER, arrNames, arrValues, False, Nothing, False, "") ''For Cancel Order Same method is used. So need to check it while implementing it in socket oder placement
                    Else
                        stData = GetDataFromServer(SERVLET_NAME_DELETE_ORDER, arrNames, arrValues, False, Nothing, False, "")
                    End If
                End If
            Else 'cancel unsent orders code
                ' Unsent orders are cancelled by the OEIDs from SelectedNodes(False) with the
                ' "cancelunsent" action.
                mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
                mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                stData = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
            End If


            ' A TCP send gets no reply here, so reply parsing and the result messages are skipped
            ' for it.
            If Not blnOrderSent Then
                Dim rh As New RecordHelper(stData)
                ' RecordHelper parses the reply; field (0,0) equal to the success flag means the
                ' server accepted, otherwise field (0,1) is shown as the error text.
                If rh.getField(0, 0) = General.SUCCESS_FLAG Then
                    ' A ZALRORO user's book reads the local store: the cancelled order is fetched into it.
                    If gblnZALROROSelf OrElse gblnZALROROAll Then DownloadZALROROOrders()
                    'Popup message does not shows.
                    If gblnShowOrderSent Then
                        ' The broadcast's second argument is "1" for a BUY row, "2" for any other
                        ' side value, and empty when no Buy/Sell value is available.
                        Dim bsObject = GetValue("Buy/Sell")
                        If bsObject IsNot Nothing Then
                            If CStr(bsObject).Trim.ToUpper = "BUY" Then
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                            Else
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                            End If
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")
                        End If
                    End If

                    Try
                        Dim intIndex As Integer = cboStatus.SelectedIndex
                        Dim ar() As String
                        ' No selected status is treated as index 1 of mStrStatus.
                        If intIndex = -1 Then
                            intIndex = 1
                        End If
                        ' A reply of exactly "0~" is rewritten to "0|" so the split below yields
                        ' "0" as its first field.
                        If Not stData Is Nothing AndAlso stData.Trim.Length > 0 AndAlso stData.Trim = ("0~") Then
                            stData = "0|"
                        End If
                        ar = stData.Split("|"c)
                        If ar(0) <> General.SUCCESS_FLAG Then
                            MessageBox_Show(Me, ar(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        Else
                            ' When the first column of mStrStatus for the current index holds 5, a
                            ' success message with the time is broadcast and the list is reloaded
                            ' through ListOrder.
                            If CDbl(mStrStatus(intIndex, 0)) = 5 Then
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " & Date.Now.ToString(), "")
                                ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
                            End If
                        End If


                    Catch ex As Exception
                        ' Errors while reading the reply are only logged; the buttons are still
                        ' re-enabled below.
                        Logger.WriteLog(" Exception" & ex.Message)
                    End Try

                    Me.Cursor = Cursors.Default

                Else
                    MessageBox_Show(Me, rh.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If

            ' Runs on every path past the confirmation, including TCP sends and server errors.
            EnabledDisable(True)
            ctlInheritedList.Focus()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Builds the pipe-delimited TCP cancel message from the header and value fields, the user id,
    ''' the OEID list and the login key, then sends it on the interactive socket. It returns True
    ''' only when the message was sent. Empty remarks, a disconnected socket or any exception give
    ''' False, which sends callers to their HTTP path.
    ''' </summary>
    Private Function sentCancelOrdOverTcp(ByVal pstrRemarks As String, ByVal pstrNode As String) As Boolean
        Try
            If String.IsNullOrEmpty(pstrRemarks) Then
                Return False
            End If
            Dim sbOrderStr As New System.Text.StringBuilder

            sbOrderStr.Append(mstrHeader04)
            sbOrderStr.Append(mstrHeader58)
            sbOrderStr.Append(mstrHeader921)

            sbOrderStr.Append(mstrValue08)
            sbOrderStr.Append(mstrValue925)
            ' A literal "0" is prefixed to this value field.
            sbOrderStr.Append("0" & mstrValue2629)
            sbOrderStr.Append(mstrValue3045)
            sbOrderStr.Append(gobjUtilityLoginDetails.UserId & "|")
            sbOrderStr.Append(mstrValue4760)
            sbOrderStr.Append(pstrRemarks & "|")
            sbOrderStr.Append(mstrValue65)
            ' Three empty fields sit between mstrValue65 and the login key.
            sbOrderStr.Append("|||")
            sbOrderStr.Append(gobjUtilityLoginDetails.LoginKeyValue)
            'send To Tcp
            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(sbOrderStr.ToString(), True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                sbOrderStr.Length = 0
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when both the exchange and the market are non-empty strings.
    ''' </summary>
    Private Function CheckExchangeMarketOnTCP(ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean
        If Not String.IsNullOrEmpty(pstrExchange) AndAlso Not String.IsNullOrEmpty(pstrMarket) Then
            Return True
        End If
        Return False
    End Function
#End Region

#End Region

#Region "Cancel All Order"
    ''' <summary>
    ''' Cancels every row in the list. With TCP connected and all four columns present, one comma
    ''' list of all OEIDs goes over the socket. Otherwise OEIDs go over HTTP in numbered chunks. If
    ''' the TCP send fails, the full list is posted as a single OEID parameter instead.
    ''' </summary>
    Public Sub CancelAllOrderNew()
        Try
            Try
                ' An empty list, or a first row with a blank first cell, means nothing to cancel.
                ' Exit Sub here still runs the Finally block, which restarts the pause stopwatch,
                ' but skips the EnabledDisable(True) after End Try.
                If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).SubItems(0).Text = "" Then
                    MessageBox_Show(Me, "There are no orders to cancel", Me.Text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' With mintPausePeriod 3000, a call 1200 ms after the previous one finished sets
                ' the flag and nothing is sent; the stopwatch is then reset and restarted in
                ' Finally, so the window starts again from this call.
                If mobjPauseCancellAllStopWatch.IsRunning AndAlso mobjPauseCancellAllStopWatch.ElapsedMilliseconds < mintPausePeriod Then
                    mblnPauseCancelAllOrderNew = True
                Else
                    mblnPauseCancelAllOrderNew = False
                End If
                mobjPauseCancellAllStopWatch.Stop()
                mobjPauseCancellAllStopWatch.Reset()

                Dim pintSelectedButtonIndex As Integer = 256

                If Not gblnOADefFocusNo Then pintSelectedButtonIndex = 0
                If ctlInheritedList.GetItemCount > 0 AndAlso Not mblnPauseCancelAllOrderNew Then

                    Dim iOEid As Int16 = -999
                    Dim iInternalRefno As Int16 = -999
                    Dim iChkDelExch As Int16 = -999
                    Dim iTemp As Int16 = -999
                    Dim stData As String
                    Dim blnOrderSent As Boolean = False
                    Dim i As Integer
                    Dim j As Integer

                    Me.Cursor = Cursors.WaitCursor

                    'Check for Diabling Confirmation PopUp
                    If Not gblnDisableConfirmationPopUp Then
                        If MessageBox.Show(Me, "Are you sure you want to Cancel All Orders?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, pintSelectedButtonIndex) = Windows.Forms.DialogResult.No Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If


                    btnDeleteAll.Tag = "CANCELALL".ToUpper()
                    iInternalRefno = -999
                    iChkDelExch = -999
                    iTemp = -999
                    iOEid = ctlInheritedList.GetColumnIndex("OEID")
                    iInternalRefno = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                    iChkDelExch = ctlInheritedList.GetColumnIndex("Exch")
                    iTemp = ctlInheritedList.GetColumnIndex("Market")

                    If iOEid <> -999 Then
                        'To avoid the only websites web name parameter limit of 100.
                        Dim intTotalItems As Integer = ctlInheritedList.GetItemCount() - 1
                        Dim ShtNoOder As Short = 0
                        ' "/" is floating division, and assigning to Short rounds to the nearest
                        ' value with ties to even: a last index of 250 gives 3.5, stored as 4.
                        If intTotalItems > 100 Then
                            ShtNoOder = intTotalItems / 100 + 1
                        Else
                            ShtNoOder = 1
                        End If

                        ' ShtNoOder+5 slots hold the OEID chunks followed by the trans code and
                        ' destination pairs.
                        Dim arrNames(ShtNoOder + 4) As String
                        Dim arrValues(ShtNoOder + 4) As String

                        Dim intCntr As Short = 0
                        Dim sbmultiOeids As New System.Text.StringBuilder

                        If Not cboStatus.Text.Trim.ToUpper = "Unsent Orders".Trim.ToUpper Then 'to skip when unset oders are selected for cancellation
                            Dim strRemarks As String = ""  ''Code addition for cancel order through tcp
                            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                                If iOEid <> -999 AndAlso iInternalRefno <> -999 AndAlso iChkDelExch <> -999 AndAlso iTemp <> -999 Then
                                    ' Every row's OEID is appended, blank ones included, so a
                                    ' blank middle row gives "101,,103,".
                                    For i = 0 To intTotalItems
                                        strRemarks = strRemarks & ctlInheritedList.GetItemAt(i, iOEid).Trim & ","
                                    Next

                                    ''Code addition for cancel order through tcp
                                    If sentCancelOrdOverTcp(strRemarks, "") Then
                                        blnOrderSent = True
                                        strRemarks = ""
                                    End If
                                Else
                                    blnOrderSent = False
                                End If
                            End If

                            'SEND THROUGH HTTP 
                            If Not blnOrderSent AndAlso String.IsNullOrEmpty(strRemarks) Then
                                For i = 0 To intTotalItems
                                    ' Blank OEIDs are skipped and logged. A chunk closes at each
                                    ' row index that is a positive multiple of 100, so OEID0 holds
                                    ' rows 0 to 100 and later chunks up to 100 rows each, each
                                    ' with its trailing comma.
                                    If ctlInheritedList.GetItemAt(i, iOEid).Trim.Length() > 0 Then
                                        sbmultiOeids.Append(ctlInheritedList.GetItemAt(i, iOEid)).Append(",")
                                        If i <> 0 Then
                                            If (i Mod 100 = 0) Then
                                                arrNames(intCntr) = "OEID" & intCntr
                                                arrValues(intCntr) = sbmultiOeids.ToString()
                                                sbmultiOeids.Length = 0
                                                intCntr += 1
                                            End If
                                        End If
                                    Else
                                        Logger.WriteLog("Error in CancelALL. OEID Missing ")
                                    End If
                                Next
                                ' OEIDs left after the last multiple of 100 form the final chunk
                                ' at intCntr, and the trans code and destination follow at
                                ' intCntr+1 and intCntr+2.
                                If sbmultiOeids.Length > 0 Then
                                    arrNames(intCntr) = "OEID" & intCntr
                                    arrValues(intCntr) = sbmultiOeids.ToString()
                                End If
                                arrNames(intCntr + 1) = OE_TRANSCODE
                                arrValues(intCntr + 1) = ORDER_CANCELLATION_TRANSCODE
                                arrNames(intCntr + 2) = "OEDestination"
                                arrValues(intCntr + 2) = "1"

                                'Disable Btn
                                EnabledDisable(False)

                                ' No selected status counts as index 1, as in CancelOrderNew.
                                j = cboStatus.SelectedIndex
                                If j = -1 Then j = 1

                                ' A status value of 5 sends the request with command type
                                ' CANCELALL through GetDataByCallingServlet, other statuses
                                ' through GetDataFromServer; neither reply is read, and
                                ' blnOrderSent is set either way.
                                If CDbl(mStrStatus(j, 0)) = 5 Then
                                    'Following line will pass parameter commandtype "CANCELALL" to server
                                    GetDataByCallingServlet(SERVLET_NAME_DELETE_ORDER, arrNames, arrValues, False, "CANCELALL", "")
                                Else
                                    GetDataFromServer(SERVLET_NAME_DELETE_ORDER, arrNames, arrValues, False, Nothing, False, "")
                                End If
                                blnOrderSent = True
                            End If

                            ' Only a failed TCP send gets here, since the chunked path sets
                            ' blnOrderSent. The arrays are reallocated to six slots, and the whole
                            ' list minus its trailing comma goes as the single OE_ID parameter.
                            If Not blnOrderSent OrElse Not String.IsNullOrEmpty(strRemarks) Then
                                If Not String.IsNullOrEmpty(strRemarks) AndAlso strRemarks.LastIndexOf(",") <> 0 Then
                                    strRemarks = strRemarks.Remove(strRemarks.Length - 1, 1)
                                End If
                                ReDim arrNames(5)
                                ReDim arrValues(5)
                                arrNames(0) = OE_ID
                                arrValues(0) = strRemarks
                                arrNames(1) = OE_TRANSCODE
                                arrValues(1) = ORDER_CANCELLATION_TRANSCODE
                                arrNames(2) = "OEDestination"
                                arrValues(2) = "1"

                                If gblnSendOrderOverInteractiveIP Then
                                    stData = GetDataFromInteractiveServer(SERVLET_NAME_DELETE_ORDER, arrNames, arrValues, False, Nothing, False, "")
                                Else
                                    stData = GetDataFromServer(SERVLET_NAME_DELETE_ORDER, arrNames, arrValues, False, Nothing, False, "")
                                End If
                            End If

                        Else 'to cancel the unsent Orders
                            mstrUnsentOrdersValueParameters(0) = SelectedNodes(True) 'Its comma separated values
                            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                            ' The unsent cancel request goes through GetDataFromServer and then
                            ' again through GetDataByCallingServlet with command type
                            ' CANCELUNSEND.
                            stData = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")

                            GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, "CANCELUNSEND", "", "")
                        End If

                        'code addition for cancel order through tcp
                        If gblnShowOrderSent Then
                            ' Shown after any path in this block, whether sent over TCP or HTTP or
                            ' for unsent orders.
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Orders Sent To Exchange For Cancellation. Time " & Date.Now.ToString(), "")
                        End If
                    End If

                End If

            Catch exc As Exception
            End Try
        Finally
            ' Runs on every exit, including the early Exit Subs, so each call starts a new pause
            ' window measured from its own end.
            mobjPauseCancellAllStopWatch.Start()
            ' This value is replaced by the stopwatch check at the start of the next call.
            mblnPauseCancelAllOrderNew = True
        End Try

        'Disable Btn
        EnabledDisable(True)
        ' Reached only when the method did not leave through Exit Sub; those exits reset the
        ' cursor themselves.
        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
