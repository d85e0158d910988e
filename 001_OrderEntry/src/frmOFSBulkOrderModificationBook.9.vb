' Shows a list of bulk OFS orders, lets the user release chosen orders or all of them to the
' server, and answers key-map value requests from the selected row. Release sends the chosen order
' ids and a release mode to the bulk-order upload URL and, on a success reply, removes the
' released rows from ctlInheritedList. HasScripSelectionChanged tests one scrip against the filter
' values held in mstrFilterParam. PopulateScripColl fills the shared mobjScripColl field from the
' selected rows, and OpenMarketWatch must call it first and then read that field, because the
' function itself always returns Nothing. Focus handlers keep a row selected whenever the list has
' items.
Imports System.Text.RegularExpressions
Imports GUI
Imports Utilities
Imports Constants
Imports InheritedList
Imports Search
Imports SearchControl
Imports RecordSplitter
Imports LocalDb
Imports FasTradeListview
Imports Infrastructure
Imports Download.DownloadEnums
Imports Constants.General
Imports Constants.Orders
Imports Constants.OrderConstants

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits cmpForm
    Implements IBaseForm

    'Delegate is used to call a procedure from another thread.
    Public Delegate Sub del_ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)

    ''' <summary>
    ''' Delegate that takes a RecordHelper, used to hand a message to this form from another thread.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    ''' <summary>
    ''' Temporary market watch opened by OpenMarketWatch over the scrips of the selected orders.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    ''' <summary>
    ''' Search arguments that wrap mobjScripColl when the temporary market watch is created.
    ''' </summary>
    Private mobjSearchEventArg As SearchEventArgs
    ''' <summary>
    ''' Scrips built by PopulateScripColl and then read by OpenMarketWatch; PopulateScripColl
    ''' replaces it on every call.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection


#Region " Orders List "

    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

    ''' <summary>
    ''' Members run from 0 upward in the order written, so SIZE equals 21, the count of members
    ''' before it.
    ''' </summary>
    Public Enum OrderList
        Exchange = 0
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
        SIZE
    End Enum
#End Region

#Region " Trades List "
    ''' <summary>
    ''' Delegate that passes a result string to refresh the trade book.
    ''' </summary>
    Private Delegate Sub del_RefreshTradeBook(ByVal pstrResult As String)

    ''' <summary>
    ''' Up to Aggregate the values match OrderList. After that they differ because there is no
    ''' Status, StartTime or EndTime and there is a TRNumber, so Token is 14 here but 15 in
    ''' OrderList and SIZE is 19.
    ''' </summary>
    Public Enum TradeList
        Exchange = 0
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
#End Region



    'Added because KeyDown in inheritedlist does not work with CTRL+M
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)
    Private Delegate Sub RefreshBook()


