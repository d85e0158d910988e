' Backs the order and trade book form. It keeps a row's repo pending amount in step with incoming
' trades and switches between an order-only layout and a combined order-and-trade layout. It also
' builds SQL WHERE-clause text for the order and trade tables, hands out shared transaction
' connections and sends server requests whose callback depends on the kind of action. Both clause
' builders read form-level filter arrays (mstrValueParameters, mstrTradeValueParameters), so those
' arrays must be filled before a builder is called. The order builder always starts from
' GetOrdersToDisplay, which holds a lock on gobjTransactionConn while it reads the ids of orders
' that can be displayed.
Imports LocalDb
Imports System.Data.SqlClient
Imports Utilities
Imports System.Text

Imports RecordSplitter
Imports HTTPRequestHelper
Imports System.Threading.Thread
Imports System.ComponentModel

Imports Constants
Imports KeyMaps
Imports Infrastructure

Imports UserConfiguration
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports Utils
Imports Search
Imports ObjectListView
Imports Trading.ContractLookup
Imports ZALRORO
Imports BOWTickerBusinessLogic
Imports BOW.TickerUserControl
Imports Trading
Imports Constants.General


Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variables"

#End Region

    ''' <summary>
    ''' pnlOrder and pnlTrade are the two book areas. ShowBookPanels sets their docking and
    ''' visibility, and pnlSeperator and SplitterDtls are shown only in the combined layout.
    ''' </summary>
    Friend WithEvents pnlOrder As GUI.cmpPanel
    Friend WithEvents pnlTrade As GUI.cmpPanel
    Friend WithEvents pnlSeperator As GUI.cmpPanel
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter

    ''' <summary>
    ''' Lowers the repo pending amount shown in a list row by the trade's amount. The trade amount
    ''' is read from the trade record at the position that mobjTradeNameLocationMap gives for
    ''' "AMT(IN LACS)". Example: pending 50 and trade 20 write 30 back to the cell. Pending 20 and
    ''' trade 20 give a difference of 0, so the cell is left unchanged. Any error is logged with its
    ''' message and stack trace and is not rethrown.
    ''' </summary>
    Private Sub UpdateRepoAmountColumn(ByVal pintItemPos As Int16, ByVal pobjTradeRecordHelper As RecordHelper)
        Try

            Dim RepoPendAmt As String = ctlInheritedList.GetItemAt(pintItemPos, mintRepoPendingAmtColumnIndex)
            Dim ExistingRepoAmount As String = ctlInheritedList.GetItemAt(pintItemPos, mintRepoAmountColumnIndex)
            Dim InstAmt As String = pobjTradeRecordHelper.getField(RecordHelper.enmTokenMode.NEW_ORDER, mobjTradeNameLocationMap("AMT(IN LACS)"))

            ' Both values arrive as text, so they are checked with IsNumeric before CInt. CInt
            ' rounds fractional text, so "10.6" counts as 11.
            If IsNumeric(RepoPendAmt) AndAlso IsNumeric(InstAmt) Then
                If CInt(RepoPendAmt) - CInt(InstAmt) > 0 Then

                    ' The write and the row refresh are bracketed by suspend/begin and resume/end,
                    ' so the list redraws once rather than once per change.
                    Me.ctlInheritedList.SuspendLayout()
                    Me.ctlInheritedList.BeginUpdate()
                    Me.ctlInheritedList.SetModifiedValueToRecord(CStr(CInt(RepoPendAmt) - CInt(InstAmt)), pintItemPos, mintRepoPendingAmtColumnIndex, False, True)
                    Me.ctlInheritedList.RefreshRow(pintItemPos)
                    Me.ctlInheritedList.ResumeLayout()
                    Me.ctlInheritedList.EndUpdate()
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in order book while UpdateRepoAmountColumn" & ex.Message)
            Logger.WriteLog("Error in order book while UpdateRepoAmountColumn" & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a pipe-separated record of empty fields. The field count is read from field 3 of the
    ''' given record in NEW_ORDER mode. Example: a count of 4 yields "||||", one separator after
    ''' each empty field. A count of 0 or less skips the loop and returns "". Text that is not
    ''' numeric makes CInt throw, and nothing here catches it.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordHelper) As String
        Dim objConstructRecord As New StringBuilder
        Dim intCnt As Integer
        intCnt = CInt(pobjRecordHelper.getField(RecordHelper.enmTokenMode.NEW_ORDER, 3))
        For intPtr As Integer = 0 To intCnt - 1
            objConstructRecord.Append("")
            objConstructRecord.Append("|")
        Next
        Return objConstructRecord.ToString
    End Function
    ''' <summary>
    ''' Finds the user screen field whose display name is "Pending Qty", ignoring case and outer
    ''' spaces. It then reads that field from the record in ORDER_BOOK mode. The order counts as
    ''' traded when the pending quantity is empty or zero. If no such column is configured, the
    ''' result is False.
    ''' </summary>
    Private Function ISOrderTraded(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim objScreenFld As LocalDb.ScreenSQL.ScreenField
        Dim strPosition As String
        For intCnt As Integer = 0 To mobjOrderScreen.GetUserScreenFields.Count - 1
            objScreenFld = mobjOrderScreen.GetUserScreenFields(intCnt)
            If objScreenFld.DisplayName.Trim.ToUpper = "Pending Qty".Trim.ToUpper Then
                ' The location map is keyed by the upper-cased display name without trimming, so
                ' the key must match the configured name as it stands.
                strPosition = mobjOrderNameLocationMap(objScreenFld.DisplayName.ToUpper)

                ' The empty test comes first with OrElse, so CDbl never sees an empty string.
                ' Non-numeric text would still make CDbl throw.
                If pobjRecordHelper.getField(RecordHelper.enmTokenMode.ORDER_BOOK, strPosition) = "" OrElse CDbl(pobjRecordHelper.getField(RecordHelper.enmTokenMode.ORDER_BOOK, strPosition)) = 0 Then
                    Return True

                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Applies the checkbox state to the panel layout each time the user toggles it.
    ''' </summary>
    Private Sub chkShowCombinedBook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCombinedBook.CheckedChanged

        ShowBookPanels(Me.chkShowCombinedBook.Checked)
    End Sub

    ''' <summary>
    ''' In combined mode the order panel docks to the top, leaving the rest of the form for the
    ''' splitter, separator and trade panel. Otherwise those three are hidden and the order panel
    ''' fills the form. GetTradeLablelNSetFocus is then called with the opposite flag.
    ''' </summary>
    Private Sub ShowBookPanels(ByVal pblnValue As Boolean)

        If pblnValue = True Then
            pnlOrder.Dock = DockStyle.Top
            SplitterDtls.Visible = True
            pnlSeperator.Visible = True
            pnlTrade.Visible = True
            GetTradeLablelNSetFocus(Nothing, False)
        Else
            SplitterDtls.Visible = False
            pnlSeperator.Visible = False
            pnlTrade.Visible = False
            pnlOrder.Dock = DockStyle.Fill
            GetTradeLablelNSetFocus(Nothing, True)
        End If

    End Sub

    ''' <summary>
    ''' Entry point for callers outside the form. Setting Checked raises CheckedChanged only when
    ''' the value actually changes, which then calls ShowBookPanels again with the same value. The
    ''' layout may therefore be applied once or twice, but it ends in the same state.
    ''' </summary>
    Public Sub showCombinedBook(ByVal pblnvalue As Boolean)

        ShowBookPanels(pblnvalue)
        chkShowCombinedBook.Checked = pblnvalue
    End Sub
    ''' <summary>
    ''' Builds the base order filter from three parts. The first is an id IN-list taken from
    ''' ZALRORO.Order.GetOrderIdsToBeDisplayed. The second limits the transaction code to the entry,
    ''' price and modification confirmations plus the mirage code. The third requires remaining
    ''' volume above zero. The id query runs under a lock on the shared transaction connection, so
    ''' it cannot interleave with other users of that connection.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String

        Dim strOrdersString As String

        Dim strWhereClause As New StringBuilder

        Dim strOrderIds As String = Nothing

        Try
            SyncLock gobjTransactionConn
                Dim objOrder As New ZALRORO.Order
                ' The order table is opened against the shared connection on every call, before
                ' the ids are read.
                ZALRORO.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                strOrderIds = ZALRORO.Order.GetOrderIdsToBeDisplayed(gobjTransactionConn)

                strWhereClause.Append(" " & OrderBean.f_Id)
                strWhereClause.Append(" IN ( ").Append(strOrderIds).Append(")")

                strWhereClause.Append(" AND ")
                strWhereClause.Append(OrderBean.f_TransactionCode)
                strWhereClause.Append(" IN ( ")
                strWhereClause.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
                strWhereClause.Append(", ")
                strWhereClause.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
                strWhereClause.Append(", ")
                strWhereClause.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                strWhereClause.Append(", ")
                strWhereClause.Append(StockConstants.ORDER_MIRAGE)
                strWhereClause.Append(" ) ")

                strWhereClause.Append(" AND ")
                strWhereClause.Append(OrderBean.f_VolumeRemaining)
                strWhereClause.Append(" > 0 ")
            End SyncLock
            strOrdersString = strWhereClause.ToString
        Catch ex As Exception
            'return a clause that matches no order.
            Logger.WriteLog("frmListOrders GetOrdersToDisplay Exception " & ex.Message)
            ' On failure a clause that is always false is returned, so a caller that appends
            ' further filters still gets no rows rather than every row.
            strOrdersString = " 1 = 0 "
        Finally

        End Try
        If strOrdersString Is Nothing Then
            strOrdersString = ""
        End If
        Return strOrdersString

    End Function
    ''' <summary>
    ''' Doubles each single quote so the value stays inside a quoted SQL literal. Example: O'NEIL
    ''' becomes O''NEIL. Nothing is passed straight back. It is applied only to values placed
    ''' between quotes.
    ''' </summary>
    Private Function EscapeSqlLiteral(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return pstrValue
        Return pstrValue.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Builds the trade filter from mstrTradeValueParameters slots 0 to 8, 10, 15 and 16, so the
    ''' array needs at least 17 elements. Each filter is added only when its slot is filled and not
    ''' a "none" marker: "0" or "-1" for source and market, "0" for segment and buy/sell. Each
    ''' condition prefixes " AND " only when text already exists, so the first has no leading AND
    ''' and no filters give "". Numeric slots go in bare, and text slots are quoted and escaped. Any
    ''' exception, such as a short array, returns "".
    ''' </summary>
    Private Function GetTradeWhereClauseForZALRORO(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "") As String
        Dim strWhrClause As New System.Text.StringBuilder
        Try

            '1.Source
            If (Not mstrTradeValueParameters(0) Is Nothing AndAlso mstrTradeValueParameters(0) <> "" AndAlso mstrTradeValueParameters(0) <> "0" AndAlso mstrTradeValueParameters(0) <> "-1") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_Source)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrTradeValueParameters(0))
            End If

            '2.Segment
            If (Not mstrTradeValueParameters(1) Is Nothing AndAlso mstrTradeValueParameters(1) <> "" And mstrTradeValueParameters(1) <> "0") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_Segment)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrTradeValueParameters(1))
            End If

            '3.Symbol
            If (Not mstrTradeValueParameters(2) Is Nothing AndAlso mstrTradeValueParameters(2) <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_Symbol)
                strWhrClause.Append(" LIKE ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrTradeValueParameters(2).ToUpper))
                strWhrClause.Append("%")
                strWhrClause.Append("'")
            End If

            '4.Market
            If (Not mstrTradeValueParameters(3) Is Nothing AndAlso mstrTradeValueParameters(3) <> "" AndAlso mstrTradeValueParameters(3) <> "0" AndAlso mstrTradeValueParameters(3) <> "-1") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_Market)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrTradeValueParameters(3))
            End If

            '5.Series
            If (Not mstrTradeValueParameters(4) Is Nothing AndAlso mstrTradeValueParameters(4) <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_Series)
                strWhrClause.Append(" = ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrTradeValueParameters(4).ToUpper))
                strWhrClause.Append("'")
            End If

            '6.Instrument Type
            If (Not mstrTradeValueParameters(5) Is Nothing AndAlso mstrTradeValueParameters(5) <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_InstrumentType)
                strWhrClause.Append(" LIKE ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrTradeValueParameters(5).ToUpper))
                strWhrClause.Append("%")
                strWhrClause.Append("'")
            End If

            '7.Option Type
            If (Not mstrTradeValueParameters(6) Is Nothing AndAlso mstrTradeValueParameters(6) <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_OptionType)
                strWhrClause.Append(" = ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrTradeValueParameters(6)))
                strWhrClause.Append("'")
            End If

            '9.TraderID
            If Not mstrTradeValueParameters(8) Is Nothing AndAlso mstrTradeValueParameters(8) <> "" Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(" TRUSID ")
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrTradeValueParameters(8))
            End If

            '16.EXPDT
            If (Not mstrTradeValueParameters(15) Is Nothing AndAlso mstrTradeValueParameters(15) <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_ExpiryDate)
                strWhrClause.Append(" = ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrTradeValueParameters(15)))
                strWhrClause.Append("'")
            End If

            '17.Order Number
            If (Not mstrTradeValueParameters(16) Is Nothing AndAlso mstrTradeValueParameters(16) <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_OrderNumber)
                strWhrClause.Append(" = ")

                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrTradeValueParameters(16)))
                strWhrClause.Append("'")

            End If

            '11.BuySellIndicator
            If (Not mstrTradeValueParameters(10) Is Nothing AndAlso mstrTradeValueParameters(10) <> "" And mstrTradeValueParameters(10) <> "0") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(TradeBean.f_BuySellindicator)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrTradeValueParameters(10))
            End If

            ' When a trade number is passed, five exact conditions pin a single trade: number,
            ' order number, user, source and token. All five are appended unquoted. The user,
            ' source and token values are trimmed, but the two numbers are not.
            If (pstrTrdNum.Length > 0) Then

                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")

                strWhrClause.Append(TradeBean.f_Number & " = " & pstrTrdNum)
                strWhrClause.Append(" AND " & TradeBean.f_OrderNumber & " = " & pstrTrdOrdNum)
                strWhrClause.Append(" AND " & TradeBean.f_UsId & " = " & pstrUsId.Trim)
                strWhrClause.Append(" AND " & TradeBean.f_Source & " = " & pstrExch.Trim)
                strWhrClause.Append(" AND " & TradeBean.f_Token & " = " & pstrToken.Trim)

            End If

            Return strWhrClause.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the order-book filter. It always starts from GetOrdersToDisplay, so every result
    ''' carries the displayable-id, transaction-code and volume conditions, or " 1 = 0 " when that
    ''' call failed. Filters from mstrValueParameters slots 0 to 6, 8, 9, 10 and 16 to 20 are then
    ''' joined with AND. Unlike the trade builder, each slot is trimmed before it is tested and
    ''' used. Any exception returns "" and discards the base clause as well.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim strWhrClause As New System.Text.StringBuilder
        Try
            '1.Get All My Orders to be displayed
            strWhrClause.Append(GetOrdersToDisplay)

            '2.Source
            If (Not mstrValueParameters(0) Is Nothing AndAlso mstrValueParameters(0).Trim <> "" AndAlso mstrValueParameters(0).Trim <> "0" AndAlso mstrValueParameters(0).Trim <> "-1") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_Source)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(0).Trim)
            End If

            '3.Segment
            If (Not mstrValueParameters(1) Is Nothing AndAlso mstrValueParameters(1).Trim <> "" AndAlso mstrValueParameters(1).Trim <> "0") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_Segment)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(1).Trim)
            End If

            '4.Symbol
            If (Not mstrValueParameters(2) Is Nothing AndAlso mstrValueParameters(2).Trim <> "") Then
                ' The symbol text is a prefix match on either the symbol or the identifier. The OR
                ' is wrapped in brackets so it cannot escape the surrounding AND chain. Example:
                ' "nif" gives ( Symbol LIKE 'NIF%' OR Identifier LIKE 'NIF%').
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND  ")
                strWhrClause.Append("( " & OrderBean.f_Symbol)
                strWhrClause.Append(" LIKE ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(2).Trim.ToUpper))
                strWhrClause.Append("%")
                strWhrClause.Append("'")
                strWhrClause.Append(" OR ")
                strWhrClause.Append(OrderBean.f_Identifier)
                strWhrClause.Append(" LIKE ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(2).Trim.ToUpper))
                strWhrClause.Append("%")
                strWhrClause.Append("')")
            End If

            '5.Market
            If (Not mstrValueParameters(3) Is Nothing AndAlso mstrValueParameters(3).Trim <> "" AndAlso mstrValueParameters(3).Trim <> "0" AndAlso mstrValueParameters(3).Trim <> "-1") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_Market)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(3).Trim)
            End If

            '6.Series
            If (Not mstrValueParameters(4) Is Nothing AndAlso mstrValueParameters(4).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_Series)
                strWhrClause.Append(" = ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(4).Trim))
                strWhrClause.Append("'")
            End If

            '7.Instrument Type
            If (Not mstrValueParameters(5) Is Nothing AndAlso mstrValueParameters(5).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_InstrumentType)
                strWhrClause.Append(" = ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(5).Trim.ToUpper))
                strWhrClause.Append("'")
            End If
            ' strike price
            If (Not mstrValueParameters(20) Is Nothing AndAlso mstrValueParameters(20).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_StrikePrice)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(20).Trim.ToUpper)
            End If
            '8.Option Type
            If (Not mstrValueParameters(6) Is Nothing AndAlso mstrValueParameters(6).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")

                ' "XX" matches rows whose option type is 'XX', empty or NULL, all inside one
                ' bracketed OR. Any other value must match exactly. This test uses the untrimmed
                ' slot, so " XX" falls to the exact-match branch.
                If mstrValueParameters(6).ToUpper = "XX" Then
                    strWhrClause.Append("( ")
                    strWhrClause.Append(OrderBean.f_OptionType)
                    strWhrClause.Append(" = ")
                    strWhrClause.Append("'")
                    strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(6).ToUpper))
                    strWhrClause.Append("'")

                    strWhrClause.Append(" OR ")
                    strWhrClause.Append(OrderBean.f_OptionType)
                    strWhrClause.Append(" = ")
                    strWhrClause.Append("'")
                    strWhrClause.Append("'")

                    strWhrClause.Append(" OR ")
                    strWhrClause.Append(OrderBean.f_OptionType)
                    strWhrClause.Append(" IS ")
                    strWhrClause.Append(" NULL ")
                    strWhrClause.Append(" )")
                Else

                    strWhrClause.Append(OrderBean.f_OptionType)
                    strWhrClause.Append(" = ")
                    strWhrClause.Append("'")
                    strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(6).ToUpper))
                    strWhrClause.Append("'")

                End If

            End If

            '10.TraderID
            If (Not mstrValueParameters(8) Is Nothing AndAlso mstrValueParameters(8).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                ' The trader filter compares the literal OEUSID column with the upper-cased slot
                ' value, unquoted.
                strWhrClause.Append(" OEUSID ")
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(8).Trim.ToUpper)
            End If

            '9.CATEGORY
            If (Not mstrValueParameters(9) Is Nothing AndAlso mstrValueParameters(9).Trim <> "") Then
                ' Slot 9 filters on the order's Field3 as a quoted, escaped literal.
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_Field3)
                strWhrClause.Append(" = ")
                strWhrClause.Append("'")
                strWhrClause.Append(EscapeSqlLiteral(mstrValueParameters(9).Trim))
                strWhrClause.Append("'")
            End If

            '16.EXPDT
            If (Not mstrValueParameters(16) Is Nothing AndAlso mstrValueParameters(16).Trim <> "") Then
                ' Expiry date and order number (slots 16 and 17) are inserted unquoted.
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_ExpiryDate)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(16).Trim)
            End If

            '17.Order Number
            If (Not mstrValueParameters(17) Is Nothing AndAlso mstrValueParameters(17).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_OrderNumber)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(17).Trim)
            End If


            '18.from time.
            If (Not mstrValueParameters(18) Is Nothing AndAlso mstrValueParameters(18).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                ' The from-time filter turns the stored log time, a count of seconds, into a date
                ' with DATEADD. The base date and an added seconds offset depend on oesource:
                ' sources 1 and 7 use one pair, and every other source uses the other. The result
                ' must be on or after the quoted slot 18 text.
                strWhrClause.Append(" DATEADD(s,").Append(OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(EscapeSqlLiteral(mstrValueParameters(18).Trim)).Append("'")

            End If

            '19.to time.
            If (Not mstrValueParameters(19) Is Nothing AndAlso mstrValueParameters(19).Trim <> "") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                ' The to-time filter uses the same conversion with <= against slot 19. With slot
                ' 18 set as well, the two form an inclusive time window.
                strWhrClause.Append(" DATEADD(s,").Append(OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(EscapeSqlLiteral(mstrValueParameters(19).Trim)).Append("'")
            End If

            '11.BuySellIndicator
            If (Not mstrValueParameters(10) Is Nothing AndAlso mstrValueParameters(10).Trim <> "" AndAlso mstrValueParameters(10).Trim <> "0") Then
                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")
                strWhrClause.Append(OrderBean.f_BuySellIndicator)
                strWhrClause.Append(" = ")
                strWhrClause.Append(mstrValueParameters(10).Trim)
            End If

            'Return orders specific to order number, exchange and token
            If (pstrOrdNum.Length > 0) Then

                If (strWhrClause.Length > 0) Then strWhrClause.Append(" AND ")

                strWhrClause.Append(OrderBean.f_OrderNumber & " = " & pstrOrdNum.Trim)
                strWhrClause.Append(" AND " & OrderBean.f_Source & " = " & pstrExch.Trim)
                strWhrClause.Append(" AND " & OrderBean.f_Token & " = " & pstrToken.Trim)

            End If

            Return strWhrClause.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reopens the global order connection when it is missing or not Open, disposing a stale object
    ''' first. It then returns that same shared object through the ByRef argument. Closing it
    ''' therefore affects every other user of the global until a later call reopens it.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjOrdTransactionConn Is Nothing Then
                gobjOrdTransactionConn.Dispose()
                gobjOrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
        End If

        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub
    ''' <summary>
    ''' Same lazy reopen as the order version, but for a separate global trade connection, so order
    ''' and trade loads do not share one connection object.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        If gobjTrdTransactionConn Is Nothing OrElse gobjTrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjTrdTransactionConn Is Nothing Then
                gobjTrdTransactionConn.Dispose()
                gobjTrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
        End If

        pobjDatabaseConn = gobjTrdTransactionConn
    End Sub
    ''' <summary>
    ''' Disables the form's controls, then picks a response callback from pstrCancelledFrom. An
    ''' empty value refreshes the order book (RefreshForm) or the trade book (RefreshTradeBook),
    ''' depending on pblnCalled_For_Trade. "CANCELALL", "CANCELUNSEND" and "RELEASEALL" all use
    ''' AsynchronousCancellALL. Any other value gets no callback, so no request is sent and the
    ''' result is False. True means the request call was made with the callback passed along.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, ByVal pblnCalled_For_Trade As Boolean, Optional ByVal pstrCancelledFrom As String = "", Optional pstrOrderNumber As String = "") As Boolean
        Try
            Dim mblnIsCancelALL As Boolean = False
            Dim objCallBackFunction As Object = Nothing
            Dim blnCalledByCancelALL As Boolean = False
            EnabledDisable(False)
            Select Case pstrCancelledFrom
                Case ""
                    If Not pblnCalled_For_Trade Then
                        objCallBackFunction = New HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
                        ' The flag passed to the request helpers is True only for this plain
                        ' order-refresh case. It stays False for the trade refresh and for all
                        ' three bulk actions.
                        blnCalledByCancelALL = True
                    Else
                        objCallBackFunction = New HTTPHelper.ResponseReturned(AddressOf RefreshTradeBook)
                    End If
                Case "CANCELALL"
                    mblnIsCancelALL = True
                    objCallBackFunction = New HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)
                Case "CANCELUNSEND"
                    objCallBackFunction = New HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)
                Case "RELEASEALL"
                    objCallBackFunction = New HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)

            End Select
            If Not objCallBackFunction Is Nothing Then
                ' Only CANCELALL is routed to the interactive server, and only when
                ' gblnSendOrderOverInteractiveIP is set. Every other request goes through
                ' GetDataFromServer.
                If (mblnIsCancelALL = True AndAlso gblnSendOrderOverInteractiveIP = True) Then
                    GetDataFromInteractiveServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, objCallBackFunction, blnCalledByCancelALL, pstrOrderNumber)
                Else
                    GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, objCallBackFunction, blnCalledByCancelALL, pstrOrderNumber)
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            ' The log line differs for trades so that order and trade failures can be told apart.
            ' The method then returns False.
            If Not pblnCalled_For_Trade Then
                Logger.WriteLog("frmListOrders GetDataByCallingServlet Exception " & ex.Message)
            Else
                Logger.WriteLog("frmListOrders GetDataByCallingServlet Exception for Trades " & ex.Message)
            End If
            Return False
        End Try
    End Function


End Class
