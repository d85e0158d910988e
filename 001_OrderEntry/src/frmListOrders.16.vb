' Runs the order book form: it keeps focus and a selected row on the order list, passes the
' selected row to cancel, edit, history and clipboard actions, and keeps status-bar totals in step
' with filtering. Column positions come from shared index fields, where -999 means the column is
' not shown, and from key maps that give column names. PopulateScripColl turns the selected rows
' into a deduplicated script collection in mobjScripColl, which OpenMarketWatch then passes to a
' temporary market watch. GetCurrentKey builds the same token^exchange^market key for one row.
#Region "References"

Imports System.ComponentModel
Imports FasTradeMessage
Imports RecordSplitter
Imports FasTradeListview

#End Region

Partial Public Class frmListOrders : Inherits GUI.cmpForm
    Implements IBaseForm

#Region "NESTED DELEGATE DEFINITIONS"
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)
    Private Delegate Sub del_EnabledDisable(ByVal pblnEnabled As Boolean)
    Private Delegate Sub RefreshBook()
    Private Delegate Sub del_RefreshTradeBook(ByVal pstrResult As String)
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)
    Public Delegate Sub del_ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)

#End Region

#Region "Constant Variables"

    ''' <summary>
    ''' Replaced each time OpenMarketWatch finds at least one script for the selected rows.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    ''' <summary>
    ''' Wraps mobjScripColl for the TemporaryMW constructor, with no other argument set.
    ''' </summary>
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Built again on every PopulateScripColl call; OpenMarketWatch reads it after that call
    ''' instead of using the function's return value.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection

    Friend WithEvents txtOrderNumber As GUI.cmpTextbox

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Members count up from 0, so SIZE equals 26, the number of members before it, and can size an
    ''' array indexed by them.
    ''' </summary>
    Public Enum OrderList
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
        Status
        Token
        ExpiryDate
        OrderNumber
        StartTime
        EndTime
        StrikePrice
        OrderTime
        ToOrderTime
        NonStopLoss
        NonFrozen
        LoginWise
        SIZE
    End Enum

    ''' <summary>
    ''' SIZE equals 19 here, the count of the trade members before it.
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
        StrikePrice
        SIZE
    End Enum



    ''' <summary>
    ''' On each activation this marks the form as the active popup, can clear the search account,
    ''' selects the first row if rows exist but none is selected, and matches the cancel-all button
    ''' to its global flag before setting up the search panel.
    ''' </summary>
    Private Sub frmListOrders_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        gstrActivePopupWin = "frmListOrders"
        If gblnSetBlankBankOfficeId = True Then ctlSearchControl.SelectedAccount = ""
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If
        If gblnShowCancelAllInOrderBook = True Then
            btnDeleteAll.Visible = True
        Else
            btnDeleteAll.Visible = False
        End If
        Try
            If Not dockmanger Is Nothing Then
                ' The "after load orders" flag is used once: each branch sets it back to False, so
                ' the panel is forced open only on the next activation. Without default-open it is
                ' restored from auto-hide to docked left; with it, it is slid into view.
                If gblnDefaultOpenSearchPanelInBooksAfterLoadOrders AndAlso Not gblnDefaultOpenSearchPanelInBooks Then
                    Dim objres As Crownwood.Magic.Docking.RestoreAutoHideState
                    objres = New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, dockmanger.Contents.Item(0))
                    objres.PerformRestore(dockmanger)
                    gblnDefaultOpenSearchPanelInBooksAfterLoadOrders = False
                ElseIf gblnDefaultOpenSearchPanelInBooksAfterLoadOrders AndAlso gblnDefaultOpenSearchPanelInBooks Then
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents.Item(0))
                    gblnDefaultOpenSearchPanelInBooksAfterLoadOrders = False
                End If
                ' Runs on every activation whatever the one-shot flag was. Errors here, such as an
                ' empty Contents collection, fall through to the empty Catch, so activation never
                ' fails on the docking panel.
                If Not gblnDefaultOpenSearchPanelInBooks Then
                    dockmanger.Contents.Item(0).Docked = True
                Else
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents.Item(0))
                End If
            End If
        Catch ex As Exception
            ' do nothing if some error occurs
        End Try

    End Sub
    ''' <summary>
    ''' Rewrites the price and trigger price cells of each row through TruncateNumber with 2 digits,
    ''' skipping currency-market rows. It always returns True, including when the list is empty.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim lobjOverview As Object
        Dim lstrExchange As String
        Dim lstrMarket As String
        Dim lstrAvgPrice As String = "0.0"
        Dim lstrSegment As String = ""
        Dim lstrTriggerPrice As String = "0.0"
        Dim lintcounter As Integer
        Dim lintRow As Integer = 0

        For lintcounter = lintRow To (ctlInheritedList.GetItemCount - 1)
            With ctlInheritedList
                lobjOverview = .GetModelObject(lintcounter)
                ' When the market column is absent lstrSegment keeps its starting "", so no row
                ' matches the currency market and each row is rewritten.
                If mintMarketIndex <> -999 Then lstrSegment = .GetValueOfObjectAt(lobjOverview, mintMarketIndex).Trim()
                If lstrSegment = Constants.General.MKT_CURRENCY Then
                    'Do Nothing
                    Continue For
                Else
                    ' A column at -999 is not shown, so that cell is left alone; cells that are
                    ' not numeric, such as blanks, are also skipped so CDbl never sees them.
                    If mintPriceIndex <> -999 Then
                        lstrAvgPrice = .GetValueOfObjectAt(lobjOverview, mintPriceIndex).Trim()
                        If IsNumeric(lstrAvgPrice) Then
                            Dim strPrice As String = gfrmMDIMain.TruncateNumber(CDbl(lstrAvgPrice), 2)
                            ctlInheritedList.SetModifiedValueToRecord(strPrice, lintcounter, mintPriceIndex, False, True)
                        End If
                    End If
                    If mintTriggerPrgIndex <> -999 Then
                        lstrTriggerPrice = .GetValueOfObjectAt(lobjOverview, mintTriggerPrgIndex).Trim()
                        If IsNumeric(lstrTriggerPrice) Then
                            Dim strTriggerPrice As String = gfrmMDIMain.TruncateNumber(CDbl(lstrTriggerPrice), 2)
                            ctlInheritedList.SetModifiedValueToRecord(strTriggerPrice, lintcounter, mintTriggerPrgIndex, False, True)
                        End If
                    End If
                End If

            End With
        Next
        Return True

    End Function

