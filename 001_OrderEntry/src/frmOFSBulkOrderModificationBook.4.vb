' Builds the SQL filter text for the order and trade lists of a bulk order modification screen,
' switches that screen between an order-only layout and a combined order-and-trade layout, hands
' out the shared transaction database connections, and sends server requests whose replies go to
' the matching refresh or cancel handler. Order filtering always starts from GetOrdersToDisplay,
' which restricts rows to ids read from the ZALRORO order table, and then ANDs on one condition
' for each filled slot of the mstrValueParameters array. Trade filtering reads the
' mstrTradeValueParameters array the same way. Both builders pass every user value through
' EscapeSqlLiteral or SqlNumericLiteral before it is placed in the text. Both builders also turn
' any exception into an empty string, so a caller receives either a complete clause or nothing.
Imports System.Data.SqlClient
Imports Utilities
Imports GUI.UI
Imports Constants.MarketWatchConstants
Imports Constants.UserPreference
Imports GUI
Imports Infrastructure
Imports ZALRORO
Imports System.Text
Imports Constants
Imports System.ComponentModel

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Order grid container: docked to the top in combined mode so the splitter and trade panel fit
    ''' below it, and docked to fill the form when only orders are shown.
    ''' </summary>
    Friend WithEvents pnlOrder As GUI.cmpPanel
    ''' <summary>
    ''' Trade grid container; it is visible only while ShowBookPanels has been called with True.
    ''' </summary>
    Friend WithEvents pnlTrade As GUI.cmpPanel
    Friend WithEvents pnlSeperator As GUI.cmpPanel
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter

    ''' <summary>
    ''' Returns a row made of empty cells: one "|" per field, using the count from getField(0, 3).
    ''' For example, a count of 3 gives "|||", and a count of 0 or less gives an empty string. The
    ''' row has the same number of separators as a real record, so code that splits on "|" gets the
    ''' same number of cells.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lintCount As Integer
        Dim lstrText As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim lintIndex As Integer

        ' The count comes from the record helper rather than from the screen's column list, so the
        ' blank row follows the layout of the record being parsed.
        lintCount = pobjRecordHelper.getField(0, 3)
        For lintIndex = 0 To lintCount - 1
            lstrText.Append("")
            lstrText.Append("|")
        Next
        Return lstrText.ToString

    End Function

    ''' <summary>
    ''' Reports whether the record's "Pending Qty" screen column holds nothing or zero. The method
    ''' finds the column by display name, case-insensitively and ignoring spaces at either end, and
    ''' looks up its position in mobjOrderNameLocationMap. If the screen has no such column, the
    ''' result is False.
    ''' </summary>
    Private Function ISOrderTraded(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim lintIndex As Integer
        Dim lobjScreenField As LocalDb.ScreenSQL.ScreenField
        Dim lstrLocationHashIndex As String
        For lintIndex = 0 To mobjOrderScreen.GetUserScreenFields.Count - 1
            lobjScreenField = CType(mobjOrderScreen.GetUserScreenFields(lintIndex), LocalDb.ScreenSQL.ScreenField)
            If lobjScreenField.DisplayName.Trim().ToUpper = "Pending Qty".Trim.ToUpper Then


                lstrLocationHashIndex = mobjOrderNameLocationMap(lobjScreenField.DisplayName.ToUpper())
                ' The bracketed AndAlso gives True only for a non-empty, non-zero value. Comparing
                ' that Boolean to 0 is True when it is False, so an empty or zero pending quantity
                ' returns True. For example, "0" and "" both return True, and "25" does not. A
                ' non-numeric value makes CDbl throw, and the exception reaches the caller because
                ' this method has no handler.
                If (pobjRecordHelper.getField(5, lstrLocationHashIndex) <> "" AndAlso CDbl(pobjRecordHelper.getField(5, lstrLocationHashIndex)) <> 0) = 0 Then
                    Return True
                End If
            End If

        Next

        Return False

    End Function

    Private Sub chkShowCombinedBook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowBookPanels(chkShowCombinedBook.Checked)
    End Sub

    ''' <summary>
    ''' Shows or hides the trade half of the form. Dock is switched before the panels become visible
    ''' when showing, and after they are hidden when hiding, so the order panel moves between its
    ''' top and fill positions.
    ''' </summary>
    Private Sub ShowBookPanels(ByVal pblnValue As Boolean)
        If pblnValue Then
            Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Top
            Me.SplitterDtls.Visible = True
            Me.pnlSeperator.Visible = True
            Me.pnlTrade.Visible = True
        Else
            Me.SplitterDtls.Visible = False
            Me.pnlSeperator.Visible = False
            Me.pnlTrade.Visible = False
            Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Fill
        End If
    End Sub


    ''' <summary>
    ''' ShowBookPanels is called directly, so the layout changes even when Checked already holds the
    ''' value. In that case WinForms raises no CheckedChanged event.
    ''' </summary>
    Public Sub showCombinedBook(ByVal pblnvalue As Boolean)
        ShowBookPanels(pblnvalue)
        chkShowCombinedBook.Checked = pblnvalue
    End Sub
    ''' <summary>
    ''' Returns the base order filter: the order id must be in the list from
    ''' ZALRORO.Order.GetOrderIdsToBeDisplayed, the transaction code must be one of four
    ''' confirmation or mirage codes, and the remaining volume must be above zero. Any failure
    ''' returns "", and GetWhereClauseForZALRORO then builds on an empty clause with no id
    ''' restriction.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Try
            ' The lock on the shared transaction connection keeps other users of that connection
            ' out while the table is opened and the ids are read.
            SyncLock gobjTransactionConn
                Dim strOrderIds As String
                Dim lstrWhereCondition As New System.Text.StringBuilder
                Dim lobjOrder As ZALRORO.Order
                lobjOrder = New ZALRORO.Order()
                strOrderIds = ""
                ' OpenTable runs before GetOrderIdsToBeDisplayed, and that order matters because
                ' the id lookup reads the table this call prepares for the current user.
                ZALRORO.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                strOrderIds = ZALRORO.Order.GetOrderIdsToBeDisplayed(gobjTransactionConn)
                lstrWhereCondition.Append(" ").Append(OrderBean.f_Id).Append(" IN ( ").Append(strOrderIds).Append(")")
                lstrWhereCondition.Append(" AND ").Append(OrderBean.f_TransactionCode).Append(" IN ( ").Append(StockConstants.ORDER_ENTRY_CONFIRMATION).Append(", ").Append(StockConstants.ORDER_PRICE_CONFIRMATION).Append(", ").Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION).Append(", ").Append(StockConstants.ORDER_MIRAGE).Append(" ) ").Append(" AND ").Append(OrderBean.f_VolumeRemaining).Append(" > 0 ")
                Return lstrWhereCondition.ToString
            End SyncLock
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL string. For example,
    ''' O'NEIL becomes O''NEIL. Nothing becomes "", so callers never have to test for null.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            Return ""
        End If
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the text unchanged when it parses as a decimal under invariant culture, and
    ''' otherwise returns it quoted and escaped. For example, "1250" gives 1250, "-1.5" gives -1.5,
    ''' and "AB'C" gives 'AB''C'. An empty or null value gives "", and the caller then places
    ''' nothing after the "=".
    ''' </summary>
    Private Shared Function SqlNumericLiteral(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If String.IsNullOrEmpty(pstrValue) Then
            Return ""
        End If
        If Decimal.TryParse(pstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Return pstrValue
        End If
        Return "'" & EscapeSqlLiteral(pstrValue) & "'"
    End Function

    ''' <summary>
    ''' Builds the trade filter from mstrTradeValueParameters, joining the conditions with AND and
    ''' placing no AND before the first one. Slots 0, 1, 2, 3, 4, 5, 6, 8, 15, 16 and 10 are read in
    ''' that order, and the remaining slots are ignored. If the array is shorter than 17 elements,
    ''' the index error lands in the Catch and the result is "".
    ''' </summary>
    Private Function GetTradeWhereClauseForZALRORO(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "") As String
        Dim lstrWhereCondition As New System.Text.StringBuilder
        Try
            ' For slot 0, the values "", "0" and "-1" add no source condition, so a selector left
            ' at either of those values does not filter.
            If Not mstrTradeValueParameters(0) Is Nothing AndAlso mstrTradeValueParameters(0) <> "" AndAlso mstrTradeValueParameters(0) <> "0" AndAlso mstrTradeValueParameters(0) <> "-1" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_Source)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrTradeValueParameters(0)))
            End If
            If Not mstrTradeValueParameters(1) Is Nothing AndAlso mstrTradeValueParameters(1) <> "" And mstrTradeValueParameters(1) <> "0" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_Segment)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrTradeValueParameters(1)))
            End If
            ' Symbol is a prefix match: the value is upper-cased and followed by %. For example,
            ' "rel" gives LIKE 'REL%'.
            If Not mstrTradeValueParameters(2) Is Nothing AndAlso mstrTradeValueParameters(2) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_Symbol)
                lstrWhereCondition.Append(" LIKE ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrTradeValueParameters(2).ToUpper))
                lstrWhereCondition.Append("%")
                lstrWhereCondition.Append("'")
            End If
            If Not mstrTradeValueParameters(3) Is Nothing AndAlso mstrTradeValueParameters(3) <> "" AndAlso mstrTradeValueParameters(3) <> "0" AndAlso mstrTradeValueParameters(3) <> "-1" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_Market)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrTradeValueParameters(3)))
            End If

            If Not mstrTradeValueParameters(4) Is Nothing AndAlso mstrTradeValueParameters(4) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_Series)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrTradeValueParameters(4).ToUpper))
                lstrWhereCondition.Append("'")
            End If
            ' Instrument type is also a prefix match, whereas series and option type need an exact
            ' match.
            If Not mstrTradeValueParameters(5) Is Nothing AndAlso mstrTradeValueParameters(5) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_InstrumentType)
                lstrWhereCondition.Append(" LIKE ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrTradeValueParameters(5).ToUpper))
                lstrWhereCondition.Append("%")
                lstrWhereCondition.Append("'")
            End If
            If Not mstrTradeValueParameters(6) Is Nothing AndAlso mstrTradeValueParameters(6) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_OptionType)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrTradeValueParameters(6)))
                lstrWhereCondition.Append("'")
            End If
            ' The user id column is written by name here instead of through a TradeBean constant.
            If Not mstrTradeValueParameters(8) Is Nothing AndAlso mstrTradeValueParameters(8) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(" TRUSID ")
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrTradeValueParameters(8)))
            End If


            ' Expiry date is compared as a quoted string, whereas the order filter passes the same
            ' kind of value through SqlNumericLiteral.
            If Not mstrTradeValueParameters(15) Is Nothing AndAlso mstrTradeValueParameters(15) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_ExpiryDate)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrTradeValueParameters(15)))
                lstrWhereCondition.Append("'")
            End If
            If Not mstrTradeValueParameters(16) Is Nothing AndAlso mstrTradeValueParameters(16) <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_OrderNumber)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrTradeValueParameters(16)))
                lstrWhereCondition.Append("'")
            End If
            ' Buy/sell value "0" adds no condition, so it acts as "both sides".
            If Not mstrTradeValueParameters(10) Is Nothing AndAlso mstrTradeValueParameters(10) <> "" And mstrTradeValueParameters(10) <> "0" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_BuySellindicator)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrTradeValueParameters(10)))
            End If
            ' A trade number targets one trade. Order number, user id, source and token are then
            ' all added together, so callers supplying pstrTrdNum should also supply the other
            ' four arguments.
            If pstrTrdNum.Length > 0 Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(TradeBean.f_Number & " = " & SqlNumericLiteral(pstrTrdNum))
                lstrWhereCondition.Append(" AND " & TradeBean.f_OrderNumber & " = " & SqlNumericLiteral(pstrTrdOrdNum))
                lstrWhereCondition.Append(" AND " & TradeBean.f_UsId & " = " & SqlNumericLiteral(pstrUsId.Trim))
                lstrWhereCondition.Append(" AND " & TradeBean.f_Source & " = " & SqlNumericLiteral(pstrExch.Trim))
                lstrWhereCondition.Append(" AND " & TradeBean.f_Token & " = " & SqlNumericLiteral(pstrToken.Trim))
            End If

            Return lstrWhereCondition.ToString


        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Builds the order filter. It starts from GetOrdersToDisplay and appends one AND condition for
    ''' each non-blank slot of mstrValueParameters. Values are trimmed before they are tested and
    ''' used, so a slot holding only spaces counts as empty. An optional order number, exchange and
    ''' token can narrow the result to one order.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim lstrWhereCondition As New System.Text.StringBuilder
        Try

            lstrWhereCondition.Append(GetOrdersToDisplay())

            ' For source, the values "0" and "-1" mean no filter, in the same way as the trade
            ' builder.
            If Not mstrValueParameters(0) Is Nothing AndAlso mstrValueParameters(0).Trim() <> "" AndAlso mstrValueParameters(0).Trim <> "0" AndAlso mstrValueParameters(0).Trim <> "-1" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_Source)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(0).Trim()))
            End If
            If Not mstrValueParameters(1) Is Nothing AndAlso mstrValueParameters(1).Trim() <> "" AndAlso mstrValueParameters(1).Trim() <> "0" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_Segment)
                lstrWhereCondition.Append(" = ")

                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(1).Trim()))
            End If
            ' Parentheses keep the OR inside this one condition, so the search text matches a
            ' prefix of either the symbol or the identifier without loosening the earlier AND
            ' conditions. For example, "inf" gives ( symbol LIKE 'INF%' OR identifier LIKE
            ' 'INF%').
            If Not mstrValueParameters(2) Is Nothing AndAlso mstrValueParameters(2).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    ' The double space after AND does not change the SQL.
                    lstrWhereCondition.Append(" AND  ")
                End If
                lstrWhereCondition.Append("( " & OrderBean.f_Symbol)
                lstrWhereCondition.Append(" LIKE ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(2).Trim().ToUpper()))
                lstrWhereCondition.Append("%")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(" OR ")
                lstrWhereCondition.Append(OrderBean.f_Identifier)
                lstrWhereCondition.Append(" LIKE ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(2).Trim().ToUpper()))
                lstrWhereCondition.Append("%")
                lstrWhereCondition.Append("')")
            End If
            If Not mstrValueParameters(3) Is Nothing AndAlso mstrValueParameters(3).Trim() <> "" AndAlso mstrValueParameters(3).Trim() <> "0" AndAlso mstrValueParameters(3).Trim <> "-1" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_Market)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(3).Trim()))
            End If
            If Not mstrValueParameters(4) Is Nothing AndAlso mstrValueParameters(4).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_Series)
                lstrWhereCondition.Append(" = ")

                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(4).Trim()))
                lstrWhereCondition.Append("'")
            End If
            If Not mstrValueParameters(5) Is Nothing AndAlso mstrValueParameters(5).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_InstrumentType)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(5).Trim().ToUpper()))
                lstrWhereCondition.Append("'")
            End If
            ' Strike price is read from slot 20 and compared as a number when it parses as one.
            If Not mstrValueParameters(20) Is Nothing AndAlso mstrValueParameters(20).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_StrikePrice)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(20).Trim().ToUpper()))
            End If
            If Not mstrValueParameters(6) Is Nothing AndAlso mstrValueParameters(6).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                ' "XX" also matches orders whose option type is blank or NULL. Without this,
                ' orders with no option type stored would drop out of the list.
                If mstrValueParameters(6).ToUpper = "XX" Then
                    lstrWhereCondition.Append("( ")
                    lstrWhereCondition.Append(OrderBean.f_OptionType)
                    lstrWhereCondition.Append(" = ")
                    lstrWhereCondition.Append("'")
                    lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(6).ToUpper()))
                    lstrWhereCondition.Append("'")
                    lstrWhereCondition.Append(" OR ")
                    lstrWhereCondition.Append(OrderBean.f_OptionType)
                    lstrWhereCondition.Append(" = ")
                    lstrWhereCondition.Append("'")
                    lstrWhereCondition.Append("'")
                    lstrWhereCondition.Append(" OR ")
                    lstrWhereCondition.Append(OrderBean.f_OptionType)
                    lstrWhereCondition.Append(" IS ")
                    lstrWhereCondition.Append(" NULL ")
                    lstrWhereCondition.Append(" )")
                Else
                    lstrWhereCondition.Append(OrderBean.f_OptionType)
                    lstrWhereCondition.Append(" = ")
                    lstrWhereCondition.Append("'")
                    lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(6).ToUpper()))
                    lstrWhereCondition.Append("'")
                End If
            End If
            ' The user id column is written by name here instead of through an OrderBean constant.
            If Not mstrValueParameters(8) Is Nothing AndAlso mstrValueParameters(8).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(" OEUSID ")
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(8).Trim().ToUpper()))
            End If
            If Not mstrValueParameters(9) Is Nothing AndAlso mstrValueParameters(9).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_Field3)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append("'")
                lstrWhereCondition.Append(EscapeSqlLiteral(mstrValueParameters(9).Trim()))
                lstrWhereCondition.Append("'")
            End If
            If Not mstrValueParameters(16) Is Nothing AndAlso mstrValueParameters(16).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_ExpiryDate)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(16).Trim()))
            End If
            If Not mstrValueParameters(17) Is Nothing AndAlso mstrValueParameters(17).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_OrderNumber)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(17).Trim()))
            End If

            ' Slots 18 and 19 are an inclusive from/to bound on the order time, and either one can
            ' be used alone. Log time is a count of seconds that DATEADD adds to a base date. For
            ' sources 7 and 1, the code adds 19800 more seconds and uses Jan 1 1970 as the base.
            ' For all other sources, it uses Jan 1 1980 with nothing added. The bound is compared
            ' as a quoted date string.
            If Not mstrValueParameters(18) Is Nothing AndAlso mstrValueParameters(18).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If

                lstrWhereCondition.Append(" DATEADD(s,").Append(OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(EscapeSqlLiteral(mstrValueParameters(18).Trim)).Append("'")
            End If
            If Not mstrValueParameters(19) Is Nothing AndAlso mstrValueParameters(19).Trim() <> "" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If

                lstrWhereCondition.Append(" DATEADD(s,").Append(OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(EscapeSqlLiteral(mstrValueParameters(19).Trim)).Append("'")
            End If
            ' Buy/sell value "0" adds no condition.
            If Not mstrValueParameters(10) Is Nothing AndAlso mstrValueParameters(10).Trim() <> "" AndAlso mstrValueParameters(10).Trim() <> "0" Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_BuySellIndicator)
                lstrWhereCondition.Append(" = ")
                lstrWhereCondition.Append(SqlNumericLiteral(mstrValueParameters(10).Trim()))
            End If
            ' The exchange and token are only added when an order number is given. pstrUsId is not
            ' added to this clause.
            If pstrOrdNum.Length > 0 Then
                If lstrWhereCondition.Length > 0 Then
                    lstrWhereCondition.Append(" AND ")
                End If
                lstrWhereCondition.Append(OrderBean.f_OrderNumber & " = " & SqlNumericLiteral(pstrOrdNum.Trim()))
                lstrWhereCondition.Append(" AND " & OrderBean.f_Source & " = " & SqlNumericLiteral(pstrExch.Trim()))
                lstrWhereCondition.Append(" AND " & OrderBean.f_Token & " = " & SqlNumericLiteral(pstrToken.Trim()))
            End If

            Return lstrWhereCondition.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Returns the shared order connection, opening it again when it is missing or not Open. A
    ''' stale object is disposed and set to Nothing first, so the open call always starts from a
    ''' fresh reference. The global is replaced, so every user of gobjOrdTransactionConn gets the
    ''' new connection.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjOrdTransactionConn Is Nothing Then
                gobjOrdTransactionConn.Dispose()
                gobjOrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn

    End Sub
    ''' <summary>
    ''' Does the same as GetOrdersDbConnection but uses its own global. Order and trade reads
    ''' therefore use separate connection objects, even though both open the same user transaction
    ''' database.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjTrdTransactionConn Is Nothing OrElse gobjTrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjTrdTransactionConn Is Nothing Then
                gobjTrdTransactionConn.Dispose()
                gobjTrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjTrdTransactionConn

    End Sub
    ''' <summary>
    ''' Sends a request to the named servlet and chooses the callback from pstrCancelledFrom. An
    ''' empty value refreshes the order book (showing position) or the trade book. CANCELALL,
    ''' CANCELUNSEND and RELEASEALL all go to AsynchronousCancellALL. Any other value builds no
    ''' delegate and returns False without sending anything. True only means the request was handed
    ''' off; the reply arrives later through the delegate.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, ByVal pblnCalled_For_Trade As Boolean, Optional ByVal pstrCancelledFrom As String = "", Optional ByVal pstrOrderNumber As String = "") As Boolean
        Try
            Dim lblnSupersedeIsCancel As Boolean = False
            Dim lobjDelegate As Object = Nothing
            Dim lblnShowPosition As Boolean = False

            ' Controls are disabled before the request is sent. This method does not re-enable
            ' them on any path.
            EnabledDisable(False)

            Select Case pstrCancelledFrom
                Case ""

                    If pblnCalled_For_Trade = False Then
                        lobjDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
                        lblnShowPosition = True
                    Else
                        lobjDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshTradeBook)
                    End If
                Case "CANCELALL"
                    ' Only CANCELALL can be routed to the interactive server. The other cancel and
                    ' release actions always use the normal server path.
                    lblnSupersedeIsCancel = True
                    lobjDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)

                Case "CANCELUNSEND"
                    lobjDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)


                Case "RELEASEALL"
                    lobjDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf AsynchronousCancellALL)

            End Select


            If Not lobjDelegate Is Nothing Then
                ' The interactive server is used only when the cancel-all case is combined with
                ' the global gblnSendOrderOverInteractiveIP setting. Both paths receive the same
                ' arguments.
                If lblnSupersedeIsCancel AndAlso gblnSendOrderOverInteractiveIP Then
                    GetDataFromInteractiveServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, CType(lobjDelegate, [Delegate]), lblnShowPosition, pstrOrderNumber)
                Else
                    GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, CType(lobjDelegate, [Delegate]), lblnShowPosition, pstrOrderNumber)
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            If Not pblnCalled_For_Trade Then
                Logger.WriteLog("frmListOrders GetDataByCallingServlet Exception " & ex.Message)

            Else
                Logger.WriteLog("frmListOrders GetDataByCallingServlet Exception for Trades " & ex.Message)
            End If
            Return False

        End Try

    End Function
End Class
