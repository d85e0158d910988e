' Shows the current user's quote strategies in a list, filters it through the search control, and
' writes live order and trade activity back into the rows and the database. Rows come from the
' per-user quote-entry database through a ScreenSQL object queried with a WHERE clause built from
' the search control. ChangeIdsToText rewrites coded columns as display text before the list
' receives them. The New, View and Modify buttons open frmQuoteOrderEntry dialogs, and their
' events call back here to save, change status, reload or pass on sent orders. Order and trade
' stream records go through AutoRefresh to UpdateVariables, which finds the running Strategy in
' gobjActiveStrategyCache by a "user^exchange^market^token" key. Price broadcasts go through
' ReceiveMBP_Message to UpdateLTP on the UI thread.
Imports System.Text
Imports System.ComponentModel
Imports LocalDb
Imports Utilities
Imports Constants
Imports ContractSelector
Imports ExportData
Imports CommonDialog
Imports SearchControl
Imports MultilegMW
Imports RecordSplitter
Imports Infrastructure.Logger


Partial Public Class frmQuoteStrategies

    ''' <summary>
    ''' Created on the first successful FetchRecords and reused after that. It runs the list query
    ''' and holds the result text in FullData.
    ''' </summary>
    Private mobjAutoQuoteStrategiesScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Maps upper-case order column names to field positions in an order stream record, with -1
    ''' where a name has no field. It is built once and is also handed to the screen object as its
    ''' NameLocationMap.
    ''' </summary>
    Private mobjOrderNameLocationMap As Hashtable
    ''' <summary>
    ''' Maps upper-case trade column names to field positions in a trade stream record, with -1
    ''' where a name has no field. It is built once, by PopulateTradeNameLocationMapColl.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    Private mstrNameParameters(30) As String
    Private mstrValueParameters(30) As String

    ''' <summary>
    ''' Slots 0 to 4 hold the search criteria: 0 exchange, 1 account, 2 symbol, 3 long expiry date
    ''' and 4 market. GetWhereClauseForZALRORO fills them, and checkForFilter reads them with the
    ''' same meaning.
    ''' </summary>
    Private mstrFilterParam(5) As String

    ''' <summary>
    ''' Field positions inside a price broadcast record. UpdateLTP reads Exchange, Segment,
    ''' CommonToken and LastTradePrice.
    ''' </summary>
    Private Enum POSITION As Integer
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NseToken = 5
        ZalvitroToken = 6
        LastTradePrice = 8
    End Enum

    ''' <summary>
    ''' Column order of a strategy row. The sub-item indices written by UpdateControls (24 to 31)
    ''' and StrategyStatusChanged (2, 17, 18, 20, 22, 23, 32) match these numbers. ChangeIdsToText
    ''' reads record fields 7, 9 and 14, which are ExhangeId, MarketId and ExpiryDate in this
    ''' numbering.
    ''' </summary>
    Public Enum QuoteStrategyColumns
        SchemeId = 0
        StrategyName = 1
        Status = 2
        BackOfficeId = 3
        UserId = 4
        ProClient = 5
        ExhangeString = 6
        ExhangeId = 7
        MarketString = 8
        MarketId = 9
        Token = 10
        Symbol = 11
        Series = 12
        InstrumentName = 13
        ExpiryDate = 14
        StrikePrice = 15
        OptionType = 16
        Qty = 17
        BuyPrice = 18
        PriceDiff = 19
        SellPrice = 20
        Frequency = 21
        NoOfRounds = 22
        Duration = 23
        Executed_Buy_Rounds = 24
        Executed_Sell_Rounds = 25
        Pending_Buy_Rounds = 26
        Pending_Sell_Rounds = 27
        Executed_Buy_Qty = 28
        Executed_Sell_Qty = 29
        Pending_Buy_Qty = 30
        Pending_Sell_Qty = 31
        Id = 32
    End Enum

    ''' <summary>
    ''' Raised again by OrderSent whenever an order-entry dialog opened from this list raises its
    ''' own ForceFullOrderSent, so one subscriber here hears sends from every such dialog.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    ''' <summary>
    ''' Sets up the list screen id, the search control's login and the docked search panel. Any
    ''' exception is logged and not rethrown, so a failure partway leaves the later steps undone.
    ''' </summary>
    Private Sub frmQuoteStrategies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The list outlives its close (hidden), and the trade stream reaches it through this.
            gobjfrmQuoteStrategies = Me
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_QUOTESTRATEGIES
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            ShowDockableMsgPnl(Me, pnlSearch, "Strategy Search.", 3, pnlSearchResult, dockmanger)
            ' The flag is worked out for the logged-in user and back-office id before the search
            ' panel's shown or hidden state is applied.
            ctlInheritedList.FetchNSaveToZALRORO = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        Catch ex As Exception
            WriteLog("Error in QuoteStrategy Load." & ex.Message)
            WriteLog("Error in QuoteStrategy Load. StackTrace :- " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the instance that gobjfrmQuoteStrategies points to stays usable
    ''' for the stream callbacks.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Opens a blank dialog in mode 1 with all four callbacks wired, so saves, status changes and
    ''' reloads from the dialog land in this form while it is shown modally. Exceptions from
    ''' ShowDialog are swallowed.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objOrderEntryForm As New frmQuoteOrderEntry

        objOrderEntryForm.IsManulaEntry = False
        ' Across this form, mode 1 is used for a new strategy, 2 for modify and 3 for view.
        objOrderEntryForm.Mode = 1
        AddHandler objOrderEntryForm.ForceFullOrderSent, AddressOf OrderSent
        AddHandler objOrderEntryForm.SaveStrategyDetails, AddressOf SaveStrategyToDatabase
        AddHandler objOrderEntryForm.StrategyStatusChanged, AddressOf StrategyStatusChanged
        ' The dialog's RefreshBook reloads the whole list with the current search criteria.
        AddHandler objOrderEntryForm.RefreshBook, AddressOf FetchRecords

        Try
            objOrderEntryForm.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds StrategyDetails from the checked row, then looks for a running Strategy under that
    ''' row's key. A running strategy's own dialog is reused in view mode. Otherwise a fresh view
    ''' dialog is made. View dialogs get only the order-sent relay, not the save, status or refresh
    ''' callbacks.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim lobjStrategy As Strategy
            Dim lstrKey As String
            Dim lobjStrategyDetails As New ZALRORO.StrategyDetails
            Dim lobjOrderEntryForm As frmQuoteOrderEntry

            lobjStrategyDetails.PopulateObject(ctlInheritedList)

            ' Conversion errors in GetSelectedKey are not caught here, so a non-numeric id cell
            ' ends the click with an exception.
            lstrKey = GetSelectedKey()

            lobjStrategy = gobjActiveStrategyCache.Item(lstrKey)


            If Not lobjStrategy Is Nothing Then
                lobjOrderEntryForm = lobjStrategy.OrderEntryForm
                If Not lobjOrderEntryForm Is Nothing Then
                    lobjOrderEntryForm.IsManulaEntry = False
                    lobjOrderEntryForm.Mode = 3
                    lobjOrderEntryForm.StrategyDetails = lobjStrategyDetails
                    ' The same cached dialog can be viewed many times. Removing first keeps
                    ' OrderSent attached once, so a send is relayed once and not once per past
                    ' view. RemoveHandler does nothing when the handler is not attached.
                    RemoveHandler lobjOrderEntryForm.ForceFullOrderSent, AddressOf OrderSent
                    AddHandler lobjOrderEntryForm.ForceFullOrderSent, AddressOf OrderSent

                    Try
                        lobjOrderEntryForm.ShowDialog()
                    Catch ex As Exception
                    End Try
                Else
                    ' Reached when a strategy is in the cache but its dialog reference is Nothing.
                    MyMessage.Show("Error while viewing the Stategy Details. Form Object Disposed.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
            Else
                ' No running strategy for this row, so a fresh dialog shows the stored details.
                lobjOrderEntryForm = New frmQuoteOrderEntry
                lobjOrderEntryForm.IsManulaEntry = False
                lobjOrderEntryForm.Mode = 3
                lobjOrderEntryForm.StrategyDetails = lobjStrategyDetails

                AddHandler lobjOrderEntryForm.ForceFullOrderSent, AddressOf OrderSent

                Try
                    lobjOrderEntryForm.ShowDialog()
                Catch ex As Exception
                End Try

            End If
        Else
            MyMessage.Show("Please select a Scheme to view its details.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Loads the current user's strategy data for the day from the quote-entry connection and shows
    ''' it in a modal summary.
    ''' </summary>
    Private Sub btnDaySummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaySummary.Click
        Dim lobjDaySummaryForm As New frmDaySummary
        lobjDaySummaryForm.Data = ZALRORO.AutoQuoteOrder.GetDaysStrategy(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId)
        lobjDaySummaryForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Always builds a new mode-2 dialog from the checked row with all four callbacks wired, unlike
    ''' View, which reuses a running strategy's dialog.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim lobjOrderEntryForm As New frmQuoteOrderEntry
            Dim lobjStrategyDetails As New ZALRORO.StrategyDetails
            lobjStrategyDetails.PopulateObject(ctlInheritedList)
            lobjOrderEntryForm.IsManulaEntry = False
            lobjOrderEntryForm.Mode = 2
            lobjOrderEntryForm.StrategyDetails = lobjStrategyDetails
            AddHandler lobjOrderEntryForm.ForceFullOrderSent, AddressOf OrderSent
            AddHandler lobjOrderEntryForm.SaveStrategyDetails, AddressOf SaveStrategyToDatabase
            AddHandler lobjOrderEntryForm.StrategyStatusChanged, AddressOf StrategyStatusChanged
            AddHandler lobjOrderEntryForm.RefreshBook, AddressOf FetchRecords

            Try
                lobjOrderEntryForm.ShowDialog()
            Catch ex As Exception
            End Try
        Else
            MyMessage.Show("Please select a Strategy to Modify.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, naming the strategy from column 1 of the first checked row. A running
    ''' strategy under the row's key is stopped and taken out of the cache first. The database row
    ''' is then dropped by the id in column 0, and on success the list is reloaded. The stop and
    ''' cache removal happen even if the database drop then fails.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If ctlInheritedList.CheckedItems.Count > 0 Then
            If MyMessage.Show("Are you sure; you want to delete the Strategy " & ctlInheritedList.CheckedItems.Item(0).SubItems(1).Text, gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                Dim lstrKey As String
                Dim lobjStrategy As Strategy
                Dim lbolResult As Boolean

                lstrKey = GetSelectedKey()

                Dim lstrStrategyId As String
                lstrStrategyId = ctlInheritedList.CheckedItems.Item(0).Text

                ' The key comes from the same row, so it points at the same running strategy that
                ' AutoRefresh and UpdateLTP update.
                If gobjActiveStrategyCache.Contains(lstrKey) Then
                    lobjStrategy = gobjActiveStrategyCache.Item(lstrKey)

                    If Not lobjStrategy Is Nothing Then
                        ' The strategy's thread is stopped before the cache entry goes, so no
                        ' worker keeps running for a strategy that can no longer be found.
                        lobjStrategy.StopThread()
                        lobjStrategy = Nothing
                    End If
                    gobjActiveStrategyCache.Remove(lstrKey)
                End If

                ' The strategy id is the row's own text, which is column 0 (SchemeId).
                lbolResult = ZALRORO.AutoQuoteOrder.DropStrategyForUser(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, lstrStrategyId)

                If Not lbolResult Then

                    MyMessage.Show("Failed to Remove Strategy from Database. ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                Else

                    MyMessage.Show("Strategy Successfully Deleted.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    FetchRecords()

                End If
            End If
        Else
            MyMessage.Show("No Strategy selected for deletion.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Reads the UserId, ExchangeId, MarketId and Token cells of the first checked row, found by
    ''' column name, and joins them with GetKey. For user 1001, exchange 2, market 3 and token 45678
    ''' the result is "1001^2^3^45678". With nothing checked it returns an empty string. Non-numeric
    ''' cell text throws to the caller.
    ''' </summary>
    Private Function GetSelectedKey() As String
        Dim lstrKey As String = ""
        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim lstrUserId As String
            Dim lintExchangeId As Short
            Dim lintMarketId As Short
            Dim lintToken As Long

            Dim plngUserId As Long
            Dim pintExchangeId As Short
            Dim pintMarketId As Short
            Dim plngToken As Long


            Dim lintUserColumn As Integer = ctlInheritedList.GetColumnIndex("UserId")
            Dim lintExchColumn As Integer = ctlInheritedList.GetColumnIndex("ExchangeId")
            Dim lintMarketColumn As Integer = ctlInheritedList.GetColumnIndex("MarketId")
            Dim lintTokenColumn As Integer = ctlInheritedList.GetColumnIndex("Token")

            lstrUserId = ctlInheritedList.CheckedItems.Item(0).SubItems(lintUserColumn).Text
            ' Cell text is converted to the numeric type on assignment, so " 02" becomes 2 and the
            ' key carries no padding.
            lintExchangeId = ctlInheritedList.CheckedItems.Item(0).SubItems(lintExchColumn).Text
            lintMarketId = ctlInheritedList.CheckedItems.Item(0).SubItems(lintMarketColumn).Text
            lintToken = ctlInheritedList.CheckedItems.Item(0).SubItems(lintTokenColumn).Text

            plngUserId = CLng(lstrUserId)
            pintExchangeId = CShort(lintExchangeId)
            pintMarketId = CShort(lintMarketId)
            plngToken = CLng(lintToken)

            lstrKey = GetKey(plngUserId, pintExchangeId, pintMarketId, plngToken)
        End If

        Return lstrKey
    End Function

    ''' <summary>
    ''' Joins the four values with "^" in the fixed order user, exchange, market, token.
    ''' UpdateVariables builds the same format inline, so a key made from a list row and a key made
    ''' from a stream record find the same cache entry.
    ''' </summary>
    Private Function GetKey(ByVal plngUserID As Long, ByVal pintExchangeId As Short, ByVal pintMarketId As Short, ByVal plngToken As Long) As String

        Dim lstrBuilder As StringBuilder = New StringBuilder

        lstrBuilder.Append(plngUserID)
        lstrBuilder.Append("^")
        lstrBuilder.Append(pintExchangeId)
        lstrBuilder.Append("^")
        lstrBuilder.Append(pintMarketId)
        lstrBuilder.Append("^")
        lstrBuilder.Append(plngToken)

        Return lstrBuilder.ToString
    End Function
    ''' <summary>
    ''' Reloads the list with whatever is in the search control at the moment of the click.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        FetchRecords()

    End Sub
    ''' <summary>
    ''' Serialised on the form instance together with UpdateLTP. Only ZALRORO users (gblnZALROROAll or
    ''' gblnZALROROSelf) load data. Errors are swallowed and the cursor is reset either way.
    ''' </summary>
    Private Sub FetchRecords()

        SyncLock Me

            Try
                ' The maps must exist before the screen object is built, because its
                ' NameLocationMap is set from the order map.
                PopulateOrderNameLocationMapColl()
                PopulateTradeNameLocationMapColl()

                ' Users with neither ZALRORO flag get a message and no data.
                If Not (gblnZALROROAll OrElse gblnZALROROSelf) Then

                    CommonDialog.MyMessage.Show("Auto Quote Entry is only configured for ZALRORO user.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                Else
                    ' First call only: creates the screen object and hooks its connection request.
                    ' Later calls reuse it.
                    If mobjAutoQuoteStrategiesScreen Is Nothing Then
                        mobjAutoQuoteStrategiesScreen = New ScreenSQL(gobjUtilityLoginDetails.UserId, ScreenConstants.SCREEN_LIST_QUOTESTRATEGIES, gobjSQLScreensConn, gobjUserScreenFieldsConn)

                        ' The screen object asks for its connection through this event.
                        ' GetQuoteEntryDbConnection reopens the shared connection if it is closed.
                        AddHandler mobjAutoQuoteStrategiesScreen.GetDatabaseConnection, AddressOf GetQuoteEntryDbConnection
                        mobjAutoQuoteStrategiesScreen.NameLocationMap = mobjOrderNameLocationMap

                        FetchNSetData()
                    End If

                    FetchNSetData()
                End If

            Catch

            End Try

            ' Runs whether or not an exception was swallowed above.
            Me.Cursor = Cursors.Default

        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause from the search control, runs the query, and gives the list the
    ''' converted result. Any failure is logged, and the list is not given a new message.
    ''' </summary>
    Private Sub FetchNSetData()
        Dim lstrWhereClause As String = ""
        Dim lstrZALROROMessage As String = ""

        Try

            lstrWhereClause = Me.GetWhereClauseForZALRORO()

            Call mobjAutoQuoteStrategiesScreen.ProcessHeaderData(lstrWhereClause, Nothing)

            lstrZALROROMessage = mobjAutoQuoteStrategiesScreen.FullData


            ctlInheritedList.SetMessage(ChangeIdsToText(lstrZALROROMessage))

        Catch ex As Exception

            WriteLog("Error in FetchNSetData. " & ex.Message)
            WriteLog("Error in FetchNSetData. StackTrace. :-" & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Record 0 carries the record count in field 4, and data records start at index 5. For each
    ''' data record with a non-blank first field, it rewrites expiry (field 14), frequency (21),
    ''' pro/client (5) and status (2) as display text. An exception stops the loop but is logged,
    ''' and the helper is still returned with the records converted so far.
    ''' </summary>
    Private Function ChangeIdsToText(ByVal pstrListMessage As String) As RecordSplitter.RecordHelper
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lintIndex As Integer
        Dim lintRecordCnt As Integer
        Dim lintMaxRecords As Integer
        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrListMessage)

        Try
            lintIndex = 0


            ' A count of 3 gives a last index of 2, so the loop runs 0 to 2 and visits records 5,
            ' 6 and 7. A count of 0 gives -1, and the loop does not run.
            lintMaxRecords = lobjRecordHelper.getField(0, 4) - 1

            For lintRecordCnt = 0 To lintMaxRecords

                lintIndex = 5 + lintRecordCnt

                If lobjRecordHelper.getField(lintIndex, 0).Trim.Length > 0 Then

                    ' The expiry text depends on the exchange id (field 7) and market id (field 9)
                    ' as well as the stored expiry value.
                    lobjRecordHelper.setField(lintIndex, 14, gobjUtilitySQLScript.GetStringExpiryDate(lobjRecordHelper.getField(lintIndex, 7), _
                                                                                                      lobjRecordHelper.getField(lintIndex, 14), _
                                                                                                      lobjRecordHelper.getField(lintIndex, 9)))


                    lobjRecordHelper.setField(lintIndex, 21, frmQuoteOrderEntry.GetFrequecyString(lobjRecordHelper.getField(lintIndex, 21)))
                    ' The pro/client code is converted to Short first, so a non-numeric value
                    ' throws and ends the conversion loop.
                    lobjRecordHelper.setField(lintIndex, 5, frmQuoteOrderEntry.IsProClient(CShort(lobjRecordHelper.getField(lintIndex, 5))))

                    lobjRecordHelper.setField(lintIndex, 2, frmQuoteOrderEntry.GetStatusString(lobjRecordHelper.getField(lintIndex, 2)))
                End If
            Next

        Catch ex As Exception
            WriteLog("Error in changeIds to Text in frmQuoteStrategies." & ex.Message)
            WriteLog("Error in changeIds to Text in frmQuoteStrategies.Stack Trace : - " & ex.StackTrace)

        End Try

        Return lobjRecordHelper

    End Function

    ''' <summary>
    ''' Copies the search control's values into mstrFilterParam and appends one condition per
    ''' non-blank value, joined by AND. Single quotes in text values are doubled. With exchange
    ''' "EX1" and symbol "SYM" set, the result is "ExhangeString LIKE 'EX1' AND Symbol LIKE 'SYM'".
    ''' Any exception returns an empty string, which leaves the query unfiltered.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String


        Dim lstrWhereClause As New StringBuilder
        Dim lstrRetWhereClause As String
        Try

            ' The slot numbers differ from the order of the conditions below. checkForFilter reads
            ' the same slots, so they must keep this meaning.
            mstrFilterParam(0) = ctlSearchControl.selectedExchange
            mstrFilterParam(4) = ctlSearchControl.selectedMarket
            mstrFilterParam(1) = ctlSearchControl.SelectedAccount
            mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
            mstrFilterParam(3) = ctlSearchControl.SelectedLongExpiryDate

            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 Then
                lstrWhereClause.Append("ExhangeString")
                lstrWhereClause.Append(" LIKE '")
                lstrWhereClause.Append(mstrFilterParam(0).Trim.Replace("'", "''") & "'")
            End If

            If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                ' The AND is added only when a condition is already present, so the clause never
                ' starts with AND.
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append("MarketString")
                lstrWhereClause.Append(" LIKE '")
                lstrWhereClause.Append(mstrFilterParam(4).Trim.Replace("'", "''") & "'")
            End If

            If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                ' The account test also accepts rows whose User_For_Strategy is 'BROKER', so
                ' broker-wide strategies show for any chosen account. The brackets keep this OR
                ' inside the AND chain.
                lstrWhereClause.Append("( User_For_Strategy")
                lstrWhereClause.Append(" LIKE '")
                lstrWhereClause.Append(mstrFilterParam(1).Trim.Replace("'", "''") & "'")
                lstrWhereClause.Append(" OR ")
                lstrWhereClause.Append("User_For_Strategy")
                lstrWhereClause.Append(" LIKE 'BROKER' )")
            End If

            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append("Symbol")
                lstrWhereClause.Append(" LIKE '")
                lstrWhereClause.Append(mstrFilterParam(2).Trim.Replace("'", "''") & "'")
            End If

            ' The expiry is appended as a bare number with no quotes, and only when it parses to a
            ' value above 0. Text that does not parse throws, is caught, and the whole clause
            ' becomes empty.
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso CDbl(mstrFilterParam(3)) > 0 Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append("Expiry_Dt")
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(mstrFilterParam(3))
            End If

            lstrRetWhereClause = lstrWhereClause.ToString()


        Catch ex As Exception
            lstrRetWhereClause = ""
        End Try
        Return lstrRetWhereClause
    End Function


    ''' <summary>
    ''' Decides whether a stream record passes the current search criteria in mstrFilterParam. Every
    ''' failing test sets the result to False, and passing tests never reset it. The result starts
    ''' as True, and an exception returns True.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean

        Dim lblnRetValue As Boolean
        Dim lblnFilterOnOff As Boolean
        Dim lstrMessageType As String

        lblnRetValue = True
        lblnFilterOnOff = True

        Try

            lstrMessageType = pobjRecordHelper.getField(0, 0).Trim

            If lstrMessageType = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM Then

                ' Order stream fields: 3 exchange, 4 segment, 53 account, 55 symbol, 57 expiry. A
                ' criterion of "ALL" turns off the exchange and market tests.
                If (mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If

                If (mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso UCase(mstrFilterParam(4)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrFilterParam(4).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If

                If (mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 53).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If

                ' Symbol is a case-insensitive substring match here, so "AB" passes "XABC". The
                ' other fields must be equal apart from case and padding.
                If (mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                    lblnFilterOnOff = False
                End If

                If (mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 57).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If


            Else
                ' Record types other than the order stream use field 3 exchange, 4 segment, 36
                ' symbol and 38 expiry.
                If (mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If

                If (mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso UCase(mstrFilterParam(4)) <> "ALL") AndAlso pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrFilterParam(4).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If

                ' When field 32 holds OWN, BROKER or PRO, the account is compared against field
                ' 17. Otherwise field 32 itself is treated as the account.
                If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then

                    If (mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 17).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                        lblnFilterOnOff = False
                    End If


                Else

                    If (mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0) AndAlso pobjRecordHelper.getField(0, 32).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                        lblnFilterOnOff = False
                    End If

                End If


                ' In this branch the symbol substring test is case-sensitive and the criterion is
                ' not trimmed.
                If (mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Length > 0) AndAlso pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1 Then
                    lblnFilterOnOff = False
                End If

                If (mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Length > 0) AndAlso pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                    lblnFilterOnOff = False
                End If

            End If

            lblnRetValue = lblnFilterOnOff

        Catch ex As Exception
        End Try

        Return lblnRetValue

    End Function

    ''' <summary>
    ''' Cancels the close and hides the form, so the instance and its list stay alive for the stream
    ''' updates that reach it through gobjfrmQuoteStrategies.
    ''' </summary>
    Private Sub frmQuoteStrategies_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MyBase.Visible = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Hands back the shared quote-entry connection, reopening it when it is Nothing or not open. A
    ''' stale connection object is disposed before the user-specific transaction database under the
    ''' startup path is opened into the same variable.
    ''' </summary>
    Private Sub GetQuoteEntryDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjQuoteEntryConn Is Nothing OrElse gobjQuoteEntryConn.State <> System.Data.ConnectionState.Open Then
            If gobjQuoteEntryConn IsNot Nothing Then
                gobjQuoteEntryConn.Dispose()
                gobjQuoteEntryConn = Nothing
            End If

            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If

        pobjDatabaseConn = gobjQuoteEntryConn
    End Sub
    ''' <summary>
    ''' Built once. Hashtable.Add throws on a duplicate key, so each upper-cased name may appear
    ''' only once. Several names can share a position, as "User" and "Client Id" do at 53.
    ''' </summary>
    Private Sub PopulateOrderNameLocationMapColl()
        If mobjOrderNameLocationMap Is Nothing Then
            mobjOrderNameLocationMap = New Hashtable

            Call mobjOrderNameLocationMap.Add("OEID", 2)
            Call mobjOrderNameLocationMap.Add("Exch".ToUpper, 3)
            Call mobjOrderNameLocationMap.Add("Segment".ToUpper, 4)
            Call mobjOrderNameLocationMap.Add("OENToken".ToUpper, -1)
            Call mobjOrderNameLocationMap.Add("OEUseToken".ToUpper, -1)

            Call mobjOrderNameLocationMap.Add("OEToken".ToUpper, 5)
            Call mobjOrderNameLocationMap.Add("Inst Type".ToUpper, 54)
            Call mobjOrderNameLocationMap.Add("Symbol".ToUpper, 55)
            Call mobjOrderNameLocationMap.Add("Ser".ToUpper, 56)
            Call mobjOrderNameLocationMap.Add("Expiry Dt".ToUpper, 57)
            Call mobjOrderNameLocationMap.Add("Strike Price".ToUpper, 58)
            Call mobjOrderNameLocationMap.Add("OEOptionType".ToUpper, 59)


            Call mobjOrderNameLocationMap.Add("Time".ToUpper, 67)
            Call mobjOrderNameLocationMap.Add("OETransactionCode".ToUpper, 1)
            Call mobjOrderNameLocationMap.Add("OEErrorCode".ToUpper, 7)
            Call mobjOrderNameLocationMap.Add("User".ToUpper, 53)
            Call mobjOrderNameLocationMap.Add("Client Id".ToUpper, 53)
            Call mobjOrderNameLocationMap.Add("Submit Status".ToUpper, -1)

            Call mobjOrderNameLocationMap.Add("Ex. Order No".ToUpper, 8)
            Call mobjOrderNameLocationMap.Add("Book".ToUpper, 9)
            Call mobjOrderNameLocationMap.Add("Buy/Sell".ToUpper, 60)
            Call mobjOrderNameLocationMap.Add("Qty".ToUpper, 10)
            Call mobjOrderNameLocationMap.Add("Pending Qty".ToUpper, 11)
            Call mobjOrderNameLocationMap.Add("D Qty".ToUpper, 12)
            Call mobjOrderNameLocationMap.Add("Disc. Qty. Rem".ToUpper, 13)
            Call mobjOrderNameLocationMap.Add("OEMinimumVolume".ToUpper, -1)
            Call mobjOrderNameLocationMap.Add("OEVolumeFilledToday".ToUpper, 14)
            Call mobjOrderNameLocationMap.Add("Price".ToUpper, 15)
            Call mobjOrderNameLocationMap.Add("Trg Price".ToUpper, 16)
            Call mobjOrderNameLocationMap.Add("Broker".ToUpper, 18)
            Call mobjOrderNameLocationMap.Add("Trader".ToUpper, 19)
            Call mobjOrderNameLocationMap.Add("Branch".ToUpper, 20)
            Call mobjOrderNameLocationMap.Add("Internal Ref. No.".ToUpper, 61)
            Call mobjOrderNameLocationMap.Add("Entry Date Time".ToUpper, 68)
            Call mobjOrderNameLocationMap.Add("Last Modified".ToUpper, 69)

            Call mobjOrderNameLocationMap.Add("OEReasonCode".ToUpper, 26)
            Call mobjOrderNameLocationMap.Add("OEAuctionNumber".ToUpper, 62)
            Call mobjOrderNameLocationMap.Add("OEGoodTillDate".ToUpper, 27)
            Call mobjOrderNameLocationMap.Add("OESettlor".ToUpper, 63)
            Call mobjOrderNameLocationMap.Add("Pro Cli".ToUpper, 28)

            Call mobjOrderNameLocationMap.Add("User/Admin".ToUpper, 30)
            Call mobjOrderNameLocationMap.Add("Reason".ToUpper, 31)
            Call mobjOrderNameLocationMap.Add("Status".ToUpper, 32)
            Call mobjOrderNameLocationMap.Add("Intra/Delv".ToUpper, 70)

            Call mobjOrderNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            Call mobjOrderNameLocationMap.Add("GTD/GTC".ToUpper, 65)

            Call mobjOrderNameLocationMap.Add("Use Retn".ToUpper, 66)

            Call mobjOrderNameLocationMap.Add("Value".ToUpper, 64)

        End If
    End Sub
    ''' <summary>
    ''' Built once, with the same rules as the order map. "TRID" and "Internal Ref. No." share
    ''' position 2, and "ORD. NO" is written already upper-cased.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        If mobjTradeNameLocationMap Is Nothing Then
            mobjTradeNameLocationMap = New Hashtable
            Call mobjTradeNameLocationMap.Add("TRID".ToUpper, 2)
            Call mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            Call mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            Call mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
            Call mobjTradeNameLocationMap.Add("Inst Type".ToUpper, 35)
            Call mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
            Call mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
            Call mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
            Call mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)
            Call mobjTradeNameLocationMap.Add("Exch".ToUpper, 3)
            Call mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
            Call mobjTradeNameLocationMap.Add("LogTime".ToUpper, 45)
            Call mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            Call mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            Call mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            Call mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            Call mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            Call mobjTradeNameLocationMap.Add("ORD. NO", 11)
            Call mobjTradeNameLocationMap.Add("Broker".ToUpper, -1)
            Call mobjTradeNameLocationMap.Add("Trader".ToUpper, -1)
            Call mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            Call mobjTradeNameLocationMap.Add("Time".ToUpper, 46)
            Call mobjTradeNameLocationMap.Add("Intra/Delv".ToUpper, 42)
            Call mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            Call mobjTradeNameLocationMap.Add("USER/ADMIN".ToUpper, 17)
            Call mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            Call mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            Call mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            Call mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            Call mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
        End If
    End Sub

    ''' <summary>
    ''' Passes a dialog's sent order on to this form's subscribers unchanged.
    ''' </summary>
    Private Sub OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub
    ''' <summary>
    ''' SyncLock on the shared connection serialises saves. It throws if the connection is Nothing,
    ''' so the connection must exist first. Failures, thrown ones included, reach the caller only
    ''' through pstrErrorMessage.
    ''' </summary>
    Private Sub SaveStrategyToDatabase(ByRef pobjStrategyDetails As ZALRORO.StrategyDetails, ByRef pstrErrorMessage As String, ByVal plngStrategyId As Long)

        SyncLock gobjQuoteEntryConn
            Try
                ' The library call may report a failure through the ByRef message as well as by
                ' throwing. Both reach the dialog the same way.
                ZALRORO.AutoQuoteOrder.SaveStrategyToDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategyDetails, pstrErrorMessage, plngStrategyId)
            Catch ex As Exception
                pstrErrorMessage = ex.Message
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Takes one stream record and updates the running strategy it belongs to. Order stream records
    ''' give exchange and segment names, which are mapped to ids. Trade stream records give the
    ''' exchange id directly. Both yield token, back-office id, user id, a side of 1 or 2, and
    ''' quantity, which go to UpdateVariables while the cache is locked. Other message types leave
    ''' the parts empty, and converting those to numbers for UpdateVariables throws and is logged.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

        SyncLock gobjActiveStrategyCache
            Try

                Dim lstrExchangeId As String
                Dim lstrMarketId As String
                Dim lstrToken As String
                Dim lstrBackOfficeId As String
                Dim lstrUserId As String
                Dim lstrBuyOrSell As String
                Dim plngQty As String
                Dim lstrMessageType As String

                ' With no running strategies there is nothing to update, so the record is ignored.
                If (gobjActiveStrategyCache IsNot Nothing AndAlso gobjActiveStrategyCache.Count > 0) Then

                    lstrMessageType = ""
                    lstrExchangeId = ""
                    lstrMarketId = ""
                    lstrToken = ""
                    lstrBackOfficeId = ""
                    lstrUserId = ""
                    lstrBuyOrSell = ""
                    plngQty = ""

                    lstrMessageType = pobjRecordHelper.getField(0, 0)

                    If lstrMessageType = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM Then

                        lstrExchangeId = gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3).Trim)

                        ' The market id depends on both the segment id and the instrument type in
                        ' field 54.
                        lstrMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim), pobjRecordHelper.getField(0, 54).Trim)

                        ' The round trip through CLng normalises the token text, so " 045678"
                        ' becomes "45678" and matches the key built from the list.
                        lstrToken = CLng(pobjRecordHelper.getField(0, 5).Trim)
                        lstrBackOfficeId = pobjRecordHelper.getField(0, 53).Trim
                        lstrUserId = CLng(pobjRecordHelper.getField(0, 52).Trim)
                        lstrBuyOrSell = pobjRecordHelper.getField(0, 60).Trim

                        ' Order stream side is text: "BUY" in any case maps to 1, and anything
                        ' else maps to 2.
                        If lstrBuyOrSell.Trim.ToUpper = "BUY" Then
                            lstrBuyOrSell = CStr(1)
                        Else
                            lstrBuyOrSell = CStr(2)
                        End If

                        plngQty = CLng(pobjRecordHelper.getField(0, 10).Trim)
                    ElseIf (lstrMessageType = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) Then

                        ' The trade stream carries the exchange's id and the side's value (1 buy), as
                        ' the trade ticker reads them.
                        lstrExchangeId = pobjRecordHelper.getField(0, 3).Trim

                        ' Exchange id 1 always takes market 1. Other exchanges derive the market
                        ' from the segment and the instrument type in field 35.
                        If CDbl(lstrExchangeId) = 1 Then
                            lstrMarketId = CStr(1)
                        Else
                            lstrMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim), pobjRecordHelper.getField(0, 35).Trim)
                        End If


                        lstrToken = CLng(pobjRecordHelper.getField(0, 5).Trim)
                        lstrBackOfficeId = pobjRecordHelper.getField(0, 32).Trim
                        lstrUserId = CLng(pobjRecordHelper.getField(0, 31).Trim)
                        lstrBuyOrSell = pobjRecordHelper.getField(0, 41).Trim

                        ' Trade stream side is compared with General.BUY_VALUE: equal maps to 1,
                        ' anything else maps to 2.
                        If lstrBuyOrSell.Trim = General.BUY_VALUE Then
                            lstrBuyOrSell = CStr(1)
                        Else
                            lstrBuyOrSell = CStr(2)
                        End If

                        plngQty = CLng(pobjRecordHelper.getField(0, 9).Trim)
                    End If

                    ' The string parts are converted to UpdateVariables' numeric parameters here.
                    ' Empty or non-numeric text throws into the catch below.
                    UpdateVariables(lstrExchangeId, lstrMarketId, lstrToken, lstrBackOfficeId, lstrUserId, lstrBuyOrSell, lstrMessageType, plngQty)

                End If


            Catch ex As Exception
                WriteLog(" Error in AutoRefresh QuoteEntry. " & ex.Message)
                WriteLog(" Error in AutoRefresh QuoteEntry. StackTrace : - " & ex.StackTrace)
            End Try
        End SyncLock

    End Sub
    ''' <summary>
    ''' Builds the same "user^exchange^market^token" key as GetKey and looks up the running
    ''' strategy. For a trade it moves the quantity from pending to executed on that side. For
    ''' example, pending 100 and executed 0 with a trade of 40 becomes executed 40 and pending 60.
    ''' An order record leaves the summary unchanged, but both kinds then repaint the row and save
    ''' the values. When no strategy is found under the key, nothing happens.
    ''' </summary>
    Private Sub UpdateVariables(ByVal pintExchangeId As Integer, _
                                ByVal pintMarketId As Integer, _
                                ByVal plngToken As Long, _
                                ByVal pstrBackOfficeId As String, _
                                ByVal plngUserId As Long, _
                                ByVal pintBuyOrSell As Integer, _
                                ByVal pstrMessageType As String, _
                                ByVal plngQty As Long)
        Dim lobjStrategy As Strategy
        Dim lstrKey As String
        Dim lobjCurrentSummary As CurrentSummary
        Dim lstrBuilder As StringBuilder = New StringBuilder

        lstrBuilder.Append(plngUserId)
        lstrBuilder.Append("^")
        lstrBuilder.Append(pintExchangeId)
        lstrBuilder.Append("^")
        lstrBuilder.Append(pintMarketId)
        lstrBuilder.Append("^")
        lstrBuilder.Append(plngToken)

        lstrKey = lstrBuilder.ToString

        lobjStrategy = gobjActiveStrategyCache.Item(lstrKey)

        If Not lobjStrategy Is Nothing Then
            ' Side 1 selects the buy summary and side 2 the sell summary.
            lobjCurrentSummary = lobjStrategy.CurrentSummary(CShort(pintBuyOrSell))

            If pstrMessageType = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM Then


            ElseIf (pstrMessageType = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) Then

                lobjCurrentSummary.ExecutedQty += plngQty
                lobjCurrentSummary.PendingQty -= plngQty

            End If

            ' Repaints this strategy's counters in the list before the database write.
            Call UpdateControls(lobjStrategy)

            Try
                ' The delegate is invoked directly on this thread, so the write finishes before
                ' the method returns. The field is cleared in Finally whether or not it failed.
                mobjDBDelegate = New del_UpdateListView(AddressOf UpdateDB)
                mobjDBDelegate.Invoke(lobjStrategy)

            Catch ex As Exception
                WriteLog("Error while calling Update Db in frmQuoteStrategies" & ex.Message)

            Finally
                mobjDBDelegate = Nothing
            End Try
        End If

    End Sub

    Private Delegate Sub del_UpdateListView(ByVal pobjStrategy As Strategy)
    Private mobjDelegate As del_UpdateListView

    Private mobjDBDelegate As del_UpdateListView

    ''' <summary>
    ''' Writes the strategy's current values to the database. The error message from the call is not
    ''' read, and exceptions are dropped.
    ''' </summary>
    Private Sub UpdateDB(ByVal pobjStrategy As Strategy)
        Try
            Dim lstrErrorMessage As String = ""
            ' The running strategy's thread writes its rounds on the same connection.
            SyncLock gobjQuoteEntryConn
                ZALRORO.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategy.StrategyDetails, lstrErrorMessage)
            End SyncLock
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finds the first row whose column 0 number equals the strategy id and writes the buy and sell
    ''' executed and pending quantities and rounds into columns 24 to 31. Blank rows are skipped. A
    ''' non-numeric id cell throws, which is logged and ends the scan.
    ''' </summary>
    Public Sub UpdateControls(ByVal pobjStrategy As Strategy)
        SyncLock ctlInheritedList
            Try
                Dim intI As Integer

                For intI = 0 To ctlInheritedList.Items.Count - 1
                    If ctlInheritedList.Items(intI).Text.Trim.Length > 0 Then
                        If CDbl(ctlInheritedList.Items(intI).Text.Trim) = pobjStrategy.StrategyDetails.Strategy_Id Then
                            ctlInheritedList.Items(intI).SubItems(28).Text = pobjStrategy.ExecutedQty(General.BUY_VALUE)
                            ctlInheritedList.Items(intI).SubItems(29).Text = pobjStrategy.ExecutedQty(General.SELL_VALUE)
                            ctlInheritedList.Items(intI).SubItems(24).Text = pobjStrategy.ExecutedRounds(General.BUY_VALUE)
                            ctlInheritedList.Items(intI).SubItems(25).Text = pobjStrategy.ExecutedRounds(General.SELL_VALUE)
                            ctlInheritedList.Items(intI).SubItems(30).Text = pobjStrategy.PendingQty(General.BUY_VALUE)
                            ctlInheritedList.Items(intI).SubItems(31).Text = pobjStrategy.PendingQty(General.SELL_VALUE)
                            ctlInheritedList.Items(intI).SubItems(26).Text = pobjStrategy.PendingRounds(General.BUY_VALUE)
                            ctlInheritedList.Items(intI).SubItems(27).Text = pobjStrategy.PendingRounds(General.SELL_VALUE)
                            Exit For
                        End If
                    End If
                Next

            Catch ex As Exception
                WriteLog("Error in UpdateControls." & ex.Message)
                WriteLog("Error in UpdateControls. StackTrace : - " & ex.StackTrace)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Finds the row for the changed strategy by id. Under the connection lock it either records
    ''' the new status by Id or inserts a new image of the strategy. It then copies each changed
    ''' value into its cell and sends price subscribe or unsubscribe requests on a status change.
    ''' When no row matches, nothing is written to the database.
    ''' </summary>
    Private Sub StrategyStatusChanged(ByVal pobjStrategyDetails As ZALRORO.StrategyDetails, ByVal pblnInsertNew As Boolean)

        Dim lobjStrategy As Strategy = Nothing
        Dim lobjStrategyDetails As ZALRORO.StrategyDetails = Nothing
        Dim lintCount As Integer

        For lintCount = 0 To ctlInheritedList.Items.Count - 1
            If ctlInheritedList.Items(lintCount).Text.Trim.Length > 0 Then
                If CDbl(ctlInheritedList.Items(lintCount).Text.Trim) = pobjStrategyDetails.Strategy_Id Then
                    ' The running strategy's thread writes its rounds on the same connection.
                    SyncLock gobjQuoteEntryConn
                        If Not pblnInsertNew Then
                            Call ZALRORO.AutoQuoteOrder.ChangeStrategyStatus(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategyDetails.Id, frmQuoteOrderEntry.GetStatusID(pobjStrategyDetails.Status))
                        Else
                            ZALRORO.AutoQuoteOrder.InsertStrategyImage(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, pobjStrategyDetails)
                        End If
                    End SyncLock

                    ' Subscription messages go out only when the shown status text actually
                    ' changes.
                    If ctlInheritedList.Items(lintCount).SubItems(2).Text <> pobjStrategyDetails.Status Then
                        ctlInheritedList.Items(lintCount).SubItems(2).Text = pobjStrategyDetails.Status

                        ' Price data is requested only for a newly inserted strategy whose status
                        ' maps to "R". Status "I" unsubscribes whether or not the strategy is new.
                        If pblnInsertNew AndAlso frmQuoteOrderEntry.GetStatusID(pobjStrategyDetails.Status) = "R" Then
                            SendOpenMsgForNewRecord(pobjStrategyDetails.Token_Key)

                        ElseIf frmQuoteOrderEntry.GetStatusID(pobjStrategyDetails.Status) = "I" Then
                            SendCloseMessage(pobjStrategyDetails.Token_Key)
                        End If
                    End If

                    If CDbl(ctlInheritedList.Items(lintCount).SubItems(18).Text) <> pobjStrategyDetails.Buy_Price_lmt Then
                        ctlInheritedList.Items(lintCount).SubItems(18).Text = pobjStrategyDetails.Buy_Price_lmt
                    End If

                    If CDbl(ctlInheritedList.Items(lintCount).SubItems(20).Text) <> pobjStrategyDetails.Sell_Price_lmt Then
                        ctlInheritedList.Items(lintCount).SubItems(20).Text = pobjStrategyDetails.Sell_Price_lmt
                    End If

                    If CDbl(ctlInheritedList.Items(lintCount).SubItems(17).Text) <> pobjStrategyDetails.Qty Then
                        ctlInheritedList.Items(lintCount).SubItems(17).Text = pobjStrategyDetails.Qty
                    End If

                    If CDbl(ctlInheritedList.Items(lintCount).SubItems(23).Text) <> pobjStrategyDetails.Duration_In_Min Then
                        ' A zero duration leaves the cell as it is. For a duration of 1500000 the
                        ' cell shows 1500000 / 10000 = 150.
                        If pobjStrategyDetails.Duration_In_Min > 0.0 Then ctlInheritedList.Items(lintCount).SubItems(23).Text = pobjStrategyDetails.Duration_In_Min / 10000
                    End If

                    If CDbl(ctlInheritedList.Items(lintCount).SubItems(22).Text) <> pobjStrategyDetails.No_of_Rounds Then
                        ctlInheritedList.Items(lintCount).SubItems(22).Text = pobjStrategyDetails.No_of_Rounds
                    End If
                    If CDbl(ctlInheritedList.Items(lintCount).SubItems(32).Text) <> pobjStrategyDetails.Id Then
                        ctlInheritedList.Items(lintCount).SubItems(32).Text = pobjStrategyDetails.Id
                    End If

                    ' Ids are expected to be unique in the list, so the first match ends the work.
                    Exit Sub
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' One token list shared by every instance of the form. SendCloseMessage removes keys from it
    ''' directly through this field.
    ''' </summary>
    Private Shared mobjTokenColl As ArrayList

    ''' <summary>
    ''' The getter creates an empty list on first use, so readers of the property never get Nothing.
    ''' </summary>
    Public Shared Property TokenColl() As ArrayList
        Get
            If mobjTokenColl Is Nothing Then
                mobjTokenColl = New ArrayList
            End If
            Return mobjTokenColl
        End Get
        Set(ByVal Value As ArrayList)
            If mobjTokenColl Is Nothing Then
                mobjTokenColl = New ArrayList
            End If
            mobjTokenColl = Value

        End Set
    End Property

    ''' <summary>
    ''' Converts the strategy's token key to the price-broadcast key format and sends an open
    ''' request for it over the socket. Failures are logged with the converted key, since the
    ''' parameter is overwritten first.
    ''' </summary>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String)
        Try
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            Dim pstrSocketMessageOpenMBP As String = GetMBPMessageString(MBPMessageCalledFrom.QuoteEntry, True, pstrKey)
            SendMessagesOverSocket(pstrSocketMessageOpenMBP)

        Catch ex As Exception
            WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " & pstrKey)
            WriteLog(" Error in SendOpenMsgForNewRecord " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sends the matching close request for the converted key, then removes the unconverted key
    ''' from the shared token list. Any failure is logged.
    ''' </summary>
    Public Sub SendCloseMessage(ByVal pstrKey As String)
        Try

            Dim lstrMBPKey As String = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            Dim pstrSocketMessageCloseMBP As String = GetMBPMessageString(MBPMessageCalledFrom.QuoteEntry, False, lstrMBPKey)
            SendMessagesOverSocket(pstrSocketMessageCloseMBP)
            mobjTokenColl.Remove(pstrKey)
        Catch ex As Exception
            WriteLog("Error while sending CloseMBP message from netposition " & ex.Message.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Handles only broadcasts whose first two characters are "60". It posts UpdateLTP to the
    ''' form's UI thread and polls every 5 ms until it has run, then calls EndInvoke. It must be
    ''' called from a thread other than the form's UI thread, because the polling blocks that thread
    ''' while it waits. Text shorter than two characters throws, and the exception is swallowed.
    ''' </summary>
    Public Sub ReceiveMBP_Message(ByVal pstrBroadCastMsg As String)
        Dim result As IAsyncResult
        Const MBP_TYPE As String = "60"
        Dim delgDataUpdater As DataUpdate
        Try
            If pstrBroadCastMsg.Substring(0, 2) = MBP_TYPE Then
                delgDataUpdater = New DataUpdate(AddressOf UpdateLTP)
                result = BeginInvoke(delgDataUpdater, New Object() {pstrBroadCastMsg})

                While Not result.IsCompleted
                    System.Threading.Thread.Sleep(5)
                End While

                EndInvoke(result)
                delgDataUpdater = Nothing

            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)
    ''' <summary>
    ''' Reads the last traded price from field 8 and ignores it when empty or not above 0. Otherwise
    ''' it builds an "exchange^segment^token" key from fields 2, 3 and 4 and sets LTP on each cached
    ''' strategy that has auto-update on and that key. For fields "1", "2" and "12345" with price
    ''' "101.5", strategies whose Token_Key is "1^2^12345" get 101.5. A non-numeric price throws and
    ''' is logged.
    ''' </summary>
    Public Sub UpdateLTP(ByVal pstrBroadCastMsg As String)
        SyncLock Me
            Dim lstrLastTradePrice As String = ""
            Dim lstrExchangeId As String = ""
            Dim lstrMarketId As String = ""
            Dim lstrToken As String = ""
            Dim lstrStrategyKey As String = ""

            Dim lobjStringBuilder As StringBuilder = New StringBuilder
            Dim lobjRecordHelper As RecordSplitter.RecordHelper

            lobjRecordHelper = New RecordSplitter.RecordHelper(pstrBroadCastMsg)

            Dim lobjstrategy As Strategy
            Try

                lstrLastTradePrice = lobjRecordHelper.getField(0, POSITION.LastTradePrice).Trim

                If Not lstrLastTradePrice Is Nothing AndAlso lstrLastTradePrice.Trim.Length > 0 AndAlso CDbl(lstrLastTradePrice) > 0 Then

                    lstrExchangeId = lobjRecordHelper.getField(0, POSITION.Exchange).Trim
                    lstrMarketId = lobjRecordHelper.getField(0, POSITION.Segment).Trim
                    lstrToken = lobjRecordHelper.getField(0, POSITION.CommonToken).Trim

                    lobjStringBuilder.Append(lstrExchangeId)
                    lobjStringBuilder.Append("^")
                    lobjStringBuilder.Append(lstrMarketId)
                    lobjStringBuilder.Append("^")
                    lobjStringBuilder.Append(lstrToken)

                    lstrStrategyKey = lobjStringBuilder.ToString


                    ' The cache is read here without its lock, though AutoRefresh changes strategy
                    ' counters while holding it.
                    If gobjActiveStrategyCache.Count > 0 Then

                        For Each lobjstrategy In gobjActiveStrategyCache.Values
                            If lobjstrategy.StrategyDetails.IsAutoUpdateQuote AndAlso lobjstrategy.Token_Key = lstrStrategyKey Then
                                lobjstrategy.LTP = CDbl(lstrLastTradePrice)
                            End If
                        Next
                    End If

                End If
            Catch ex As Exception
                WriteLog("Error While refreshing MTM in netposition " & ex.Message.ToString())
            End Try
        End SyncLock
    End Sub

    Private Sub ctlSearchControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlSearchControl.Load

    End Sub


End Class