#End Region




#Region "Form Specific Functions"

    ''' <summary>
    ''' When pblnCancelOrder is False, or when nothing is selected, this only ensures a row is
    ''' selected. CancelOrder runs only with a selection and more than one row, so it is not called
    ''' when a single row is left.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnCancelOrder = False Then
            If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
            End If
        Else
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                Else
                    If ctlInheritedList.GetItemCount > 1 Then
                        CancelOrder(False)
                    End If
                    ctlInheritedList.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same selection rules as SetFocus, but calls EditOrder and does not focus the
    ''' list again afterwards.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnModifyOrder = False Then
            If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
            End If
        Else
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                Else
                    If ctlInheritedList.GetItemCount > 1 Then
                        EditOrder(False)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' PopulateScripColl is called only for its side effect on mobjScripColl; a market watch is
    ''' opened only if at least one script was found.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg, "Default", False, False, True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The three arrays hold the selected rows' Exchange, Market and Token values, index for index,
    ''' with column names taken from the key maps. The function always returns Nothing; the result
    ''' is left in mobjScripColl, which is reset at the start of every call.
    ''' </summary>
    Private Function PopulateScripColl() As Utilities.ScriptCollection
        Dim larrData As ArrayList = New ArrayList()
        Dim strExArr() As String, astrKey() As String
        Dim strData As String, lstrScrip As String, lstrToken As String
        Dim strExchange As String, strMkt As String, strKey As String
        Dim lintIndex As Integer, larrKey() As String
        Dim lobjScript As Utilities.IScript
        Dim lstrSeg() As String
        strExArr = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrSeg = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        astrKey = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New Utilities.ScriptCollection()


        ' A Nothing in the first slot is treated as a missing column, and the user is asked to add
        ' Exchange, Segment and Token before any script is built.
        If strExArr(0) Is Nothing OrElse lstrSeg(0) Is Nothing OrElse astrKey(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Return Nothing
        End If


        For lintIndex = 0 To strExArr.Length - 1
            ' Rows with any blank field are skipped, not reported.
            If strExArr(lintIndex).Trim.Length > 0 AndAlso lstrSeg(lintIndex).Trim.Length > 0 AndAlso astrKey(lintIndex).Trim.Length > 0 Then

                strExchange = gobjUtilityEMS.GetExchangeId(strExArr(lintIndex).Trim)
                strMkt = gobjUtilityEMS.GetMarketId(lstrSeg(lintIndex).Trim)
                lstrToken = astrKey(lintIndex).Trim
                ' The key is token^exchangeId^marketId, the same layout GetCurrentKey returns, and
                ' larrData holds these keys so each script is looked up once even when many orders
                ' share it.
                lstrScrip = lstrToken & "^" & strExchange & "^" & strMkt
                If larrData.Contains(lstrScrip) = False Then
                    larrData.Add(lstrScrip)
                    ' The string token is converted to a number for these comparisons. The token
                    ' range sets the market code passed to GetScript: 60000000 falls in the first
                    ' range and uses 200, 80000000 uses 400, and 1234 uses the row's own market
                    ' id.
                    If lstrToken > 50000000 AndAlso lstrToken <= 70000000 Then
                        lobjScript = gobjUtilityScript.GetScript(strExchange, lstrToken, 200)
                    ElseIf lstrToken > 70000000 Then
                        lobjScript = gobjUtilityScript.GetScript(strExchange, lstrToken, 400)
                    Else
                        lobjScript = gobjUtilityScript.GetScript(strExchange, lstrToken, CInt(strMkt))
                    End If
                    ' Tokens that GetScript cannot resolve are left out, so the collection can be
                    ' smaller than the number of unique keys.
                    If Not lobjScript Is Nothing Then
                        mobjScripColl.Add(lobjScript)
                    End If
                End If
            End If
        Next lintIndex

        Return Nothing
    End Function

#End Region

#Region " Control Events "

    ''' <summary>
    ''' The flag is kept true only while the order list holds keyboard focus.
    ''' </summary>
    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.LostFocus
        mblnFocusOnOrdList = False

    End Sub

    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.GotFocus
        mblnFocusOnOrdList = True

    End Sub

    ''' <summary>
    ''' Focus given to the form moves to the list, and the first row is selected when rows exist but
    ''' none is selected.
    ''' </summary>
    Private Sub frmListOrders_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If
    End Sub

