' Runs the trade book screen: it searches trades, shows them in the inherited list, sums buy and
' sell figures into the status bar, and marks chosen trades for delivery or intraday on the
' server. Load sets up the list, fills the book-type combo and search defaults, subscribes to
' refresh and column events, and may start a search at once. Search results come from FindTrade.
' Column resizes and user searches also call FindTrade, and the totals are worked out from
' whatever rows the list holds. Closing only hides the form, so the one instance and its list are
' kept for reuse.
Imports System.Text
Imports System.Threading
Imports System.IO
Imports System.Configuration
Imports Constants.General
Imports Constants.TradeBean
Imports Constants.UserConstants
Imports Constants.ScreenConstants
Imports Constants.SearchConstants
Imports Infrastructure
Imports InheritedList
Imports GUI

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Passed to ShowHideSearchPnl when the form loads, and set back to False on each close. This
    ''' way a reopened form starts from the same search-panel state.
    ''' </summary>
    Private mblnDockpnlstate As Boolean

#Region "   List Indexes    "


#End Region

#Region " Added for VWAP calculation "
#End Region

    ''' <summary>
    ''' These controls are declared WithEvents so that handlers such as cmdFind_Click and
    ''' btnMarkForDelivery_Click can attach to them through Handles clauses.
    ''' </summary>
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnMarkForIntraday As GUI.cmpButton
    Friend WithEvents btnMarkForDelivery As GUI.cmpButton
    Friend WithEvents btnPrint As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox

    ''' <summary>
    ''' It is responsible for setting the total buying quantity and selling quantity.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotalBuySellQty()

        ' When called off the UI thread, the same method is queued on the list's thread. Polling
        ' every 5 ms blocks the caller until the UI work ends, and EndInvoke then collects the
        ' result. After that the worker returns without touching any controls.
        If InvokeRequired = True Then
            Dim Result As IAsyncResult = ctlInheritedList.BeginInvoke(New del_SetTotalBuySellQty(AddressOf SetTotalBuySellQty))
            While (Not Result.IsCompleted)
                Thread.Sleep(5)
            End While
            ctlInheritedList.EndInvoke(Result)
            Return
        End If

        Dim lngTBQ As Long
        Dim lngTSQ As Long
        Dim dblTBV As Double
        Dim dblTSV As Double
        Dim lngTotalbuyQty As Long
        Dim lngTotalSellQty As Long
        Dim dblTotalbuyValue As Double
        Dim dblTotalSellValue As Double
        Dim dblTotalValue As Double

        Dim strQty As String
        Dim strInst As String
        Dim strMarketLot As String = "1"
        Dim strValue As String
        Dim intCtrloop As Integer
        Dim objException As Exception
        Try
            ' The first row's instrument text decides the decimal places for both average prices,
            ' whatever the other rows hold. An empty list makes this read fail, and the Catch then
            ' only logs.
            strInst = ctlInheritedList.GetItemAt(0, mintInstrumentIndex)

            ' The totals are built only if the buy/sell and quantity columns both exist. Otherwise
            ' every status label keeps its previous text.
            If mintBuySellColumnIndex > -1 AndAlso mintQtyIndex > -1 Then
                'loop through the listview items and displaing the total buy and sell quantity.
                For intCtrloop = 0 To ctlInheritedList.GetItemCount() - 1
                    strQty = ctlInheritedList.GetItemAt(intCtrloop, mintQtyIndex)
                    ' A missing lot or a lot of "0" is read as 1. This stops a row from dropping
                    ' out of the lot-weighted totals.
                    strMarketLot = ctlInheritedList.GetItemAt(intCtrloop, mintMarketLotIndex)
                    If String.IsNullOrEmpty(strMarketLot) = True OrElse strMarketLot = "0" Then
                        strMarketLot = "1"
                    End If

                    mlngTotalBMarketLot = 0
                    mlngTotalBMarketLot = 0

                    Dim strExchange As String = ctlInheritedList.GetItemAt(intCtrloop, mintExchIndex)
                    Dim strMarket As String = ctlInheritedList.GetItemAt(intCtrloop, mintMarketIndex)
                    ' The row's own lot applies except for ZALVITRO and NSE derivatives and NCDEX
                    ' commodities, where GetMarketLot returns 1.
                    strMarketLot = CStr(GetMarketLot(strExchange, strMarket, strMarketLot))

                    If mintValueIndex > -1 Then
                        strValue = ctlInheritedList.GetItemAt(intCtrloop, mintValueIndex)
                    End If

                    ' Rows whose side is blank, or is neither BUY nor SELL after trimming and
                    ' upper-casing, add nothing to any total.
                    If Not String.IsNullOrWhiteSpace(ctlInheritedList.GetItemAt(intCtrloop, mintBuySellColumnIndex)) Then
                        If ctlInheritedList.GetItemAt(intCtrloop, mintBuySellColumnIndex).Trim().ToUpper() = "BUY" Then
                            If Not strQty Is Nothing Then
                                If strQty.Trim.Length > 0 Then
                                    If IsNumeric(strQty) Then
                                        ' Two sums are kept for each side. The raw quantity
                                        ' (TBQ/TSQ) goes on the status bar, and the lot-weighted
                                        ' quantity is used for net quantity and average price. For
                                        ' example, a row with qty 2 and lot 50 adds 2 to TBQ and
                                        ' 100 to lngTotalbuyQty.
                                        lngTBQ = lngTBQ + CLng(strQty)
                                        lngTotalbuyQty = CLng(lngTotalbuyQty + (CLng(strQty) * CDbl(strMarketLot)))
                                    End If
                                End If
                            End If

                            If Not strValue Is Nothing Then
                                If strValue.Trim.Length > 0 Then
                                    If IsNumeric(strValue) Then
                                        ' Each value is taken as shown in the value column and
                                        ' summed unchanged, with no lot weighting. When the value
                                        ' column is absent, strValue stays Nothing and no value is
                                        ' added.
                                        dblTBV = dblTBV + CDbl(strValue)
                                    End If
                                End If
                            End If

                        ElseIf ctlInheritedList.GetItemAt(intCtrloop, mintBuySellColumnIndex).Trim().ToUpper() = "SELL" Then
                            If Not strQty Is Nothing Then
                                If strQty.Trim.Length > 0 Then
                                    If IsNumeric(strQty) Then
                                        lngTSQ = lngTSQ + CLng(strQty)
                                        lngTotalSellQty = CLng(lngTotalSellQty + (CLng(strQty) * CDbl(strMarketLot)))
                                    End If
                                End If
                            End If
                            If Not strValue Is Nothing Then
                                If strValue.Trim.Length > 0 Then
                                    If IsNumeric(strValue) Then
                                        dblTSV = dblTSV + CDbl(strValue)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next intCtrloop

                sbarTotalBuy.Text = ("TBQ = ")
                sbarTotalSell.Text = ("TSQ = ")

                sbarTotalBuy.Text = sbarTotalBuy.Text & CStr(lngTBQ)
                sbarTotalSell.Text = sbarTotalSell.Text & CStr(lngTSQ)

                sbarTotalBuyValue.Text = ("TBV = ")
                sbarTotalSellValue.Text = ("TSV = ")
                sbarTotalBuyValue.Text = sbarTotalBuyValue.Text & CStr(dblTBV)
                sbarTotalSellValue.Text = sbarTotalSellValue.Text & CStr(dblTSV)

                ' Net quantity uses the lot-weighted sums, so buying 2 lots of 50 and selling 1
                ' lot of 50 shows NQ =50. ldblTotalNetQty holds the same figure.
                sbarNetQty.Text = ("NQ =") & CStr(lngTotalbuyQty - lngTotalSellQty)
                ldblTotalNetQty = lngTotalbuyQty - lngTotalSellQty

                sbpBuyAvgPrc.Text = ("BAP = ")
                sbpSellAvgPrc.Text = ("SAP = ")

                ' strMarketLot here is the lot from the last row looped over. If that lot is
                ' present and an instrument exists, this branch divides value by weighted
                ' quantity. Example: buys of qty 2 and 1 at lot 50, worth 15000 in all, give 15000
                ' / 150 = BAP 100.00.
                If (Not strMarketLot Is Nothing AndAlso strMarketLot.Trim.Length > 0) AndAlso Not String.IsNullOrEmpty(strInst) Then
                    If lngTBQ > 0 Then
                        ' The instrument text is checked for "CUR" or "COM" found after its first
                        ' character. A "CUR" match formats to 4 decimals, and every other case to
                        ' 2.
                        If (strInst.Trim.Length > 0 AndAlso strInst.ToUpper.IndexOf("CUR") > 0) Then
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(FormatNumber((dblTBV / lngTotalbuyQty), 4))
                        ElseIf strInst.Trim.Length > 0 AndAlso strInst.ToUpper.IndexOf("COM") > 0 Then
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(FormatNumber((dblTBV / lngTotalbuyQty), 2))
                        Else
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(FormatNumber((dblTBV / lngTotalbuyQty), 2))
                        End If
                    Else
                        ' When no buy quantity was counted, BAP shows 0 and no division takes
                        ' place.
                        sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(0)
                    End If
                    If lngTSQ > 0 Then
                        If (strInst.Trim.Length > 0 AndAlso strInst.ToUpper.IndexOf("CUR") > 0) Then
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(FormatNumber((dblTSV / lngTotalSellQty), 4))
                        ElseIf strInst.Trim.Length > 0 AndAlso strInst.ToUpper.IndexOf("COM") > 0 Then
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(FormatNumber((dblTSV / lngTotalSellQty), 2))
                        Else
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(FormatNumber((dblTSV / lngTotalSellQty), 2))
                        End If
                    Else
                        sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(0)
                    End If
                Else
                    ' In this branch a "CUR" instrument also has the average divided by 1000 and
                    ' shown to 4 places. All other instruments use the plain 2-decimal average.
                    If lngTBQ > 0 Then
                        If (strInst.Trim.Length > 0 AndAlso strInst.ToUpper.IndexOf("CUR") > 0) Then
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(FormatNumber((dblTBV / lngTotalbuyQty / 1000), 4))
                        Else
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(FormatNumber((dblTBV / lngTotalbuyQty), 2))
                        End If
                    Else
                        sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(0)
                    End If
                    If lngTSQ > 0 Then
                        If (strInst.Trim.Length > 0 AndAlso strInst.ToUpper.IndexOf("CUR") > 0) Then
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(FormatNumber((dblTSV / lngTotalSellQty / 1000), 4))
                        Else
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(FormatNumber((dblTSV / lngTotalSellQty), 2))
                        End If
                    Else
                        sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(0)
                    End If
                End If
                ' The lot-weighted totals are kept in fields so that other code in the form can
                ' read them after this method runs.
                mlngTotalBMarketLot = lngTotalbuyQty
                mlngTotalSMarketLot = lngTotalSellQty

                ' TTV is set here and then set again below from the values read back off the two
                ' status labels. Both times it is the sum of TBV and TSV.
                sbpValue.Text = "TTV = " & CStr(dblTSV + dblTBV)

                If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                    ' The text after "=" on the label is parsed. "TBV = 15000" gives " 15000",
                    ' which CDbl reads as 15000.
                    dblTotalbuyValue = CDbl(sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("=")))
                End If

                If sbarTotalSellValue.Text.Trim.Length > 0 Then
                    dblTotalSellValue = CDbl(sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("=")))
                End If

                dblTotalValue = dblTotalbuyValue + dblTotalSellValue
                sbpValue.Text = "TTV = " & CStr(dblTotalValue)
            End If

        Catch objException
            ' Any error, such as a non-numeric quantity or lot, ends the update here and is only
            ' logged. Labels already written keep their new text, and the rest keep their old
            ' text.
            Logger.WriteLog(" Error in GetTotalBuySellQty ." & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 1 for ZALVITRO and NSE derivatives and NCDEX commodities, and otherwise converts the
    ''' given lot. A non-numeric lot throws to the caller.
    ''' </summary>
    Private Function GetMarketLot(ByVal pstrExcha As String, ByVal pstrMkt As String, ByVal PstrMarketLot As String) As Double

        ' GetMarketLot is called once per row in SetTotalBuySellQty. The exchange and market
        ' strings must match the constants exactly, because the comparison is case-sensitive.
        If ((pstrExcha = EX_ZALVITRO AndAlso pstrMkt = MKT_DERIVATIVE) _
            OrElse (pstrExcha = EX_NSE AndAlso pstrMkt = MKT_DERIVATIVE) _
            OrElse (pstrExcha = EX_NCDEX AndAlso pstrMkt = MKT_COMMODITIES)) Then
            Return 1
        Else
            Return CDbl(PstrMarketLot)
        End If

    End Function

    ''' <summary>
    ''' Sums total quantity times market lot over every row except the last, and counts a blank lot
    ''' as 1. For example, rows of qty 10 lot 25 and qty 4 with no lot, followed by a last row, give
    ''' 250 + 4 = 254.
    ''' </summary>
    Private Function VWAPTotal() As Long
        Dim lngVWAPTotal As Long

        Try
            With ctlInheritedList
                Dim lngInsc As Long
                Dim lngTotalQty As Long
                Dim lngTotalValue As Double
                Dim intCounter As Short

                lngInsc = 0
                lngTotalQty = 0
                lngTotalValue = 0

                ' -999 is the value used for a column that does not exist. With one row or none,
                ' the loop is skipped and the result is 0.
                If mintMarketLotIndex <> -999 AndAlso .GetItemCount > 1 Then
                    For intCounter = 0 To .GetItemCount - 2
                        ' Each row's quantity replaces the last one rather than adding to it. The
                        ' running sum is kept only in lngTotalValue.
                        lngTotalQty = CLng(.GetItemAt(intCounter, mintTotaQtyIndex))
                        If .GetItemAt(intCounter, mintMarketLotIndex) Is Nothing OrElse .GetItemAt(intCounter, mintMarketLotIndex).Trim.Length = 0 Then
                            lngTotalValue = lngTotalValue + lngTotalQty
                        Else
                            lngInsc = CLng(.GetItemAt(intCounter, mintMarketLotIndex))
                            lngTotalValue = lngTotalValue + (lngTotalQty * lngInsc)
                        End If
                    Next intCounter
                End If

                lngVWAPTotal = CLng(lngTotalValue)
            End With

            Return lngVWAPTotal

        Catch objException As Exception

            ' Any error, such as a non-numeric cell or a missing quantity column, is swallowed
            ' here, and the total is given as 0.
            Return 0

        End Try

    End Function

    'To redraw the Listview after clearing the list
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ' The record helper argument is not read. Only the list is cleared.
        ctlInheritedList.ClearObjects()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' The auto-refresh flag is cleared before the search so that the search counts as started
        ' by the user. The mark buttons clear it the same way.
        mblnisAutoRefresh = False
        FindTrade(True, False, "", "", "", "", "", Nothing)
    End Sub
    Private Sub frmListTrades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ctlInheritedList.MultiSelect = False
            ctlInheritedList.HideSelection = True

            If File.Exists(Application.StartupPath & "\ColumnHeader.gif") = True Then
                pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
            End If

            ' mStrBookType is a two-column array, so Length / 2 is its row count. With 3 rows,
            ' Length is 6 and the loop adds column 1 of rows 0 to 2.
            For i As Integer = 0 To CInt(mStrBookType.Length / 2 - 1)
                cboBookType.Items.Add(mStrBookType(i, 1))
            Next i
            ' This needs at least one book type. With none, setting the index throws, and the
            ' outer Catch logs the error, which ends the rest of setup.
            cboBookType.SelectedIndex = 0

            mstrNameParameters(0) = PARAMUSERLOGINID

            ctlInheritedList.ScreenId = SCREEN_LIST_TRADES

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

            'Fill Default Inputs
            FillSearchControlDefaults(ctlSearchControl)

            ctlSearchControl.Focus()

            Me.AcceptButton = cmdFind
            btnPrint.Visible = False
            SetNameParameters()
            sbarStatusStrip.Visible = True
            ' FetchNSaveToZALRORO is set from the logged-in user's ids before any search fills the
            ' list.
            ctlInheritedList.FetchNSaveToZALRORO = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ctlInheritedList.RetainListViewEvenAfterClosingForm = True
            ctlInheritedList.MaxIdColumnName = "TRID"
            ' The handler is removed before it is added, so it stays attached only once even if
            ' Load runs more than once. The same pattern is used for the refresh event and the
            ' column event below.
            RemoveHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress

            RemoveHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            ShowDockableMsgPnl(Me, pnlSearch, "TradeBook Search.", 3, pnlSearchResult, dockmanger)

            ' Each setting is read inside its own Try. A missing or non-boolean key then only
            ' skips that one option and leaves the others applied.
            Dim objConfig As New AppSettingsReader()
            Try
                Try
                    If CBool(objConfig.GetValue("MCXDemo", GetType(Boolean))) = True Then
                        btnMarkForDelivery.Visible = False
                    End If
                Catch ex As Exception
                End Try

                Try
                    If CBool(objConfig.GetValue("RemoveModify", GetType(Boolean))) = True Then
                        btnModify.Visible = False
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' IS_USE hides both mark buttons. It overrides the MCXDemo check, which hides
                    ' only the delivery button.
                    If CBool(objConfig.GetValue("IS_USE", GetType(Boolean))) = True Then
                        btnMarkForDelivery.Visible = False
                        btnMarkForIntraday.Visible = False
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error while reading IS_USE from withing TradeBook" & ex.Message)
                End Try

                Try
                    ctlSearchControl.PopulateZALVITROSymbolInSearch()
                    ' With BookAutoRefresh on, the book is searched straight away during load,
                    ' without the user pressing Find.
                    If CBool(objConfig.GetValue("BookAutoRefresh", GetType(Boolean))) = True Then
                        FindTrade(True, True, "", "", "", "", "", Nothing)
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
                Logger.WriteLog("frmListTrades : " & ex.Message)
            Finally
                objConfig = Nothing
            End Try

            ' The flag is set only after all setup and the optional first search have finished.
            mblnLoadComplete = True
            If gblnDefaultOpenSearchPanelInBooks = False Then
                Call ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            End If
            RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
            ' onColoPositonsChanged runs together with
            ' ctlInheritedList_ColumnResizePositionComplete below, since both handle the same
            ' event.
            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged

        Catch ex As Exception
            Logger.WriteLog("Error while loading Trade Book ." & ex.Message)
            Logger.WriteLog("Error while loading Trade Book ." & ex.StackTrace)
        End Try

    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' The trade screen is told about column changes only when one of the two ZALRORO flags is
        ' set. The book is searched again in either case.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            mobjTradeScreen.ColumnSettingChanged()
        End If
        FindTrade(True, True, "", "", "", "", "", Nothing)
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel goes through the Escape key handler, so it closes the form the same way a
        ' keyboard escape does.
        frmListTrades_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' One handler serves both mark buttons. The sender's name decides the flag value: "Y" for the
    ''' delivery button and "N" for the intraday button.
    ''' </summary>
    Private Sub btnMarkForDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkForIntraday.Click, btnMarkForDelivery.Click
        mblnisAutoRefresh = False
        Dim isForDelivery As Boolean = True

        Dim lstrKeyName(4) As String
        Dim lstrKeyValue(4) As String
        Dim lstrResponse As String
        Dim lsbTradeId As StringBuilder
        Dim lintCheckedCount As Integer
        Dim lintLoop As Integer
        Dim lobjDumpVariable As RecordSplitter.RecordHelper
        Dim objException As Exception
        Dim lobjItem As System.Collections.IList

        If CStr(sender.name).Trim.ToUpper = "btnMarkForDelivery".Trim.ToUpper Then
            isForDelivery = True
        Else
            isForDelivery = False
        End If

        ' In checkbox mode the checked rows are used. Otherwise the selected rows are used.
        If CBool(ctlInheritedList.CheckBoxes) = True Then
            lintCheckedCount = ctlInheritedList.CheckedItems.Count
            lobjItem = ctlInheritedList.CheckedItems

        Else
            lintCheckedCount = ctlInheritedList.SelectedItems.Count
            lobjItem = ctlInheritedList.SelectedItems
        End If

        Try
            If lintCheckedCount = 0 Then
                MessageBox_Show(Me, "Please select a trade for modification", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                ' This exits before the buttons are disabled. The Finally block still runs and
                ' re-enables them, which leaves them as they were.
                Exit Sub
            End If

            lsbTradeId = New StringBuilder

            ' The buttons stay disabled while the server request runs, so a second click cannot
            ' send the same trades twice. Finally turns them back on even if the request fails.
            EnabledDisableButton(False)

            For lintLoop = 0 To lobjItem.Count - 1
                ' The first sub-item of each row is taken as the trade id, and the ids are joined
                ' with commas. Ids 101 and 102 become "101,", "102," and then "101,102" once the
                ' last comma is removed.
                lsbTradeId.Append(lobjItem(lintLoop).SubItems(0).Text.Trim)
                lsbTradeId.Append(",")
            Next
            lsbTradeId.Remove(lsbTradeId.Length - 1, 1)

            lstrKeyName(0) = f_Id
            lstrKeyValue(0) = lsbTradeId.ToString
            lstrKeyName(1) = TRADETODELIVERY
            If isForDelivery Then
                lstrKeyValue(1) = "Y"
            Else
                lstrKeyValue(1) = "N"
            End If
            lstrResponse = GetDataFromServer(URL_CHANGE_TRADE_FOR_DELIVERY, lstrKeyName, lstrKeyValue, False, Nothing, False, "")

            lobjDumpVariable = New RecordSplitter.RecordHelper(lstrResponse)

            ' A first field above zero means the server sent a message in the second field, and
            ' that message is shown. A zero result shows nothing.
            If CInt(lobjDumpVariable.getField(0, 0)) > 0 Then
                MessageBox_Show(Me, lobjDumpVariable.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If

        Catch objException
            Logger.WriteLog("btnMarkForDelivery_Click Exception = " & objException.Message)
        Finally
            EnabledDisableButton(True)
        End Try
    End Sub

    ''' <summary>
    ''' Closing is always cancelled and the form hidden, so the instance is kept and reused. It leaves
    ''' the popup window collection, and the switch to another popup runs once now and once more after
    ''' pending messages are processed.
    ''' </summary>
    Private Sub frmListTrades_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Locking on the list object keeps the close steps apart from any other code that locks
        ' the same list instance.
        SyncLock ctlInheritedList
            gfrmSwitchPopupWinColl.Remove(Me)
            mblnDockpnlstate = False
            e.Cancel = True
            Me.Hide()
            ' Column filters are cleared so the reused form opens with the list unfiltered.
            ctlInheritedList.ResetColumnFiltering()
            ctlInheritedList.BeginInvoke(New MethodInvoker(Sub() ShiftBetweenPopupWindowsOnEscape(True)))
            ShiftBetweenPopupWindowsOnEscape(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds a key of "token^exchange id^market id" from the first selected row. The exchange and
    ''' market names are turned into ids through gobjUtilityEMS. If any of the four columns is
    ''' missing, or no row is selected, the key is an empty string.
    ''' </summary>
    Public Function GetCurrentKey() As String

        Dim lintItemReturned As Integer
        Dim lintExchIndex As Short = -999
        Dim lintMarketIndex As Short = -999
        Dim lintTokenIndex As Short = -999
        Dim lintSymbolIndex As Short = -999
        Dim lobjSelectedItem As ListViewItem = Nothing
        Dim lobjItem As IList
        Dim lstrSelectedKey As String = ""

        lintExchIndex = ctlInheritedList.GetColumnIndex("Exch")
        lintMarketIndex = ctlInheritedList.GetColumnIndex("Market")
        lintTokenIndex = ctlInheritedList.GetColumnIndex("Token")
        lintSymbolIndex = ctlInheritedList.GetColumnIndex(Constants.SearchConstants.PARAMSYMBOL)

        If lintSymbolIndex = -999 OrElse lintExchIndex = -999 OrElse lintMarketIndex = -999 OrElse lintTokenIndex = -999 Then
        Else
            lintItemReturned = ctlInheritedList.SelectedItems.Count

            If ctlInheritedList.SelectedItems.Count > 0 Then
                lobjSelectedItem = ctlInheritedList.SelectedItems(0)
            End If

            lobjItem = ctlInheritedList.SelectedItems
            If lobjItem.Count > 0 Then
                lstrSelectedKey = lobjSelectedItem.SubItems(lintTokenIndex).Text.Trim
                lstrSelectedKey = lstrSelectedKey & "^"
                lstrSelectedKey = lstrSelectedKey & gobjUtilityEMS.GetExchangeId(lobjSelectedItem.SubItems(lintExchIndex).Text.Trim)
                lstrSelectedKey = lstrSelectedKey & "^"
                lstrSelectedKey = lstrSelectedKey & gobjUtilityEMS.GetMarketId(lobjSelectedItem.SubItems(lintMarketIndex).Text.Trim)
            End If
        End If

        Return lstrSelectedKey
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saves the list's current rows to a text file through the list control.
        ctlInheritedList.SaveToTextFile(False)
    End Sub
End Class
