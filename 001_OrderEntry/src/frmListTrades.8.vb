' Handles lookups, keys and docking for the trades list form. GetValue turns a key-map name into a
' value from the selected row of ctlInheritedList. It first asks the base form which actual column
' the name maps to. The KEY and SYMBOL branches call GetValue again for exchange, token and
' market, so they depend on those branches. The Activated and KeyDown handlers manage focus, the
' docked search panel, the Ctrl+F filter toggle and forwarding of other keys to key-mapped
' functions. OpenMarketWatch builds a deduplicated script collection from the selected rows
' through PopulateScripColl. It then opens a temporary market watch. While filtering is on,
' ListItemsChangedAfterFiltering is subscribed, so status-strip totals follow the filtered items.
#Region " Imports "

Imports GUI.GUIUtilities
Imports Crownwood.Magic.Docking
Imports Infrastructure
Imports Infrastructure.Delegates
Imports ClsSendEmail
Imports ExportData
Imports KeyEventArgs = System.Windows.Forms.KeyEventArgs
Imports KeyPressEventArgs = System.Windows.Forms.KeyPressEventArgs
Imports System.Runtime.InteropServices
Imports FasTradeListview
Imports ElreLio

#End Region

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Enums..."

    ''' <summary>
    ''' Members take implicit values from 0 upward in declaration order, so inserting a member
    ''' shifts the value of every later one.
    ''' </summary>
    Public Enum TradeList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        TradeTime
        ToTradeTime
        StrikePrice
        MaxID
        LoginWise
        SIZE ' Added for Size Column

    End Enum

    Public Enum FilterIndex
        Exchange
        Account
        Symbol
        Expiry
        StrikePrice
        Segment
        Market
        OptionType
        UserAdmin
    End Enum

#End Region

