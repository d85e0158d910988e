' Lets the user modify orders picked in the order book list, either as a group or one at a time.
' When several rows are picked, they must all share one exchange, market, symbol and token. One
' new price is then taken from a dialog and sent, either over the interactive TCP socket or to the
' edit-order servlet. When one row is picked, the code either builds a cash or derivatives order
' object from the visible columns and opens it in the fast order panel or a floating order form,
' or raises EditOrderEvent with the row's order id. Column positions come from the form's
' mint*Index fields or GetColumnIndex, and -999 marks a column that is not shown. Entry windows
' are shared through global form references.
Imports System.Drawing.Text
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms
Imports System.Collections
Imports System.Collections.Generic
Imports System.Web
Imports Utilities
Imports RecordSplitter
Imports GUI
Imports Constants
Imports OrderEntry
Imports Infrastructure
Imports Constants.General

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Gets the rows to act on and branches by how many there are: zero shows a message, several go
    ''' through the multi-order modify dialog, and one opens an entry form or raises EditOrderEvent.
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)
        Dim lstSelectedItemsCountInList As Integer
        Dim litmSelItem As ListViewItem = Nothing
        Dim blnMultiOrdModified As Boolean = False
        Dim lstSelectedItemsInList As System.Collections.IList
        Dim lstrParams(5) As String
        Dim lstrValues(5) As String
        Dim strData As String = Nothing

        ' A list with checkboxes acts on the checked rows; otherwise it acts on the highlighted
        ' selection. litmSelItem is always the first row of whichever collection is used.
        If ctlInheritedList.CheckBoxes Then
            lstSelectedItemsCountInList = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then litmSelItem = ctlInheritedList.CheckedItems(0)
            lstSelectedItemsInList = ctlInheritedList.CheckedItems
        Else
            lstSelectedItemsCountInList = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then litmSelItem = ctlInheritedList.SelectedItems(0)
            lstSelectedItemsInList = ctlInheritedList.SelectedItems
        End If

        ' If nothing is picked but the list has rows, the first row is selected and the call is
        ' treated as a single-row edit. So a non-empty list never reaches the "Please Select"
        ' message.
        If lstSelectedItemsCountInList = 0 Then
            If ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
                litmSelItem = ctlInheritedList.Items(0)
                lstSelectedItemsCountInList = 1
            End If
        End If

        ' Looked up once here because the single-row path uses it for OrderRemarks and, on NCDEX,
        ' as the order number.
        Dim lintRefNoInd As Integer = ctlInheritedList.GetColumnIndex("Internal Ref. No.")

        If lstSelectedItemsCountInList = 0 Then
            MessageBox_Show(Me, "Please Select an Order/Auction to modify", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        ElseIf lstSelectedItemsCountInList > 1 Then
            ' The confirmation can be turned off globally; answering anything but Yes cancels
            ' before any column lookup or network call.
            If Not gblnDisableConfirmationPopUp Then
                If MessageBox_Show(Me, "Are you sure you want to Modify selected Orders ?", _
                    gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            ' Each index starts at -999, the value GetColumnIndex gives when a column is not
            ' shown, so the checks below can tell which columns are missing.
            Dim lshtScriIndx As Int16 = -999
            Dim lshtExchIndx As Int16 = -999
            Dim lshtMktIndx As Int16 = -999
            Dim lshtTokenIndx As Int16 = -999
            Dim lshtOrdIdIndx As Int16 = -999
            Dim lshtInternalRefNo As Int16 = -999

            lshtExchIndx = ctlInheritedList.GetColumnIndex("Exch")
            lshtMktIndx = ctlInheritedList.GetColumnIndex("Market")
            lshtTokenIndx = ctlInheritedList.GetColumnIndex("OEToken")
            lshtOrdIdIndx = ctlInheritedList.GetColumnIndex("OEID")
            lshtInternalRefNo = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
            lshtExchIndx = ctlInheritedList.GetColumnIndex("Exch")

            Dim strScriToSend As String = ""
            Dim strScriptotals As String = ""

            Dim strCurScript As String = ""

            lshtScriIndx = ctlInheritedList.GetColumnIndex(SearchConstants.PARAMSYMBOL)

            ' The dialog title is built from the first picked row as "Exch Market Symbol", for
            ' example "X Y ABC". It needs all four columns; without them the method stops before
            ' the dialog is created.
            If lshtScriIndx <> -999 AndAlso lshtExchIndx <> -999 AndAlso lshtMktIndx <> -999 AndAlso lshtTokenIndx <> -999 Then
                strScriToSend = litmSelItem.SubItems(lshtExchIndx).Text.Trim
                strScriToSend = strScriToSend & " "
                strScriToSend = strScriToSend & litmSelItem.SubItems(lshtMktIndx).Text.Trim
                strScriToSend = strScriToSend & " "
                strScriToSend = strScriToSend & litmSelItem.SubItems(lshtScriIndx).Text.Trim
            Else
                MessageBox_Show(Me, "Kindly make sure ""Exch, Market, OEToken columns\\"" are selected in OrderBook ", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim frmMultiOrdModify As New frmMultiOrderModify

            frmMultiOrdModify.SetTitle = strScriToSend

            Dim lshtColIndex As Int16 = -999

            Dim lstrExchId As String = ""
            Dim lstrOrdrType As String = ""
            Dim lstrPrice As String = ""
            ' The wait cursor is reset to Default on every exit from here on, both at the end of
            ' this branch and before each early Exit Sub.
            Me.Cursor = Cursors.WaitCursor
            'multi order entry- sending for all switching accounts

            If cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then
                Dim strORDIDto As String = ""
                ' The TCP route is used only when order-over-TCP is enabled and the shared socket
                ' exists and reports a connection. Every other case goes through the servlet route
                ' in the Else branch.
                If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                    'Sending Modify orders over TCP

                    Dim lblnExistModResulttoSendTCP As Boolean = True
                    Dim strOldScriygptoSendTCP As String = ""

                    ' This branch also needs the OEID and Internal Ref. No. columns. Without them
                    ' nothing is sent and no message is shown.
                    If lshtOrdIdIndx <> -999 AndAlso lshtInternalRefNo <> -999 AndAlso lshtExchIndx <> -999 AndAlso lshtMktIndx <> -999 Then

                        ' For each picked row, the order id is appended with a trailing comma, and
                        ' a key "exch,market,symbol,token" is built. lstrExchId and lstrOrdrType
                        ' are overwritten on each row, so the values sent are those of the last
                        ' row. Because every key must match, they are the same for all rows.
                        For Each lEditedItemTCP As ListViewItem In lstSelectedItemsInList
                            strORDIDto = strORDIDto & lEditedItemTCP.SubItems(lshtOrdIdIndx).Text.Trim & ","

                            lstrExchId = gobjUtilityEMS.GetExchangeId(lEditedItemTCP.SubItems(lshtExchIndx).Text.Trim)

                            strOldScriygptoSendTCP = lEditedItemTCP.SubItems(lshtExchIndx).Text.Trim
                            strOldScriygptoSendTCP = strOldScriygptoSendTCP & ","
                            lstrOrdrType = gobjUtilityEMS.GetMarketId(lEditedItemTCP.SubItems(lshtMktIndx).Text.Trim)

                            strOldScriygptoSendTCP = strOldScriygptoSendTCP & lEditedItemTCP.SubItems(lshtMktIndx).Text.Trim
                            strOldScriygptoSendTCP = strOldScriygptoSendTCP & ","
                            strOldScriygptoSendTCP = strOldScriygptoSendTCP & lEditedItemTCP.SubItems(lshtScriIndx).Text.Trim
                            strOldScriygptoSendTCP = strOldScriygptoSendTCP & ","
                            strOldScriygptoSendTCP = strOldScriygptoSendTCP & lEditedItemTCP.SubItems(lshtTokenIndx).Text.Trim


                            ' Each row's key is compared with the previous row's. The first
                            ' difference aborts with a message, so a group modify only ever covers
                            ' a single scrip. Example: keys "A,B,S,10" then "A,B,S,11" stop at the
                            ' second row.
                            If Not strScriptotals.Trim = "" Then
                                If Not strOldScriygptoSendTCP.Trim = strScriptotals Then
                                    MessageBox_Show(Me, "Multiple Order Modification allowed only for Orders of same Scrip.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If

                            strScriptotals = strOldScriygptoSendTCP

                        Next

                        ' Only the price from the dialog is sent; any result other than OK sends
                        ' nothing.
                        If frmMultiOrdModify.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            lstrPrice = frmMultiOrdModify.Price

                            ' Drops the trailing comma, so ids 101 and 102 collected as "101,102,"
                            ' go out as "101,102".
                            If Not String.IsNullOrEmpty(strORDIDto) AndAlso strORDIDto.LastIndexOf(",") <> 0 Then
                                strORDIDto = strORDIDto.Remove(strORDIDto.Length - 1, 1)
                            End If
                            ' A true result sets blnMultiOrdModified. That flag, together with
                            ' strData staying Nothing on this route, keeps the response handling
                            ' below from running.
                            If sentModifyOrdOverTcp(strORDIDto, "", lstrPrice, lstrExchId, lstrOrdrType) = True Then 'pass dummy value in quantity
                                blnMultiOrdModified = True
                                strORDIDto = ""
                            End If
                        End If
                    Else
                        blnMultiOrdModified = False
                    End If

                Else


                    If blnMultiOrdModified AndAlso String.IsNullOrEmpty(strORDIDto) Then Exit Sub

                    Dim lblnExistModResulttoSend As Boolean = True
                    Dim strOldScriygptoSend As String = ""

                    ' The servlet route needs the same columns as the TCP route. If any is
                    ' missing, the dialog is disposed and the method returns at once.
                    If lshtOrdIdIndx <> -999 AndAlso lshtInternalRefNo <> -999 AndAlso lshtExchIndx <> -999 AndAlso lshtMktIndx <> -999 Then

                        ' Builds the same comma-joined id list and enforces the same single-scrip
                        ' rule as the TCP loop above.
                        For Each lEditedItem As ListViewItem In lstSelectedItemsInList
                            strORDIDto = strORDIDto & lEditedItem.SubItems(lshtOrdIdIndx).Text.Trim & ","

                            strOldScriygptoSend = lEditedItem.SubItems(lshtExchIndx).Text.Trim
                            strOldScriygptoSend = strOldScriygptoSend & ","
                            strOldScriygptoSend = strOldScriygptoSend & lEditedItem.SubItems(lshtMktIndx).Text.Trim
                            strOldScriygptoSend = strOldScriygptoSend & ","
                            strOldScriygptoSend = strOldScriygptoSend & lEditedItem.SubItems(lshtScriIndx).Text.Trim
                            strOldScriygptoSend = strOldScriygptoSend & ","
                            strOldScriygptoSend = strOldScriygptoSend & lEditedItem.SubItems(lshtTokenIndx).Text.Trim


                            If Not strScriptotals.Trim = "" Then
                                If Not strOldScriygptoSend.Trim = strScriptotals Then
                                    MessageBox_Show(Me, "Multiple Order Modification allowed only for Orders of same Scrip.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If

                            strScriptotals = strOldScriygptoSend


                        Next
                    Else
                        blnMultiOrdModified = False
                        Me.Cursor = Cursors.Default
                        frmMultiOrdModify.Dispose()
                        Exit Sub
                    End If

                    ' On OK, the request carries four parameters: the joined ids, the modification
                    ' transaction code, destination "1" and the new price.
                    If frmMultiOrdModify.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        lstrPrice = frmMultiOrdModify.Price

                        If Not String.IsNullOrEmpty(strORDIDto) AndAlso strORDIDto.LastIndexOf(",") <> 0 Then
                            strORDIDto = strORDIDto.Remove(strORDIDto.Length - 1, 1)
                        End If

                        lstrParams(0) = Orders.OE_ID
                        lstrValues(0) = strORDIDto
                        lstrParams(1) = Orders.OE_TRANSCODE
                        lstrValues(1) = Orders.ORDER_MODIFICATION_TRANSCODE
                        lstrParams(2) = "OEDestination" ' sending output to Bsx
                        lstrValues(2) = "1"
                        lstrParams(3) = "OEPrice"
                        lstrValues(3) = lstrPrice

                        ' The same servlet name and parameters go either to the interactive server
                        ' or to the regular server, chosen by a global setting. The reply text
                        ' lands in strData for the check below.
                        If gblnSendOrderOverInteractiveIP Then
                            strData = GetDataFromInteractiveServer(Orders.SERVLET_NAME_EDIT_ORDER, lstrParams, _
                            lstrValues, False, Nothing, False, "")
                        Else
                            strData = GetDataFromServer(Orders.SERVLET_NAME_EDIT_ORDER, lstrParams, _
                            lstrValues, False, Nothing, False, "")

                        End If


                    End If
                End If

                ' Runs only for the servlet route. The first field of the first record decides
                ' success. On failure, the second field is shown as the message.
                If Not blnMultiOrdModified AndAlso Not String.IsNullOrEmpty(strData) Then
                    Dim lobjRecordHelperobj As New RecordHelper(strData)
                    If lobjRecordHelperobj.getField(0, 0) = SUCCESS_FLAG Then
                        ' The broadcast flag is "1" when the current Buy/Sell value is BUY, "2"
                        ' for any other value, and empty when GetValue returns Nothing.
                        If gblnShowOrderSent Then
                            Dim lstrBuySell As Object
                            lstrBuySell = Me.GetValue("Buy/Sell")

                            If Not lstrBuySell Is Nothing Then
                                If CStr(lstrBuySell).Trim.ToUpper = "BUY" Then
                                    gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Modification.", "1")
                                Else
                                    gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Modification.", "2")
                                End If
                            Else
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Modification.", "")
                            End If
                        End If

                        Try
                            ' With no status picked (-1), the status table is read at row 1.
                            Dim intIndex As Integer = cboStatus.SelectedIndex
                            If (intIndex = -1) Then
                                intIndex = 1
                            End If
                            ' A bare "0~" reply is rewritten to "0|" so the split on "|" below
                            ' gives a first element to compare against SUCCESS_FLAG.
                            If Not strData Is Nothing AndAlso strData.Trim.Length > 0 AndAlso strData.Trim = "0~" Then
                                strData = "0|"
                            End If
                            Dim lData() As String = strData.Split("|"c)

                            If lData(0) <> SUCCESS_FLAG Then
                                MessageBox_Show(Me, lData(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            Else
                                ' The list is refreshed and the success time broadcast only when
                                ' the status table entry for the current status has 5 in its first
                                ' column. Any exception here is only written to the log.
                                If mStrStatus(intIndex, 0) = 5 Then
                                    gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Modified. Time " & DateTime.Now.ToString, "")
                                    ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
                                End If
                            End If

                        Catch e As Exception
                            Logger.WriteLog(" Exception" & e.Message)
                        End Try

                        Me.Cursor = Cursors.Default

                    Else
                        ' Shows the error text from the second field of the reply.
                        MessageBox_Show(Me, lobjRecordHelperobj.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                End If
            End If
            frmMultiOrdModify.Dispose()
            Me.Cursor = Cursors.Default
        ElseIf lstSelectedItemsCountInList = 1 Then

            Dim lstrMarketId As String = ""
            Dim lintToken As Integer
            Dim lstrBktype As String
            Dim lintOrdModAllowToSend As Integer = 0
            lintToken = 0

            ' Market and token are read only to decide below whether this form builds the order
            ' itself or hands the edit off through EditOrderEvent. The token text is converted to
            ' Integer implicitly.
            If mintMarketIndex <> -999 Then
                lstrMarketId = litmSelItem.SubItems(mintMarketIndex).Text.Trim
            End If
            lstrBktype = ""
            If mintTokenIndex <> -999 Then
                lintToken = litmSelItem.SubItems(mintTokenIndex).Text.Trim
            End If

            ' For the five listed markets, hand-off happens only when the book type column text is
            ' "7", "15", "16" or empty; any other text is built here. Any other market always
            ' hands off. Example: equity market with book type "1" gives 0 and opens a local form.
            If lstrMarketId = Constants.General.MKT_EQUITY OrElse lstrMarketId = Constants.General.MKT_EGR OrElse
                        lstrMarketId = Constants.General.MKT_DERIVATIVE OrElse lstrMarketId = Constants.General.MKT_CURRENCY OrElse
                         lstrMarketId = Constants.General.MKT_COMMODITIES Then
                If mintBookTypeIndex <> -999 Then
                    lstrBktype = litmSelItem.SubItems(mintBookTypeIndex).Text.Trim
                End If

                If lstrBktype.Trim = "7" OrElse lstrBktype.Trim = "15" OrElse
                                lstrBktype.Trim = "16" OrElse lstrBktype.Trim = "" Then
                    lintOrdModAllowToSend = 1
                Else
                    lintOrdModAllowToSend = 0
                End If
            Else
                lintOrdModAllowToSend = 1

            End If

            ' A token above 50000000 always hands off, whatever the market and book type. For
            ' example, token 50000001 raises EditOrderEvent.
            If lintToken > 50000000 Then
                lintOrdModAllowToSend = 1

            End If
            If lintOrdModAllowToSend = 0 Then
                ' Equity and EGR rows get a CashOrderInfo and every other market a
                ' DerivativesOrderInfo. lobjOrderInfo points at the same object, so shared fields
                ' set through it apply to the typed object filled below.
                Dim lobjOrderInfo As New OrderInfo
                '' We are creating different object for Derivatives and Cash Equity Orders

                Dim lobjDerivativesOrderInfo As DerivativesOrderInfo = Nothing
                Dim lobjCashOrderInfo As CashOrderInfo = Nothing

                If lstrMarketId = Constants.General.MKT_EQUITY OrElse lstrMarketId = Constants.General.MKT_EGR Then
                    lobjCashOrderInfo = New CashOrderInfo
                    lobjOrderInfo = lobjCashOrderInfo
                Else
                    lobjDerivativesOrderInfo = New DerivativesOrderInfo
                    lobjOrderInfo = lobjDerivativesOrderInfo
                End If

                ' Each field is copied only when its column is shown; a hidden column leaves the
                ' property at its default.
                If mintExchangeIndex <> -999 Then
                    lobjOrderInfo.Exchange = litmSelItem.SubItems(mintExchangeIndex).Text.Trim
                End If
                If mintMarketIndex <> -999 Then
                    lobjOrderInfo.Market = litmSelItem.SubItems(mintMarketIndex).Text.Trim
                End If
                If mintExOrderNoIndex <> -999 Then
                    lobjOrderInfo.OrderNumber = litmSelItem.SubItems(mintExOrderNoIndex).Text.Trim
                End If

                If mintOrderIDIndex <> -999 Then
                    lobjOrderInfo.OrderId = litmSelItem.SubItems(mintOrderIDIndex).Text.Trim
                End If

                ' These three fixed values are set for every single-row modify that this form
                ' builds itself.
                lobjOrderInfo.TransactionCode = "2040"
                lobjOrderInfo.RowState = "1"
                lobjOrderInfo.Source = "1"
                If lintRefNoInd <> -999 Then
                    lobjOrderInfo.OrderRemarks = litmSelItem.SubItems(lintRefNoInd).Text.Trim
                    ' On NCDEX, the internal reference number replaces the exchange order number
                    ' read above.
                    If lobjOrderInfo.Exchange = EX_NCDEX Then
                        lobjOrderInfo.OrderNumber = litmSelItem.SubItems(lintRefNoInd).Text.Trim
                    End If
                End If

                ' This test uses the same Market text that chose the concrete type above, so
                ' lobjDerivativesOrderInfo is always set inside this branch and lobjCashOrderInfo
                ' in the Else.
                If lobjOrderInfo.Market <> Constants.General.MKT_EQUITY AndAlso
                        lobjOrderInfo.Market <> Constants.General.MKT_EGR Then

                    lobjDerivativesOrderInfo.Segment = "0"
                    If mintInstrumentIndex <> -999 Then
                        lobjDerivativesOrderInfo.InstrumentName = litmSelItem.SubItems(mintInstrumentIndex).Text.Trim
                    End If
                    If mintTokenIndex <> -999 Then
                        lobjDerivativesOrderInfo.Token = litmSelItem.SubItems(mintTokenIndex).Text.Trim
                    End If
                    If mintExpDateIndex <> -999 Then
                        lobjDerivativesOrderInfo.ExpiryDate = litmSelItem.SubItems(mintExpDateIndex).Text.Trim
                    End If
                    ' A strike price equal to 0 is stored as -1; any other value is kept. So "0"
                    ' becomes -1 and "1500" becomes 1500.
                    If mintStrkPrcIndex <> -999 Then
                        If litmSelItem.SubItems(mintStrkPrcIndex).Text.Trim <> 0 Then
                            lobjDerivativesOrderInfo.StrikePrice = litmSelItem.SubItems(mintStrkPrcIndex).Text.Trim
                        Else
                            lobjDerivativesOrderInfo.StrikePrice = -1
                        End If
                    End If
                    If mintOptTypeIndex <> -999 Then
                        lobjDerivativesOrderInfo.OptionType = litmSelItem.SubItems(mintOptTypeIndex).Text.Trim
                    End If

                    If mintPendingQtyColumnIndex <> -999 Then
                        lobjDerivativesOrderInfo.Volume = litmSelItem.SubItems(mintPendingQtyColumnIndex).Text.Trim
                    End If

                    If mintDQtyIndex <> -999 Then
                        lobjDerivativesOrderInfo.DisclosedVolume = litmSelItem.SubItems(mintDQtyIndex).Text.Trim
                    End If

                    If mintUseRetenIndex <> -999 Then
                        lobjDerivativesOrderInfo.OrderRetentionStatus = litmSelItem.SubItems(mintUseRetenIndex).Text.Trim
                    End If

                    If mintPriceIndex <> -999 Then
                        lobjDerivativesOrderInfo.Price = litmSelItem.SubItems(mintPriceIndex).Text.Trim
                    End If
                    If mintDQtyIndex <> -999 Then
                        lobjDerivativesOrderInfo.DisclosedVolume = litmSelItem.SubItems(mintDQtyIndex).Text.Trim
                    End If

                    If mintTriggerPrgIndex <> -999 Then
                        lobjDerivativesOrderInfo.TriggerPrice = litmSelItem.SubItems(mintTriggerPrgIndex).Text.Trim
                    End If

                    ' The client type starts from the CAClass column.
                    Dim lshtColNo As Integer = -999
                    lshtColNo = ctlInheritedList.GetColumnIndex("CAClass")

                    If lshtColNo <> -999 Then
                        lobjDerivativesOrderInfo.ClientType = litmSelItem.SubItems(lshtColNo).Text.Trim
                    End If

                    Dim lshtClientType As Integer = -999
                    lshtClientType = ctlInheritedList.GetColumnIndex("Pro cli")
                    ' Except on ZALVITRO, a "PRO" value in the Pro cli column overrides the client
                    ' type to OWN.
                    If Not lobjOrderInfo.Exchange = EX_ZALVITRO Then
                        If lshtClientType <> -999 Then
                            If litmSelItem.SubItems(lshtClientType).Text.Trim.ToUpper = "PRO" Then
                                lobjDerivativesOrderInfo.ClientType = "OWN"
                            End If
                        End If
                    End If

                    If mintClientIdIndex <> -999 Then
                        lobjDerivativesOrderInfo.BackOfficeId = litmSelItem.SubItems(mintClientIdIndex).Text.Trim
                    End If
                    ' Any client type other than OWN or INST becomes CLIENT, unless the back
                    ' office id just read is "BROKER". Example: CAClass empty, Pro cli "CLI",
                    ' client id "A1" gives CLIENT.
                    If (lobjDerivativesOrderInfo.ClientType <> "OWN" AndAlso lobjDerivativesOrderInfo.ClientType <> "INST") Then
                        If (lobjDerivativesOrderInfo.BackOfficeId <> "BROKER") Then
                            lobjDerivativesOrderInfo.ClientType = "CLIENT"
                        End If
                    End If

                    ' The book type text is mapped to an order type id, and the same id is used
                    ' for BookType.
                    If mintBookTypeIndex <> -999 Then
                        lobjDerivativesOrderInfo.OrderType = GetOrderTypeId(litmSelItem.SubItems(mintBookTypeIndex).Text.Trim)
                        lobjDerivativesOrderInfo.BookType = lobjDerivativesOrderInfo.OrderType
                    End If
                    If mintUsrRmksIndex <> -999 Then
                        lobjDerivativesOrderInfo.UserRemarks = litmSelItem.SubItems(mintUsrRmksIndex).Text.Trim
                    End If
                    ' Good-till-date is stored as whole seconds from a base date. The base is
                    ' 1980-01-01, or 1970-01-01 when the exchange id is the MCX or DGCX value.
                    ' Example: "1980-01-02" on a 1980 base gives 86400. An empty cell leaves the
                    ' property unset.
                    If mintGTDIndex <> -999 Then
                        Dim strGTT As String
                        Dim strtdt As String

                        strGTT = litmSelItem.SubItems(mintGTDIndex).Text.Trim
                        strtdt = "1980-01-01"

                        If gobjUtilityEMS.GetExchangeId(lobjDerivativesOrderInfo.Exchange) = Constants.General.EX_MCX_VALUE OrElse
                             gobjUtilityEMS.GetExchangeId(lobjDerivativesOrderInfo.Exchange) = Constants.General.EX_DGCX_VALUE Then
                            strtdt = "1970-01-01"
                        End If
                        If Not strGTT.Trim = "" Then
                            lobjDerivativesOrderInfo.GoodTillDate = DateDiff(DateInterval.Second, CDate(strtdt), CDate(strGTT))
                        End If
                    End If
                    If mintBuySellIndex <> -999 Then
                        lobjDerivativesOrderInfo.BuySellIndicator = litmSelItem.SubItems(mintBuySellIndex).Text.ToUpper.Trim
                    End If
                    If mintUserAdminIndex <> -999 Then
                        lobjDerivativesOrderInfo.UserId = litmSelItem.SubItems(mintUserAdminIndex).Text.Trim
                    End If

                    If mintClientIdIndex <> -999 Then
                        lobjDerivativesOrderInfo.LoginId = litmSelItem.SubItems(mintClientIdIndex).Text.Trim
                    End If

                    ' An OWN client type marks the order as proprietary and forces the back office
                    ' id to BROKER, overriding the client id column.
                    If lobjDerivativesOrderInfo.ClientType = Constants.General.OWN.ToUpper Then
                        lobjDerivativesOrderInfo.ProClientIndicator = True
                        lobjDerivativesOrderInfo.BackOfficeId = "BROKER"
                    Else
                        lobjDerivativesOrderInfo.ProClientIndicator = False
                    End If
                    If mintCPCodeIndex <> -999 Then
                        lobjDerivativesOrderInfo.ParticipantCode = litmSelItem.SubItems(mintCPCodeIndex).Text.Trim
                    End If

                    ' The contract is looked up only when exchange and market are known and the
                    ' token is positive. Both ids are parsed as integers from the utility's
                    ' exchange and market ids.
                    If lobjDerivativesOrderInfo.Exchange <> "" AndAlso
                        lobjDerivativesOrderInfo.Market <> "" AndAlso lobjDerivativesOrderInfo.Token > 0 Then
                        lobjDerivativesOrderInfo.ContractInfo = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange)), _
                        lobjDerivativesOrderInfo.Token, Integer.Parse(gobjUtilityEMS.GetMarketId(lobjOrderInfo.Market)))
                    End If

                    If mintSymbolIndex <> -999 Then
                        lobjDerivativesOrderInfo.Symbol = litmSelItem.SubItems(mintSymbolIndex).Text.Trim
                    End If

                    ' A found contract's symbol replaces the one read from the Symbol column.
                    If Not lobjDerivativesOrderInfo.ContractInfo Is Nothing Then
                        'When symbol field is not selected from Column option for Multileg order, it pick instrument name.
                        lobjDerivativesOrderInfo.Symbol = lobjDerivativesOrderInfo.ContractInfo.Symbol
                    End If
                    ' Delivery is True only when the column text is CNC, compared
                    ' case-insensitively.
                    If mintDelvIndex <> -999 Then
                        If litmSelItem.SubItems(mintDelvIndex).Text.ToUpper.Trim = "CNC" Then
                            lobjDerivativesOrderInfo.Delivery = True
                        Else
                            lobjDerivativesOrderInfo.Delivery = False
                        End If
                    End If
                    ' The logged-in user is always recorded as the admin user, on both the
                    ' derivatives and cash paths.
                    lobjDerivativesOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId

                Else    ''cash order

                    If mintSymbolIndex <> -999 Then
                        lobjCashOrderInfo.Symbol = litmSelItem.SubItems(mintSymbolIndex).Text.Trim
                    End If

                    If mintTokenIndex <> -999 Then
                        lobjCashOrderInfo.Token = litmSelItem.SubItems(mintTokenIndex).Text.Trim
                    End If

                    If mintPendingQtyColumnIndex <> -999 Then
                        lobjCashOrderInfo.Volume = litmSelItem.SubItems(mintPendingQtyColumnIndex).Text.Trim
                    End If
                    If mintDQtyIndex <> -999 Then
                        lobjCashOrderInfo.DisclosedVolume = litmSelItem.SubItems(mintDQtyIndex).Text.Trim
                    End If
                    ' The Use Retn index is looked up again here and written back into the form's
                    ' field, so later code sees this value.
                    mintUseRetenIndex = ctlInheritedList.GetColumnIndex("Use Retn")
                    If mintUseRetenIndex <> -999 Then
                        lobjCashOrderInfo.OrderRetentionStatus = litmSelItem.SubItems(mintUseRetenIndex).Text.Trim
                    End If

                    If mintPriceIndex <> -999 Then
                        lobjCashOrderInfo.Price = litmSelItem.SubItems(mintPriceIndex).Text.Trim
                    End If

                    If mintTriggerPrgIndex <> -999 Then
                        lobjCashOrderInfo.TriggerPrice = litmSelItem.SubItems(mintTriggerPrgIndex).Text.Trim
                    End If
                    If mintClientIdIndex <> -999 Then
                        lobjCashOrderInfo.BackOfficeId = litmSelItem.SubItems(mintClientIdIndex).Text.Trim
                    End If
                    If mintBookTypeIndex <> -999 Then
                        lobjCashOrderInfo.OrderType = GetOrderTypeId(litmSelItem.SubItems(mintBookTypeIndex).Text.Trim)
                        lobjCashOrderInfo.BookType = lobjCashOrderInfo.OrderType

                        'Block Deal
                        Dim lintAuctionOrderNumberInd As Int32 = ctlInheritedList.GetColumnIndex("OEID")
                        ' The OEID text is parsed as an integer, or 0 when the column is hidden.
                        ' Block deal is set only when that number is positive and the mapped book
                        ' type is "BLOCK DEAL".
                        Dim lintexOrdeNo As Int32 = If(lintAuctionOrderNumberInd <> -999, CInt(litmSelItem.SubItems(lintAuctionOrderNumberInd).Text.Trim), 0)

                        If lintexOrdeNo > 0 And lobjCashOrderInfo.BookType.ToUpper = "BLOCK DEAL" Then

                            lobjCashOrderInfo.BlockDeal = True
                        End If
                    End If

                    If mintBuySellIndex <> -999 Then
                        lobjCashOrderInfo.BuySellIndicator = litmSelItem.SubItems(mintBuySellIndex).Text.ToUpper.Trim
                    End If

                    If mintUserAdminIndex <> -999 Then
                        lobjCashOrderInfo.UserId = litmSelItem.SubItems(mintUserAdminIndex).Text.Trim
                    End If

                    If mintClientIdIndex <> -999 Then
                        lobjCashOrderInfo.LoginId = litmSelItem.SubItems(mintClientIdIndex).Text.Trim
                    End If

                    ' For cash orders, the client type stays local. It drives only
                    ' ProClientIndicator, with the same PRO override as the derivatives path
                    ' except on ZALVITRO.
                    Dim lshtClientType As Integer = -999
                    lshtClientType = ctlInheritedList.GetColumnIndex("CAClass")

                    Dim lstrClientType As String = ""
                    If lshtClientType <> -999 Then
                        lstrClientType = litmSelItem.SubItems(lshtClientType).Text.Trim
                    End If

                    Dim lshtProcliType As Integer = -999

                    lshtProcliType = ctlInheritedList.GetColumnIndex("Pro cli")
                    If Not lobjOrderInfo.Exchange = EX_ZALVITRO Then
                        If lshtProcliType <> -999 Then
                            If litmSelItem.SubItems(lshtProcliType).Text.Trim.ToUpper = "PRO" Then
                                lstrClientType = "OWN"
                            End If
                        End If
                    End If
                    If lstrClientType = OWN.ToUpper Then
                        lobjCashOrderInfo.ProClientIndicator = True
                    Else
                        lobjCashOrderInfo.ProClientIndicator = False
                    End If
                    If mintCPCodeIndex <> -999 Then
                        lobjCashOrderInfo.ParticipantCode = litmSelItem.SubItems(mintCPCodeIndex).Text.Trim
                    End If

                    ' The security lookup uses the same rule as the derivatives contract lookup.
                    ' When found, its symbol replaces the Symbol column value.
                    If lobjCashOrderInfo.Exchange <> "" AndAlso
                    lobjCashOrderInfo.Market <> "" AndAlso lobjCashOrderInfo.Token > 0 Then
                        lobjCashOrderInfo.SecurityInfo = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange)), _
                        lobjCashOrderInfo.Token, Integer.Parse(gobjUtilityEMS.GetMarketId(lobjOrderInfo.Market)))
                    End If

                    If Not lobjCashOrderInfo.SecurityInfo Is Nothing Then
                        lobjCashOrderInfo.Symbol = lobjCashOrderInfo.SecurityInfo.Symbol
                        ' ZALVITRO cash orders always get series "EQ". Other exchanges take the series
                        ' from the looked-up security.
                        If lobjOrderInfo.Exchange = EX_ZALVITRO Then
                            lobjCashOrderInfo.Series = "EQ"
                        Else
                            lobjCashOrderInfo.Series = lobjCashOrderInfo.SecurityInfo.Series
                        End If
                    End If


                    If mintDelvIndex <> -999 Then
                        If litmSelItem.SubItems(mintDelvIndex).Text.ToUpper.Trim = "CNC" Then
                            lobjCashOrderInfo.Delivery = True
                        Else
                            lobjCashOrderInfo.Delivery = False
                        End If
                    End If
                    lobjCashOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId
                End If

                ' The remaining volume is copied from the pending quantity for both order kinds.
                If mintPendingQtyColumnIndex <> -999 Then
                    lobjOrderInfo.VolumeRemaining = litmSelItem.SubItems(mintPendingQtyColumnIndex).Text.Trim
                End If

                ' The fast-panel path first closes any visible floating and depth entry forms, so
                ' only the panel shows the edit.
                If gblnShowFastOrderEntryPanel Then
                    If Not gfrmFloatingOrder Is Nothing Then
                        If gfrmFloatingOrder.Visible Then
                            gfrmFloatingOrder.Close()
                        End If
                    End If
                    If Not gfrmDeptOrderEntry Is Nothing Then
                        If gfrmDeptOrderEntry.Visible Then
                            gfrmDeptOrderEntry.Close()
                        End If
                    End If
                    '''''''******EMS Change*******''''''
                    If gobjFastOrderPanel Is Nothing OrElse gobjFastOrderPanel.IsDisposed Then
                        gobjFastOrderPanel = New frmFastOrderEntryPanel
                        gobjFastOrderPanel.InitializeBackOfficeIDControl()
                        frmMDI.EditFromListOrderForFastOrdEntry()
                        frmMDI.AddOwnedForm(gobjFastOrderPanel)
                    End If

                    gobjFastOrderPanel.SetFormDetails()
                    ' Mode 2 is set before PlaceOrder, so the panel receives the order in that
                    ' mode.
                    lobjOrderInfo.Mode = 2
                    ' The cast succeeds only when MarketID agrees with the Market text that chose
                    ' the concrete type above.
                    If lobjOrderInfo.MarketID = Constants.General.MKT_EQUITY_VALUE OrElse lobjOrderInfo.MarketID = Constants.General.MKT_EGR_VALUE Then
                        gobjFastOrderPanel.PlaceOrder(CType(lobjOrderInfo, CashOrderInfo))
                    Else
                        gobjFastOrderPanel.PlaceOrder(CType(lobjOrderInfo, DerivativesOrderInfo))
                    End If
                    gobjFastOrderPanel.Activate()
                    gobjFastOrderPanel.Show()
                    gobjFastOrderPanel.setFocusOnControl()

                Else

                    ' Equity and EGR rows reuse one cached floating form, and all other markets
                    ' another. Each form is created and owned on first use. gfrmFloatingOrder is
                    ' then pointed at the one in use, so other code that reads it reaches the
                    ' active form.
                    If lobjOrderInfo.Market = Constants.General.MKT_EQUITY OrElse lobjOrderInfo.Market = Constants.General.MKT_EGR Then
                        If gfrmEQFloatingOrder Is Nothing Then
                            gfrmEQFloatingOrder = New frmFloatingOrder
                            AddOwnedForm(gfrmEQFloatingOrder)
                        End If
                        gfrmFloatingOrder = Nothing
                        gfrmFloatingOrder = gfrmEQFloatingOrder
                    Else
                        If gfrmDERVFloatingOrder Is Nothing Then
                            gfrmDERVFloatingOrder = New frmFloatingOrder
                            AddOwnedForm(gfrmDERVFloatingOrder)
                        End If
                        gfrmFloatingOrder = Nothing
                        gfrmFloatingOrder = gfrmDERVFloatingOrder
                    End If

                    gfrmFloatingOrder.EditOrder(lobjOrderInfo)
                    gfrmFloatingOrder.Visible = True
                    gfrmFloatingOrder.Activate()
                    gfrmFloatingOrder.SetFocusToControl()

                End If
            Else
                ' The hand-off needs a non-empty order id, which is converted with CLng. Otherwise
                ' the user is told there is nothing to modify.
                If mintOrderIDIndex <> -999 AndAlso Not litmSelItem.SubItems(mintOrderIDIndex).Text.Trim = "" Then
                    RaiseEvent EditOrderEvent(CLng(litmSelItem.SubItems(mintOrderIDIndex).Text.Trim))
                Else
                    MessageBox_Show(Me, "There is no Order/Auction to modify", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If



            End If
        End If


    End Sub
End Class