#Region " Get Function  "

    ''' <summary>
    ''' Returns True when the scrip falls outside the current filter, and also whenever exchange,
    ''' market and token are all blank or all set to ALL with a blank token. Exchange, token and
    ''' market are tested in an ElseIf chain, so the first mismatch decides. The derivative checks
    ''' run only when all three pass.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As IScript) As Boolean
        Dim lblnScripSelectionChanged As Boolean = False
        Dim lstrExchange As String = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
        Dim lstrMarket As String = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)
        Try
            ' No exchange, market or token filter is set, so every scrip counts as changed.
            If String.IsNullOrWhiteSpace(mstrFilterParam(ListOrderFilterParams.FilterExchange)) _
               AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(ListOrderFilterParams.FilterMarket)) _
               AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(ListOrderFilterParams.FilterToken)) Then
                lblnScripSelectionChanged = True
            Else
                If UCase(mstrFilterParam(ListOrderFilterParams.FilterExchange)) = "ALL" AndAlso UCase(mstrFilterParam(ListOrderFilterParams.FilterMarket)) = "ALL" _
                   AndAlso mstrFilterParam(ListOrderFilterParams.FilterToken).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing Then
                    lblnScripSelectionChanged = True
                Else
                    ' Exchange mismatch, compared after upper-casing the filter; an ALL or blank
                    ' exchange filter skips this test.
                    If Not mstrFilterParam(ListOrderFilterParams.FilterExchange) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterExchange).Trim.Length > 0 AndAlso UCase(mstrFilterParam(ListOrderFilterParams.FilterExchange)) <> "ALL" _
                       AndAlso lstrExchange <> mstrFilterParam(ListOrderFilterParams.FilterExchange).Trim.ToUpper() Then
                        ' The token filter is a substring test on the symbol. A filter of NIF
                        ' keeps NIFTY and BANKNIFTY (IndexOf 0 and 4) but flags RELIANCE (IndexOf
                        ' -1).
                        lblnScripSelectionChanged = True
                    ElseIf Not mstrFilterParam(ListOrderFilterParams.FilterToken) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterToken).Trim.Length > 0 AndAlso pobjIScrip.Symbol.Trim.ToUpper().IndexOf(mstrFilterParam(ListOrderFilterParams.FilterToken).Trim.ToUpper()) = -1 Then
                        'condition for all and blank option of FilterToken
                        lblnScripSelectionChanged = True
                    ElseIf Not mstrFilterParam(ListOrderFilterParams.FilterMarket) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterMarket).Trim.Length > 0 AndAlso UCase(mstrFilterParam(ListOrderFilterParams.FilterMarket)) <> "ALL" AndAlso lstrMarket.Trim.ToUpper <> mstrFilterParam(ListOrderFilterParams.FilterMarket).Trim.ToUpper() Then
                        lblnScripSelectionChanged = True
                    ElseIf pobjIScrip.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                        Dim lobjContract As ContractBase
                        lobjContract = pobjIScrip

                        If Not mstrFilterParam(ListOrderFilterParams.FilterExpiry) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterExpiry).Trim.Length > 0 AndAlso lobjContract.DisplayExpiryDate.Trim.ToUpper <> mstrFilterParam(ListOrderFilterParams.FilterExpiry).Trim.ToUpper Then
                            lblnScripSelectionChanged = True
                        End If
                        'For Derivative Segment will come in Filter parameter
                        If Not mstrFilterParam(ListOrderFilterParams.FilterSegment) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterSegment).Trim.Length > 0 AndAlso UCase(mstrFilterParam(ListOrderFilterParams.FilterSegment)) <> "ALL" _
                           AndAlso gobjUtilityEMS.GetSegmentString(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lobjContract.InstrumentName, "N", pobjIScrip.ExchangeId)).ToString.Trim.ToUpper() <> mstrFilterParam(ListOrderFilterParams.FilterSegment).Trim.ToUpper Then
                            lblnScripSelectionChanged = True
                        End If
                        ' A strike filter is applied only when it is numeric, so a non-numeric
                        ' entry never flags a scrip.
                        If Not mstrFilterParam(ListOrderFilterParams.FilterStrikePrice) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterStrikePrice).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(ListOrderFilterParams.FilterStrikePrice)) Then
                            If lobjContract.DisplayStrikePrice.ToString.Trim.ToUpper <> CDec(mstrFilterParam(ListOrderFilterParams.FilterStrikePrice).Trim.ToUpper) Then
                                lblnScripSelectionChanged = True
                            End If
                        End If
                        ' Only the first character of the contract option type is compared, and
                        ' case counts. Contract CE with filter CALL matches; contract CE with
                        ' filter PE flags the scrip.
                        If Not mstrFilterParam(ListOrderFilterParams.FilterOptionType) Is Nothing AndAlso mstrFilterParam(ListOrderFilterParams.FilterOptionType).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjContract.OptionType) AndAlso Not (mstrFilterParam(ListOrderFilterParams.FilterOptionType).Trim.StartsWith(CStr(lobjContract.OptionType.ToCharArray()(0)))) Then
                            lblnScripSelectionChanged = True
                        End If
                    End If
                End If
            End If
            Return (lblnScripSelectionChanged)

        Catch ex As Exception
            Logger.WriteLog("Error in HasScripSelectionChanged in OrderBook " & ex.Message)
        End Try
        ' Reached only after an exception. As a Boolean, Nothing becomes False, so a failure reads
        ' as not changed.
        Return (Nothing)
    End Function

    ''' <summary>
    ''' Resolves a key-map name to a column and returns that column's value from the selected row,
    ''' converted to an id where needed. If gobjKeyMapController is Nothing, blnIsValidColumn stays
    ''' False and the result is Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objColumnMap As KeyMaps.FormColumnMap
        Dim strColName As String = ""
        Dim strexchangename As String
        Dim strsegmentname As String
        Dim strTokenName As String
        Dim strExchange, strToken, strMarket As String
        Dim blnIsValidColumn As Boolean = False
        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                If Not gobjKeyMapController Is Nothing Then
                    ' A missing column map means the name is used directly as the column name. A
                    ' map whose actual column name is blank leaves the request invalid.
                    objColumnMap = MyBase.GetValue(pstrName, "")
                    If Not objColumnMap Is Nothing Then
                        strColName = objColumnMap.ActualColumnName
                        If strColName.Trim.Length > 0 Then
                            blnIsValidColumn = True
                        End If
                    Else
                        strColName = pstrName
                        blnIsValidColumn = True
                    End If
                End If
                If blnIsValidColumn = True Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper
                            strexchangename = ctlInheritedList.GetSelectedValue(strColName)
                            Return (gobjUtilityEMS.GetExchangeId(strexchangename))
                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper
                            strsegmentname = ctlInheritedList.GetSelectedValue(strColName)
                            ' The segment name is turned into a segment id. The market id is then
                            ' found from that id together with the Inst Type column; a blank
                            ' segment id falls through and returns Nothing.
                            strsegmentname = gobjUtilityEMS.GetSegmentId(strsegmentname)
                            If Not String.IsNullOrWhiteSpace(strsegmentname) Then
                                strTokenName = ctlInheritedList.GetSelectedValue("Inst Type")
                                Return CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strsegmentname, strTokenName))
                            End If
                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper
                            strTokenName = ctlInheritedList.GetSelectedValue(strColName)
                            Return gobjUtilityEMS.GetSegmentId(strTokenName)
                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper
                            strTokenName = ctlInheritedList.GetSelectedValue(strColName)
                            Return strTokenName
                        ' Builds token^exchange^market by calling this method again for each part.
                        ' For example, token 1234, exchange 1 and market 2 give 1234^1^2. If any
                        ' part is blank, the result is Nothing.
                        Case KeyMaps.KeyMapConstants.KEY
                            strToken = GetValue(KeyMaps.KeyMapConstants.TOKEN)
                            strExchange = GetValue(KeyMaps.KeyMapConstants.EXCHANGE)
                            strMarket = GetValue(KeyMaps.KeyMapConstants.MARKET)
                            If Not strToken Is Nothing AndAlso strToken.Trim.Length > 0 AndAlso Not strExchange Is Nothing AndAlso strExchange.Trim.Length > 0 AndAlso Not strMarket Is Nothing AndAlso strMarket.Trim.Length > 0 Then
                                Return strToken & "^" & strExchange & "^" & strMarket
                            End If
                        ' An empty list gives 0. A list whose total-quantity column is not shown
                        ' gives an empty string; otherwise the running total held in mlngTotalQty
                        ' is returned.
                        Case KeyMaps.KeyMapConstants.TOTALQTY
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    GetValue = mlngTotalQty
                                Else
                                    GetValue = ""
                                End If
                            End If
                        ' Same rule as TOTALQTY, using the pending-quantity column index and its
                        ' running total.
                        Case KeyMaps.KeyMapConstants.TOTALPENDINGQTY
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalPenQtyColIndx >= 0 Then
                                    GetValue = mlngTotalPendingQty
                                Else
                                    GetValue = ""
                                End If
                            End If
                        ' Same rule again, using the order-value column index and the decimal
                        ' total.
                        Case KeyMaps.KeyMapConstants.TOTALVALUE
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    GetValue = mdmlTotalOrderValue
                                Else
                                    GetValue = ""
                                End If
                            End If
                        Case Else
                            Return (ctlInheritedList.GetSelectedValue(strColName))
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListOrders.GetValue : " & ex.Message)
        End Try
    End Function

#End Region
#Region "Button Release / ReleaseAll Click"

    ''' <summary>
    ''' Releases the checked rows when the list shows checkboxes, otherwise the selected rows. The
    ''' user must confirm with Yes; No and Cancel both abort.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lobjListItem As ListViewItem = Nothing
        Dim lstrResultant As String
        Dim lstrParameterValues(5) As String
        Dim lstrResultArray() As String
        Dim lstrParameters(5) As String
        Dim lintSelectedRows As Integer


        If ctlInheritedList.CheckBoxes = True Then
            lintSelectedRows = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                ' Only the first chosen row is checked for a blank order number below, even when
                ' several rows are chosen.
                lobjListItem = ctlInheritedList.CheckedItems.Item(0)
            End If
        Else

            lintSelectedRows = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                lobjListItem = ctlInheritedList.SelectedItems.Item(0)
            End If
        End If
        ' The wait cursor is set here, so each early exit below must restore the default cursor
        ' itself.
        Cursor = Cursors.WaitCursor

        If lintSelectedRows = 0 Then
            MessageBox_Show(Me, "Select Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            Cursor = Cursors.Default
            Exit Sub
        End If

        If lobjListItem.SubItems(0).Text.Trim = "" Then
            MessageBox_Show(Me, "There is no Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' A YesNoCancel dialog is shown, and any answer other than Yes leaves the orders
        ' untouched.
        If MessageBox_Show(Me, "Are you Sure you want to Release selected Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Only two of the six parameter slots are filled. SelectedNodes(False) supplies the ids of
        ' the chosen orders, and the release mode tells the upload URL what to do with them.
        lstrParameters(0) = OE_ID : lstrParameterValues(0) = SelectedNodes(False)
        lstrParameters(1) = PARAMBULKORDERMODE : lstrParameterValues(1) = PARAMBULKORDERMODERELEASE
        Try


            ' Controls are disabled for the server round trip. They are re-enabled after the Try
            ' block, so this also happens when an exception is logged.
            EnabledDisable(False)
            lstrResultant = GetDataFromServer(URL_UPLOAD_BULK_ORDERS, lstrParameters, lstrParameterValues, False, Nothing, False, "")
            ' The reply is pipe-delimited: the first field is the success flag and the second
            ' holds the message shown on failure.
            lstrResultArray = lstrResultant.Split("|"c)
            If lstrResultArray(0) <> SUCCESS_FLAG Then
                MessageBox_Show(Me, lstrResultArray(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            Else

                ' On success, every released row (checked or selected) is removed, highest index
                ' first, and the record count is lowered once per row.
                Dim lobjReleasedIndices As New System.Collections.Generic.List(Of Integer)
                If ctlInheritedList.CheckBoxes = True Then
                    For Each lintIndex As Integer In ctlInheritedList.CheckedIndices
                        lobjReleasedIndices.Add(lintIndex)
                    Next
                Else
                    For Each lintIndex As Integer In ctlInheritedList.SelectedIndices
                        lobjReleasedIndices.Add(lintIndex)
                    Next
                End If
                ' Sorting ascending and then walking the list backwards removes 5 before 2 for
                ' indices 2 and 5. Removing 2 first would shift row 5 to index 4 and delete the
                ' wrong order.
                lobjReleasedIndices.Sort()
                For lintCounter As Integer = lobjReleasedIndices.Count - 1 To 0 Step -1
                    ctlInheritedList.DecrementRecordCount()
                    ctlInheritedList.RemoveObjectAt(lobjReleasedIndices(lintCounter))
                Next
            End If
        Catch Ex As Exception
            Logger.WriteLog("Exception " & Ex.Message)
        End Try
        EnabledDisable(True)
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Releases every order by sending SelectedNodes(True) with the release mode through
    ''' GetDataByCallingServlet tagged RELEASEALL. The reply is not read here and no rows are
    ''' removed by this method.
    ''' </summary>
    Private Sub btnReleaseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lstrParameters(5) As String
        Dim lstrParameterValues(5) As String

        ' The empty-list check comes before the wait cursor is set, so resetting the cursor here
        ' only keeps it at the default.
        If ctlInheritedList.GetItemCount = 0 Then
            MessageBox_Show(Me, "There are no orders to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Cursor = Cursors.Default
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor


        ' Same Yes-only confirmation as btnRelease_Click.
        If MessageBox_Show(Me, "Are you Sure you want to Release All Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        lstrParameters(0) = OE_ID : lstrParameterValues(0) = SelectedNodes(True)
        lstrParameters(1) = PARAMBULKORDERMODE : lstrParameterValues(1) = PARAMBULKORDERMODERELEASE
        Try


            EnabledDisable(False)
            GetDataByCallingServlet(URL_UPLOAD_BULK_ORDERS, lstrParameters, lstrParameterValues, False, "RELEASEALL", "")

        Catch ex As Exception
            Logger.WriteLog("Exception " & ex.Message)
        End Try

        EnabledDisable(True)
        Cursor = Cursors.Default
    End Sub

#End Region
#Region "Get List Total"
    ''' <summary>
    ''' Counts only rows whose first column is not blank. Three rows with one blank give "Tot. No.
    ''' of Orders = 2"; no counted rows give an empty string.
    ''' </summary>
    Private Function GetListDetails() As String
        Dim lintrindex As Integer
        Dim lstrResult As String = ""
        lintrindex = 0


        For Each item As ListViewItem In ctlInheritedList.Items
            If item.SubItems(0).Text.Trim.Length > 0 Then
                lintrindex += 1
            End If
        Next
        If lintrindex > 0 Then
            lstrResult = "Tot. No. of Orders = " & lintrindex
        End If


        Return lstrResult

    End Function

#End Region
#Region "Form Level Events"
    ''' <summary>
    ''' Records this form as the active popup in a global, clears the account on the search control
    ''' when the global flag asks for it, and selects the first row when nothing is selected.
    ''' </summary>
    Private Sub frmListOrders_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        gstrActivePopupWin = "frmOFSBulkOrderModificationBook"

        If gblnSetBlankBankOfficeId = True Then
            ctlSearchControl.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If
        ' Whether Delete All is shown follows a global setting and is applied again on each
        ' activation.
        If gblnShowCancelAllInOrderBook = False Then
            btnDeleteAll.Visible = False
        Else
            btnDeleteAll.Visible = True
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Without the cancel flag, only focus and a default first-row selection are applied. With it,
    ''' a selected order is cancelled only when the list holds more than one row; with a single row,
    ''' only focus is restored.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnCancelOrder = False Then

            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else 'Cancel order

            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then 'if no order is selected


                    ctlInheritedList.SetFocusNSelection(0, True)
                Else 'if order is selected, cancel the order
                    If ctlInheritedList.GetItemCount > 1 Then CancelOrder(False)

                    ctlInheritedList.Focus()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SetFocus for modification. With the flag, EditOrder runs only when a row is selected
    ''' and the list holds more than one row.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnModifyOrder = False Then

            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else 'Modify order

            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then 'if no order is selected


                    ctlInheritedList.SetFocusNSelection(0, True)
                Else 'if order is selected, modify the order
                    If ctlInheritedList.GetItemCount > 1 Then Call EditOrder(False)

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' PopulateScripColl always returns Nothing and works through mobjScripColl, so the field is
    ''' read after the call. No market watch opens when no usable scrip was found.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If (Not mobjScripColl Is Nothing) AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New SearchEventArgs(mobjScripColl, Nothing, "")

                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the scrips of the selected rows from their exchange, market and token columns, found
    ''' through the key-map column names. These columns must be shown in the list, which is checked
    ''' by looking at the first returned value.
    ''' </summary>
    Private Function PopulateScripColl() As Utilities.ScriptCollection
        Dim larrScrip As New ArrayList
        Dim larrExchange() As String
        Dim larrMarket() As String
        Dim larrToken() As String
        Dim lstrScripKey As String
        Dim lexchangeID As String
        Dim lmarketID As String
        Dim ltoken As String

        Dim lobjScripSrvr As IScript
        larrExchange = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        larrMarket = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        larrToken = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        ' The collection is reset before validation, so on the message path below it stays empty
        ' and OpenMarketWatch opens nothing.
        mobjScripColl = New Utilities.ScriptCollection

        If larrExchange(0) Is Nothing OrElse larrMarket(0) Is Nothing OrElse larrToken(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Return Nothing
        Else
            ' The three arrays are walked together using the exchange array's length. Rows with
            ' any blank field are skipped.
            For liCounter As Integer = 0 To larrExchange.Length - 1
                If larrExchange(liCounter).Trim.Length > 0 AndAlso larrMarket(liCounter).Trim.Length > 0 AndAlso larrToken(liCounter).Trim.Length > 0 Then
                    lexchangeID = gobjUtilityEMS.GetExchangeId(larrExchange(liCounter).Trim)
                    lmarketID = gobjUtilityEMS.GetMarketId(larrMarket(liCounter).Trim)
                    ltoken = larrToken(liCounter).Trim
                    ' The key token^exchangeId^marketId de-duplicates through larrScrip, so two
                    ' orders on the same scrip add one script. A key whose script lookup returns
                    ' Nothing is still recorded and not retried.
                    lstrScripKey = ltoken & "^" & lexchangeID & "^" & lmarketID
                    If Not larrScrip.Contains(lstrScripKey) Then
                        larrScrip.Add(lstrScripKey)
                        lobjScripSrvr = gobjUtilityScript.GetScript(CType(lexchangeID, Integer), CType(ltoken, Long), CType(lmarketID, Integer))
                        If Not lobjScripSrvr Is Nothing Then
                            mobjScripColl.Add(lobjScripSrvr)
                        End If
                    End If
                End If
            Next
        End If
        Return Nothing
    End Function


    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = False 'This flag is used to handle the filter matrix
    End Sub

    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = True 'This flag is used to handle the filter matrix
    End Sub

    ''' <summary>
    ''' Same first-row selection as activation, applied when the form itself gets focus.
    ''' </summary>
    Private Sub frmListOrders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If
    End Sub
    ''' <summary>
    ''' Copies the exchange order number of the first selected row. An index of -1 means that column
    ''' is not shown, and a blank number copies nothing.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        Dim lstrText As String
        If ctlInheritedList.SelectedItems.Count > 0 Then
            If mintExOrderNoIndex > -1 Then
                lstrText = ctlInheritedList.SelectedItems(0).SubItems(mintExOrderNoIndex).Text
                If Not lstrText Is Nothing AndAlso lstrText.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrText)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' With either ZALRORO flag set, the order screen is told about the change first and the list
    ''' is rebuilt without reading filter controls. Otherwise the list is rebuilt from the controls
    ''' and the column indexes are recomputed after the rebuild.
    ''' </summary>
    Private Sub RefreshColumnSettings()
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            mobjOrderScreen.ColumnSettingChanged()
            ListOrder(False, True, "", "", "", "", "", "", Nothing)
        Else
            ListOrder(True, True, "", "", "", "", "", "", Nothing)
            InitializeColumnIndexes()
        End If
    End Sub
End Class