#Region "Delegate"

    Public Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, _
     ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)

    Private Delegate Sub del_EnabledDisableButton(ByVal pblnEnabled As Boolean)

    Public Delegate Sub del_SetTotalBuySellQty()

    Private Delegate Sub SetZALROROMessageDelegate(ByVal pstrWhereClause As String, _
                                                     ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Private Delegate Sub RefreshBook()

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

#End Region

#Region "Instance variables"

    ''' <summary>
    ''' Holds the market watch most recently opened by OpenMarketWatch.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch on each PopulateScripColl call.
    ''' </summary>
    Dim mobjScripColl As Utilities.ScriptCollection

#End Region

#Region "Windows API"



#End Region

#Region "Form methods"

    ''' <summary>
    ''' Returns Nothing when the name is blank, when no key-map controller exists, or when the base
    ''' form has no column for the name. Names are trimmed and compared in upper case. Errors are
    ''' logged, and whatever value was set before the failure is returned.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objPair As KeyMaps.FormColumnMap
        Dim objRetValue As Object = Nothing
        Dim strColName As String = ""
        Dim blnDone As Boolean = False
        Try

            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                If Not gobjKeyMapController Is Nothing Then
                    objPair = MyBase.GetValue(pstrName, "")
                    If Not objPair Is Nothing Then
                        strColName = objPair.ActualColumnName
                        blnDone = True
                    End If
                End If
                If blnDone Then ' Get the value from the control
                    Select Case pstrName.Trim.ToUpper

                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper
                            Dim strExchange As String
                            ' The row holds the exchange as display text; it is converted to an id
                            ' here.
                            strExchange = ctlInheritedList.GetSelectedValue(strColName)
                            objRetValue = gobjUtilityEMS.GetExchangeId(strExchange)

                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper
                            Dim strMarket As String
                            'Check if you can fetch the MarketId from the Market column first. In case of Market column in Books
                            'it is not present so you have to get it from Segment name and instrument type.
                            strMarket = ctlInheritedList.GetSelectedValue(pstrName)
                            If Not String.IsNullOrEmpty(strMarket) Then
                                objRetValue = gobjUtilityEMS.GetMarketId(strMarket)
                            Else
                                Dim strSegment As String

                                ' In the fallback, the mapped market column's text is treated as a
                                ' segment name and converted to a segment id.
                                strSegment = ctlInheritedList.GetSelectedValue(strColName)
                                strSegment = gobjUtilityEMS.GetSegmentId(strSegment)

                                ' If no segment id resolves, the result stays Nothing.
                                If Not strSegment Is Nothing AndAlso strSegment.Trim.Length > 0 Then
                                    Dim strInstType As String
                                    ' The instrument type comes from a column literally named
                                    ' "Inst Type".
                                    strInstType = ctlInheritedList.GetSelectedValue("Inst Type")
                                    objRetValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegment, strInstType))
                                End If
                            End If
                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper
                            Dim strSegment As String

                            strSegment = ctlInheritedList.GetSelectedValue(strColName)
                            objRetValue = gobjUtilityEMS.GetSegmentId(strSegment)
                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper()
                            Dim mstrToken As String
                            mstrToken = ctlInheritedList.GetSelectedValue(strColName)
                            objRetValue = mstrToken
                        ' For markets that pass the comparison with the equity and EGR values, the
                        ' symbol comes from the script found by exchange, token and market.
                        ' Otherwise it comes from the row itself. Any exception in that path also
                        ' falls back to the row text.
                        Case "SYMBOL"
                            Try
                                Dim strMarket As String
                                strMarket = GetValue(KeyMaps.KeyMapConstants.MARKET)
                                If strMarket > Constants.General.MKT_EQUITY_VALUE AndAlso strMarket <> Constants.General.MKT_EGR_VALUE Then
                                    Dim objScript As Utilities.IScript
                                    objScript = gobjUtilityScript.GetScript(GetValue(KeyMaps.KeyMapConstants.EXCHANGE), GetValue(KeyMaps.KeyMapConstants.TOKEN), GetValue(KeyMaps.KeyMapConstants.MARKET))
                                    ' If no script is found, the result stays Nothing rather than
                                    ' falling back to the row.
                                    If Not objScript Is Nothing Then
                                        objRetValue = objScript.Symbol
                                    End If
                                Else
                                    objRetValue = ctlInheritedList.GetSelectedValue(strColName)

                                End If
                            Catch ex As Exception
                                objRetValue = ctlInheritedList.GetSelectedValue(strColName)
                            End Try
                        ' Builds token^exchange^market from the other lookups. For example, token
                        ' "500" with exchange id "1" and market id "2" gives "500^1^2". If any
                        ' part is Nothing or blank, the result is Nothing. PopulateScripColl uses
                        ' the same format for its dedupe keys.
                        Case KeyMaps.KeyMapConstants.KEY
                            Dim mstrToken As String
                            Dim mstrExch As String
                            Dim mstrMarket As String
                            Dim mstrKey As String
                            mstrToken = GetValue(KeyMaps.KeyMapConstants.TOKEN)
                            mstrExch = GetValue(KeyMaps.KeyMapConstants.EXCHANGE)
                            mstrMarket = GetValue(KeyMaps.KeyMapConstants.MARKET)
                            If Not mstrToken Is Nothing AndAlso mstrToken.Trim.Length > 0 AndAlso Not mstrExch Is Nothing AndAlso mstrExch.Trim.Length > 0 AndAlso Not mstrMarket Is Nothing AndAlso mstrMarket.Trim.Length > 0 Then
                                mstrKey = mstrToken & "^" & mstrExch & "^" & mstrMarket
                                objRetValue = mstrKey
                            End If
                        ' Reads the last row of the list at the stored total-value column. The
                        ' result is 0 for an empty list and "" when that column index is negative.
                        Case KeyMaps.KeyMapConstants.TOTALVALUE
                            objRetValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    objRetValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotalValueIndex)
                                Else
                                    objRetValue = ""
                                End If
                            End If
                        ' Same rule as TOTALVALUE, using the stored total-quantity column index.
                        Case KeyMaps.KeyMapConstants.TOTALQTY
                            objRetValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    objRetValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotaQtyIndex)
                                Else
                                    objRetValue = ""
                                End If
                            End If

                        ' Any other mapped name returns the selected row's text in its mapped
                        ' column.
                        Case Else
                            objRetValue = ctlInheritedList.GetSelectedValue(strColName)

                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListTrades.GetValue : " & ex.Message)
        End Try
        Return objRetValue
    End Function

    Private Sub frmListTrades_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Marks this form as the active popup before focus moves to the list.
        gstrActivePopupWin = "frmListTrades"

        If gblnSetBlankBankOfficeId Then
            Me.ctlSearchControl.SelectedAccount = ""
        End If
        Me.ctlInheritedList.Focus()
        Try
            If Not dockmanger Is Nothing Then
                ' The one-shot "after load trades" flag either restores the auto-hidden first
                ' docking content or brings it into view, then clears itself. The standing setting
                ' below applies on every activation.
                If gblnDefaultOpenSearchPanelInBooksAfterLoadTrades AndAlso Not gblnDefaultOpenSearchPanelInBooks Then
                    Dim objTemp As Crownwood.Magic.Docking.RestoreAutoHideState = New Crownwood.Magic.Docking.RestoreAutoHideState(State.DockLeft, dockmanger.Contents(0))
                    objTemp.PerformRestore(dockmanger)
                    gblnDefaultOpenSearchPanelInBooksAfterLoadTrades = False
                ElseIf gblnDefaultOpenSearchPanelInBooksAfterLoadTrades AndAlso gblnDefaultOpenSearchPanelInBooks Then
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents(0))
                    gblnDefaultOpenSearchPanelInBooksAfterLoadTrades = False
                End If

                ' When the search panel should open by default, it is shown from auto-hide;
                ' otherwise it is docked.
                If gblnDefaultOpenSearchPanelInBooks Then
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents(0))
                Else
                    dockmanger.Contents(0).Docked = True
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub OpenMarketWatch()
        ' Nothing opens when the list is empty or no selected row resolves to a script.
        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                ' The window title is "Trades"; each call replaces the previous mobjTempMW
                ' reference.
                mobjTempMW = New TemporaryMW("Trades", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim arrScrip As New ArrayList
        ' Each array holds one entry per selected row, read from the columns mapped for exchange,
        ' market and token.
        Dim arrExchange() As String = ctlInheritedList.GetAllTheSelectedValues(CType((MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, "")), KeyMaps.FormColumnMap).ActualColumnName)
        Dim arrMarketSegment() As String = ctlInheritedList.GetAllTheSelectedValues(CType((MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, "")), KeyMaps.FormColumnMap).ActualColumnName)
        Dim arrSymbol() As String = ctlInheritedList.GetAllTheSelectedValues(CType((MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, "")), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New Utilities.ScriptCollection

        ' A Nothing first entry is taken to mean the column is not shown; the user is told which
        ' columns to add. In that case the collection stays empty.
        If arrExchange(0) Is Nothing OrElse arrMarketSegment(0) Is Nothing OrElse arrSymbol(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If

        For i As Int32 = 0 To arrExchange.Length - 1
            ' Rows with a blank exchange, market or token are skipped.
            If arrExchange(i).Trim.Length > 0 AndAlso arrMarketSegment(i).Trim.Length > 0 AndAlso arrSymbol(i).Trim.Length > 0 Then
                Dim strExch As String = gobjUtilityEMS.GetExchangeId(arrExchange(i).Trim)
                Dim strMkt As String = gobjUtilityEMS.GetMarketId(arrMarketSegment(i).Trim)
                Dim strToken As String = arrSymbol(i).Trim
                Dim strKey As String = strToken & "^" & strExch & "^" & strMkt
                ' The key is recorded before the script lookup, so a key whose script is not found
                ' is not looked up again. For example, two selected trades in the same token,
                ' exchange and market add one script.
                If Not arrScrip.Contains(strKey) Then
                    Dim objScrip As Utilities.IScript
                    arrScrip.Add(strKey)
                    objScrip = gobjUtilityScript.GetScript(strExch, strToken, strMkt)
                    If Not objScrip Is Nothing Then
                        mobjScripColl.Add(objScrip)
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub frmListTrades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        ' Escape and Delete both clear the trade-book-active flag. Only Escape does more, and only
        ' when no multi-form owner is set.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            gblnIsTrdBkActive = False
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                ' With books frozen, the form stays open; focus moves to another popup only when
                ' focus should go to the market watch.
                If Not gblnFreezeTradeKeyBooks Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                    Me.Close()
                Else
                    If gblnFocusMWfrmBks Then ShiftBetweenPopupWindows(True)
                End If
                ' After closing, focus moves to the next popup window, or else to the active
                ' visible MDI child with a valid handle. Failing that, it moves to the main MDI
                ' form.
                If Not gblnFocusMWfrmBks Then
                    ShiftBetweenPopupWindows(True)
                Else
                    If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> System.IntPtr.Zero Then
                        Dim parentHwnd As IntPtr = gfrmMDIMain.ActiveMdiChild.Handle()

                        Putfocus(parentHwnd.ToInt64)
                    Else
                        Putfocus(gfrmMDIMain.Handle)
                    End If
                End If

            End If
        Else
            ' Arrow keys leave the active flags untouched, so plain navigation does not re-mark
            ' the book as active.
            If e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down AndAlso e.KeyCode <> Keys.Left AndAlso e.KeyCode <> Keys.Right Then
                gblnIsTrdBkActive = True
                gstrActivePopupWin = "frmListTrades"
            End If
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' F5 toggles the search panel and then focuses its exchange field when the panel
                ' is open, or the form when it is closed.
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
                If mblnDockpnlstate Then
                    Me.ctlSearchControl.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
                e.Handled = True
            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F Then
                ' The update bracket covers the filter toggle. The ItemsChanged handler is added
                ' when filtering turns on and removed when it turns off, so status-strip totals
                ' follow the filter only while it is active.
                Me.ctlInheritedList.BeginUpdate()
                If Not ctlInheritedList.Filtered Then
                    ctlInheritedList.Filtered = True
                    ctlInheritedList.setTimeOut = glintFilterTimeout
                    AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                Else
                    ctlInheritedList.Filtered = False
                    ctlInheritedList.setTimeOut = glintFilterTimeout
                    RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                End If
                Me.ctlInheritedList.EndUpdate()
                Me.ctlInheritedList.Invalidate(True)

                If ctlInheritedList.Filtered Then
                    ' This message goes to the list's tab handle only after filtering has been
                    ' switched on.
                    SendMessageW(ctlInheritedList.handleForTab, &H1217, 0, 0)
                End If
            ElseIf Not (e.Alt AndAlso e.KeyCode = Keys.Menu) Then 'code added to call keymapped function
                If Not e.Shift Then
                    gfrmMDIMain.CallKeyMappedFunction(e, Me)
                End If
            End If
        End If
    End Sub

    Private Sub frmListTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.ctlInheritedList.Focus()
    End Sub

    Private Sub Initialize_CustomComponent()

        'To add Custom made columns into the sbpStatusStrip

        sbarStatusStrip.Items.Add(sbarTotal)
        ' Items appear in the strip in the order added, so the right-alignment item sits between
        ' the value and VWAP panels.
        sbarStatusStrip.Items.Add(sbarTotalBuy)
        sbarStatusStrip.Items.Add(sbarTotalBuyValue)
        sbarStatusStrip.Items.Add(sbarTotalSell)
        sbarStatusStrip.Items.Add(sbarTotalSellValue)
        sbarStatusStrip.Items.Add(sbarNetQty)
        sbarStatusStrip.Items.Add(sbpBuyAvgPrc)
        sbarStatusStrip.Items.Add(sbpSellAvgPrc)
        sbarStatusStrip.Items.Add(sbpValue)
        sbarStatusStrip.Items.Add(sbpForRightAlignment)
        sbarStatusStrip.Items.Add(sbpVWAP)
        ' The search control hides its user-type selection on this form.
        ctlSearchControl.ShowUserTypeSelection = False

    End Sub

#End Region

#Region "Control events"


    Private Sub btnResetFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetFilters.Click
        ' Column filters are cleared first.
        Me.ctlInheritedList.ResetColumnFiltering()

        ' Flipping Filtered twice leaves it as it was, but passes it through both states after the
        ' filters are cleared.
        If Me.ctlInheritedList.Filtered Then
            Me.ctlInheritedList.Filtered = False
            Me.ctlInheritedList.Filtered = True
        Else
            Me.ctlInheritedList.Filtered = True
            Me.ctlInheritedList.Filtered = False
        End If
        Logger.WriteLog("Filter reset frmListTrades")
    End Sub

#End Region

#Region "Filter Release"
    'When the filtering is applied then it is changing the status strip values
    'According to the filtered objects
    Private Sub ListItemsChangedAfterFiltering(ByVal sender As System.Object, ByVal e As FasTradeListview.ItemsChangedEventArgs)
        ' Totals are cleared and then recomputed through GetLablelNSetFocus with no argument, so
        ' the strip reflects only the items left after filtering.
        ClearStatusStrip()
        GetLablelNSetFocus(Nothing)
    End Sub
#End Region


End Class