#End Region



    ''' <summary>
    ''' Copies only the first selected row's exchange order number; a blank cell copies nothing.
    ''' mintExOrderNoIndex above -1 means the order-number column is shown.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        If ctlInheritedList.SelectedItems.Count > 0 Then
            Dim lstrOrdNum As String
            If mintExOrderNoIndex > -1 Then
                lstrOrdNum = CStr(ctlInheritedList.SelectedItems(0).SubItems(mintExOrderNoIndex).Text)
                If Not lstrOrdNum Is Nothing AndAlso lstrOrdNum.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrOrdNum)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)

            End If
        Else
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns the token^exchangeId^marketId key for the first selected row, using the same order
    ''' as PopulateScripColl. It returns "" when any of the four columns is missing or nothing is
    ''' selected. The symbol column is only checked for presence and is not part of the key.
    ''' </summary>
    Public Function GetCurrentKey() As String
        Dim intCount As Integer

        Dim lintExch As Short = -999
        Dim lintSymbol As Short = -999
        Dim lintMkt As Short = -999
        Dim lintToken As Short = -999
        Dim litem As ListViewItem = Nothing
        Dim lstrKey As String = ""
        lintExch = ctlInheritedList.GetColumnIndex("Exch")
        lintMkt = ctlInheritedList.GetColumnIndex("Market")
        lintToken = ctlInheritedList.GetColumnIndex("OEToken")
        lintSymbol = ctlInheritedList.GetColumnIndex(Constants.SearchConstants.PARAMSYMBOL)
        If lintSymbol = -999 OrElse lintExch = -999 OrElse lintMkt = -999 OrElse lintToken = -999 Then
            Return ""
        End If
        intCount = ctlInheritedList.SelectedItems.Count
        If ctlInheritedList.SelectedItems.Count > 0 Then
            litem = ctlInheritedList.SelectedItems(0)
        End If
        Dim larrSelectedItems As Collections.IList = ctlInheritedList.SelectedItems
        ' litem was set under the same count check, so it is not Nothing here.
        If larrSelectedItems.Count > 0 Then
            lstrKey = litem.SubItems(lintToken).Text.Trim()
            lstrKey = lstrKey & "^"
            lstrKey = lstrKey & gobjUtilityEMS.GetExchangeId(litem.SubItems(lintExch).Text.Trim)
            lstrKey = lstrKey & "^"
            lstrKey = lstrKey & gobjUtilityEMS.GetMarketId(litem.SubItems(lintMkt).Text.Trim)
        End If
        Return lstrKey
    End Function

    ''' <summary>
    ''' The activity log window opens even after a warning. The order number is filled in only when
    ''' the selected row has a non-blank one; otherwise the window opens without it.
    ''' </summary>
    Public Sub OpenOrderHistory(ByVal pobjEvent As KeyEventArgs)
        Dim lfrmOrderHistoryDisplay As frmListActivityLog
        Dim lstrOrdNum As String = ""
        If ctlInheritedList.SelectedItems.Count > 0 Then
            If mintExOrderNoIndex > -1 Then
                lstrOrdNum = CStr(ctlInheritedList.SelectedItems(0).SubItems(mintExOrderNoIndex).Text)
                If Not lstrOrdNum Is Nothing AndAlso lstrOrdNum.Trim.Length > 0 Then
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
        lfrmOrderHistoryDisplay = New frmListActivityLog
        If lstrOrdNum.Trim <> "" Then lfrmOrderHistoryDisplay.txtOrderNumber.Text = lstrOrdNum
        lfrmOrderHistoryDisplay.Show()
        lfrmOrderHistoryDisplay.Activate()
    End Sub

    ''' <summary>
    ''' After the column filters are cleared, Filtered is switched twice so its setter runs and the
    ''' property ends at the value it had before.
    ''' </summary>
    Private Sub btnResetFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetFilters.Click
        ctlInheritedList.ResetColumnFiltering()
        If ctlInheritedList.Filtered = True Then
            ctlInheritedList.Filtered = False
            ctlInheritedList.Filtered = True
        Else
            ctlInheritedList.Filtered = True
            ctlInheritedList.Filtered = False
        End If
        Infrastructure.Logger.WriteLog("Filter reset frmListOrders")
        Exit Sub
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The Cancel button reuses the Escape handling in the form's KeyDown handler, with no
        ' sender.
        frmListOrders_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' Only administrators get this recalculation. The status-bar panels are blanked, then each
    ''' visible row is added back through CalculateTotals with False.
    ''' </summary>
    Private Sub ReCalculateTotalsForAdmins()
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
            Dim lintRow As Integer = 0
            Dim lintCount As Integer
            sbpPendingQty.Text = ""
            sbpQty.Text = ""
            sbarTotal.Text = ""
            sbpValue.Text = ""
            ' The totals are zeroed before summing, otherwise each recalculation would add
            ' onto the last.
            mlngTotalQty = 0
            mlngTotalPendingQty = 0
            mdmlTotalOrderValue = 0
            For lintCount = lintRow To (ctlInheritedList.GetItemCount - 1)
                With ctlInheritedList
                    CalculateTotals(lintCount, False)
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Called after filtering changes the visible items. The status strip is cleared first, then
    ''' totals are rebuilt from the rows now shown: per row for administrators and through
    ''' ReCalculateTotals for everyone else.
    ''' </summary>
    Private Sub ListItemsChangedAfterFiltering(ByVal sender As Object, ByVal e As FasTradeListview.ItemsChangedEventArgs)
        ClearOrderStatusStrip()
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
            ReCalculateTotalsForAdmins()
        Else
            ReCalculateTotals()
        End If
    End Sub

End Class
