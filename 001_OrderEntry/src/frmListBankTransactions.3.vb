' Builds the SQL filter text for the order and trade lists from the filter arrays, sends list
' requests to the server, and puts the replies on screen. GetWhereClauseForZALRORO starts from the
' open-order condition made by GetOrdersToDisplay and adds one ANDed condition for each filled
' entry of mstrValueParameters; GetTradeWhereClauseForZALRORO does the same for
' mstrTradeValueParameters. GetDataByCallingServlet disables the form and picks a callback, and
' that callback re-enables the form after it handles the reply on the UI thread. RefreshForm does
' nothing until mblnLoadComplete is set. It fills the order list, the shared totals and
' mobjEarlyTrades from the reply.
Imports SearchControl
Imports ZALRORO
Imports Utilities
Imports System.Data.SqlClient
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports InheritedList
Imports Constants.CGPConstants
Imports Constants.OrderConstants
Imports Constants.BoActivityLogTypeConstants
Imports HTTPRequestHelper
Imports Constants
Imports GUI
Imports Infrastructure.Logger


Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' ShowBookPanels shows or hides the trade panel, the separator and the splitter together, and
    ''' changes how the order panel is docked.
    ''' </summary>
    Friend WithEvents pnlOrder As GUI.cmpPanel
    Friend WithEvents pnlTrade As GUI.cmpPanel
    Friend WithEvents pnlSeperator As GUI.cmpPanel
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter

    ''' <summary>
    ''' Trade filter values by position: 0 source, 1 segment, 2 symbol prefix, 3 market, 4 series, 5
    ''' instrument type prefix, 6 option type, 8 user id, 10 buy/sell, 15 expiry date, 16 order
    ''' number. The array needs at least 17 entries, or the clause builder hits an index error and
    ''' returns an empty string.
    ''' </summary>
    Private mstrTradeValueParameters() As String
    ''' <summary>
    ''' Emptied by RefreshForm each time an order book reply is loaded, so it never holds entries
    ''' from an earlier load.
    ''' </summary>
    Private mobjEarlyTrades As Dictionary(Of String, RecordHelper)
    ''' <summary>
    ''' The three totals are Shared, so every instance of this form sees the same values.
    ''' RefreshForm sets them from the extra section of an order reply and resets all three to zero
    ''' if reading that section fails.
    ''' </summary>
    Private Shared mlngTotalQty As Long
    Private Shared mlngTotalPendingQty As Long
    Private Shared mdmlTotalOrderValue As Decimal
    ''' <summary>
    '''for trades Only(Only Once)
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordHelper) As String
        ' Reads the column count from field 3 of record 0 and appends that many empty fields, each
        ' ended by "|". For example, 3 columns give "|||", and a count of zero or less gives an
        ' empty string.
        Dim strBuilder As New System.Text.StringBuilder
        Dim intTotalCols As Integer
        Dim intCount As Integer
        intTotalCols = pobjRecordHelper.getField(0, 3)
        For intCount = 0 To intTotalCols - 1
            strBuilder.Append("")
            strBuilder.Append("|")
        Next
        Return strBuilder.ToString
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. For example,
    ''' O'NEIL becomes O''NEIL.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal pstrValue As String) As String
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Finds the user screen field whose display name is "Pending Qty", compared trimmed and
    ''' without regard to case. It maps that name to a column through mobjOrderNameLocationMap and
    ''' reads that column in record 5. It returns True when the value is blank or zero, and False
    ''' when no such screen field exists.
    ''' </summary>
    Private Function ISOrderTraded(ByVal pobjRecordHelper As RecordHelper) As Boolean
        For intCount As Integer = 0 To mobjOrderScreen.GetUserScreenFields().Count - 1
            Dim objScreenField As LocalDb.ScreenSQL.ScreenField
            objScreenField = CType(mobjOrderScreen.GetUserScreenFields.Item(intCount), LocalDb.ScreenSQL.ScreenField)
            If objScreenField.DisplayName.Trim.ToUpper = "Pending Qty".Trim.ToUpper Then
                Dim strValue As String
                strValue = CType(mobjOrderNameLocationMap.Item(objScreenField.DisplayName.ToUpper), String)
                ' OrElse checks for the blank string first, so an empty value returns True before
                ' it reaches the numeric comparison with 0, which would fail to convert "".
                If pobjRecordHelper.getField(5, strValue) = "" OrElse pobjRecordHelper.getField(5, strValue) = 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True docks the order panel to the top and shows the splitter, separator and trade panel
    ''' below it. False hides those three and then sets the order panel to Fill, so it takes the
    ''' whole area.
    ''' </summary>
    Private Sub ShowBookPanels(ByVal pblnValue As Boolean)
        If pblnValue Then
            pnlOrder.Dock = DockStyle.Top
            SplitterDtls.Visible = True
            pnlSeperator.Visible = True
            pnlTrade.Visible = True
        Else
            SplitterDtls.Visible = False
            pnlSeperator.Visible = False
            pnlTrade.Visible = False
            pnlOrder.Dock = DockStyle.Fill
        End If
    End Sub

    Public Sub showCombinedBook(ByVal pblnvalue As Boolean)
        ShowBookPanels(pblnvalue)
    End Sub

    ''' <summary>
    ''' Inside a lock on the shared transaction connection, it opens the order table for the
    ''' logged-in user and gets the list of order ids to show. It then builds a condition with three
    ''' parts: the id is in that list, the transaction code is one of the three confirmation codes
    ''' or the mirage code, and the remaining volume is above zero. Any exception returns an empty
    ''' string, and GetWhereClauseForZALRORO then starts with no leading condition.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Dim objOrder As ZALRORO.Order
        Dim strOrderIds As String
        Dim strBuilder As New System.Text.StringBuilder
        strOrderIds = Nothing
        Try
            ' The lock keeps other code that locks gobjTransactionConn from using the connection
            ' while the table is opened and the ids are read.
            SyncLock gobjTransactionConn
                objOrder = New ZALRORO.Order
                ZALRORO.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                strOrderIds = ZALRORO.Order.GetOrderIdsToBeDisplayed(gobjTransactionConn)
                strBuilder.Append(" ")
                strBuilder.Append(OrderBean.f_Id)
                strBuilder.Append(" IN ( ").Append(strOrderIds).Append(")")
                strBuilder.Append(" AND ")
                strBuilder.Append(OrderBean.f_TransactionCode)
                strBuilder.Append(" IN ( ")
                strBuilder.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_MIRAGE)
                strBuilder.Append(" ) ")
                strBuilder.Append(" AND ")
                strBuilder.Append(OrderBean.f_VolumeRemaining)
                strBuilder.Append(" > 0 ")
            End SyncLock
            Return strBuilder.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Each filter that is set adds one condition, with " AND " in front only when the builder
    ''' already holds text, so the first condition has no leading AND. For example, source "1" and
    ''' symbol "abc" give "&lt;source&gt; = 1 AND &lt;symbol&gt; LIKE 'ABC%'". An exception, such as
    ''' a short parameter array, returns an empty string.
    ''' </summary>
    Private Function GetTradeWhereClauseForZALRORO(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "") As String
        Dim strBuilder As New System.Text.StringBuilder

        Try


            'Source
            If Not mstrTradeValueParameters(0) Is Nothing AndAlso (mstrTradeValueParameters(0) <> "" AndAlso mstrTradeValueParameters(0) <> "0" AndAlso mstrTradeValueParameters(0) <> "-1") Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_Source)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrTradeValueParameters(0))
            End If

            'Segment
            If Not mstrTradeValueParameters(1) Is Nothing AndAlso mstrTradeValueParameters(1) <> "" And mstrTradeValueParameters(1) <> "0" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_Segment)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrTradeValueParameters(1))
            End If

            'Symbol
            If Not mstrTradeValueParameters(2) Is Nothing AndAlso mstrTradeValueParameters(2) <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_Symbol)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrTradeValueParameters(2).ToString.ToUpper))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If


            'Market
            If Not mstrTradeValueParameters(3) Is Nothing AndAlso (mstrTradeValueParameters(3) <> "" AndAlso mstrTradeValueParameters(3) <> "0" AndAlso mstrTradeValueParameters(3) <> "-1") Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_Market)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrTradeValueParameters(3))
            End If


            'Series
            If Not mstrTradeValueParameters(4) Is Nothing AndAlso mstrTradeValueParameters(4) <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_Series)
                strBuilder.Append(" = ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrTradeValueParameters(4).ToString.ToUpper))
                strBuilder.Append("'")
            End If

            'Instrument Type
            If Not mstrTradeValueParameters(5) Is Nothing AndAlso mstrTradeValueParameters(5) <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_InstrumentType)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrTradeValueParameters(5).ToString.ToUpper))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If


            'Option Type
            If Not mstrTradeValueParameters(6) Is Nothing AndAlso mstrTradeValueParameters(6) <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_OptionType)
                strBuilder.Append(" = ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrTradeValueParameters(6)))
                strBuilder.Append("'")
            End If


            'User ID 
            If Not mstrTradeValueParameters(8) Is Nothing AndAlso mstrTradeValueParameters(8) <> "" Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(" TRUSID ")
                strBuilder.Append(" = ")
                strBuilder.Append(mstrTradeValueParameters(8))
            End If


            'Expiry Date
            If Not mstrTradeValueParameters(15) Is Nothing AndAlso mstrTradeValueParameters(15) <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_ExpiryDate)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(EscapeSqlLiteral(mstrTradeValueParameters(15)))
                strBuilder.Append("'")
            End If

            If Not mstrTradeValueParameters(16) Is Nothing AndAlso mstrTradeValueParameters(16) <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_OrderNumber)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(EscapeSqlLiteral(mstrTradeValueParameters(16)))
                strBuilder.Append("'")
            End If
            'Buy Sell
            If Not mstrTradeValueParameters(10) Is Nothing AndAlso mstrTradeValueParameters(10) <> "" And mstrTradeValueParameters(10) <> "0" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_BuySellindicator)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrTradeValueParameters(10))
            End If

            'Get a records for particular number 
            If pstrTrdNum.Length > 0 Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(TradeBean.f_Number & " = " & pstrTrdNum)
                strBuilder.Append(" AND " & TradeBean.f_OrderNumber & " = " & pstrTrdOrdNum)
                strBuilder.Append(" AND " & TradeBean.f_UsId & " = " & pstrUsId.Trim)
                strBuilder.Append(" AND " & TradeBean.f_Source & " = " & pstrExch.Trim)
                strBuilder.Append(" AND " & TradeBean.f_Token & " = " & pstrToken.Trim)
            End If

            Return strBuilder.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Starts from the open-order condition made by GetOrdersToDisplay. It then adds one ANDed
    ''' condition for each entry of mstrValueParameters that is set, with the values trimmed.
    ''' Positions: 0 source, 1 segment, 2 symbol or identifier, 3 market, 4 series, 5 instrument
    ''' type, 6 option type, 8 user id, 9 client code, 10 buy/sell, 16 expiry, 17 order number, 18
    ''' and 19 the log time bounds, 20 strike price. An exception returns an empty string.
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim strBuilder As New System.Text.StringBuilder

        Try
            strBuilder.Append(GetOrdersToDisplay())

            'Source
            If Not mstrValueParameters(0) Is Nothing AndAlso (mstrValueParameters(0).Trim <> "" AndAlso mstrValueParameters(0).Trim <> "0" AndAlso mstrValueParameters(0).Trim <> "-1") Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_Source)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(0).Trim)
            End If

            'Segment
            If Not mstrValueParameters(1) Is Nothing AndAlso mstrValueParameters(1).Trim <> "" AndAlso mstrValueParameters(1).Trim <> "0" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_Segment)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(1).Trim)
            End If

            'Symbol
            If Not mstrValueParameters(2) Is Nothing AndAlso mstrValueParameters(2).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND  ")
                End If
                strBuilder.Append("( " & OrderBean.f_Symbol)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrValueParameters(2).Trim.ToUpper))
                strBuilder.Append("%")
                strBuilder.Append("'")

                strBuilder.Append(" OR ")
                strBuilder.Append(OrderBean.f_Identifier)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrValueParameters(2).Trim.ToUpper))
                strBuilder.Append("%")
                strBuilder.Append("')")
            End If


            'Market
            If Not mstrValueParameters(3) Is Nothing AndAlso (mstrValueParameters(3).Trim <> "" AndAlso mstrValueParameters(3).Trim <> "0" AndAlso mstrValueParameters(3).Trim <> "-1") Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_Market)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(3).Trim)
            End If


            'Series
            If Not mstrValueParameters(4) Is Nothing AndAlso mstrValueParameters(4).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_Series)
                strBuilder.Append(" = ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrValueParameters(4).Trim))
                strBuilder.Append("'")
            End If

            'Instrument Type
            If Not mstrValueParameters(5) Is Nothing AndAlso mstrValueParameters(5).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_InstrumentType)
                strBuilder.Append(" = ")
                strBuilder.Append("'")

                strBuilder.Append(EscapeSqlLiteral(mstrValueParameters(5).Trim.ToUpper))
                strBuilder.Append("'")
            End If


            'Strike Price
            If Not mstrValueParameters(20) Is Nothing AndAlso mstrValueParameters(20).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_StrikePrice)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(20).Trim.ToUpper)
            End If


            'Option Type

            If Not mstrValueParameters(6) Is Nothing AndAlso mstrValueParameters(6).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                ' "XX" also matches rows whose option type is an empty string or NULL. Any other
                ' value is an exact quoted match.
                If (mstrValueParameters(6).ToUpper = "XX") Then
                    strBuilder.Append("( ")
                    strBuilder.Append(OrderBean.f_OptionType)
                    strBuilder.Append(" = ")
                    strBuilder.Append("'")
                    strBuilder.Append(mstrValueParameters(6).ToUpper)
                    strBuilder.Append("'")
                    strBuilder.Append(" OR ")
                    strBuilder.Append(OrderBean.f_OptionType)
                    strBuilder.Append(" = ")
                    strBuilder.Append("'")
                    strBuilder.Append("'")
                    strBuilder.Append(" OR ")
                    strBuilder.Append(OrderBean.f_OptionType)
                    strBuilder.Append(" IS ")
                    strBuilder.Append(" NULL ")
                    strBuilder.Append(" )")
                Else
                    strBuilder.Append(OrderBean.f_OptionType)
                    strBuilder.Append(" = ")
                    strBuilder.Append("'")

                    strBuilder.Append(EscapeSqlLiteral(mstrValueParameters(6).ToUpper))
                    strBuilder.Append("'")
                End If
            End If

            'User ID 
            If Not mstrValueParameters(8) Is Nothing AndAlso mstrValueParameters(8).Trim <> "" Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                ' The user id is compared with the OEUSID column by its literal name, without
                ' quotes.
                strBuilder.Append(" OEUSID ")
                strBuilder.Append(" = ")
                strBuilder.Append(mstrValueParameters(8).Trim.ToUpper)
            End If

            'Client Code 
            If Not mstrValueParameters(9) Is Nothing AndAlso mstrValueParameters(9).Trim <> "" Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                ' The client code is compared with the column named by OrderBean.f_Field3, as a
                ' quoted string.
                strBuilder.Append(OrderBean.f_Field3)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(EscapeSqlLiteral(mstrValueParameters(9).Trim))
                strBuilder.Append("'")
            End If


            'Expiry Date
            If Not mstrValueParameters(16) Is Nothing AndAlso mstrValueParameters(16).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                ' The expiry date is inserted here without quotes, unlike in the trade clause, so
                ' the value must already be in a form the SQL accepts.
                strBuilder.Append(OrderBean.f_ExpiryDate)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(16).Trim)
            End If
            If Not mstrValueParameters(17) Is Nothing AndAlso mstrValueParameters(17).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_OrderNumber)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(17).Trim)
            End If

            If Not mstrValueParameters(18) Is Nothing AndAlso mstrValueParameters(18).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                ' The log time is turned into a date by adding its value in seconds to a base
                ' date. For sources 7 and 1, it adds 19800 seconds to 1 Jan 1970, so a log time of
                ' 0 gives 1 Jan 1970 05:30:00. Other sources count from 1 Jan 1980. This bound is
                ' inclusive.
                strBuilder.Append(" DATEADD(s,").Append(OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(EscapeSqlLiteral(mstrValueParameters(18).Trim)).Append("'")
            End If

            If Not mstrValueParameters(19) Is Nothing AndAlso mstrValueParameters(19).Trim <> "" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                ' The same conversion gives the inclusive upper time bound.
                strBuilder.Append(" DATEADD(s,").Append(OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(EscapeSqlLiteral(mstrValueParameters(19).Trim)).Append("'")

            End If
            'Buy Sell
            If Not mstrValueParameters(10) Is Nothing AndAlso mstrValueParameters(10).Trim <> "" AndAlso mstrValueParameters(10).Trim <> "0" Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_BuySellIndicator)
                strBuilder.Append(" = ")

                strBuilder.Append(mstrValueParameters(10).Trim)
            End If

            'Get a records for particular number 
            If pstrOrdNum.Length > 0 Then
                If strBuilder.Length > 0 Then

                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(OrderBean.f_OrderNumber & " = " & pstrOrdNum.Trim)
                strBuilder.Append(" AND " & OrderBean.f_Source & " = " & pstrExch.Trim)
                strBuilder.Append(" AND " & OrderBean.f_Token & " = " & pstrToken.Trim)
            End If

            Return strBuilder.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Reuses the global orders connection while it is open. Otherwise it disposes any stale
    ''' connection and opens the user's transaction database again, then returns the connection
    ''' through the ByRef argument.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If gobjOrdTransactionConn IsNot Nothing Then
                gobjOrdTransactionConn.Dispose()
                gobjOrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub

    ''' <summary>
    ''' Does the same as GetOrdersDbConnection, but keeps a separate global connection for trades.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        If gobjTrdTransactionConn Is Nothing OrElse gobjTrdTransactionConn.State <> ConnectionState.Open Then
            If gobjTrdTransactionConn IsNot Nothing Then
                gobjTrdTransactionConn.Dispose()
                gobjTrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjTrdTransactionConn
    End Sub


    ''' <summary>
    ''' Disables the form controls first, then picks the reply handler. With no cancel source, it
    ''' uses RefreshForm for orders (and marks the call as an order request) or RefreshFormTrade for
    ''' trades. With "Resend", it uses ResendReqRefreshFrom. Any other cancel source gets no
    ''' handler, so nothing is sent and False is returned.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, ByVal pblnCalled_For_Trade As Boolean, Optional ByVal pstrCancelledFrom As String = "", Optional ByVal pstrOrderNumber As String = "") As Boolean
        Dim blnResend As Boolean = False
        Dim blnOrderRequest As Boolean = False
        Dim objResponseReturnFunction As Object = Nothing

        Try
            blnOrderRequest = False
            objResponseReturnFunction = Nothing
            EnabledDisable(False)
            Select Case pstrCancelledFrom
                Case ""
                    If pblnCalled_For_Trade = False Then
                        objResponseReturnFunction = New ResponseReturnedForOrder(AddressOf RefreshForm)
                        blnOrderRequest = True
                    Else
                        objResponseReturnFunction = New ResponseReturned(AddressOf RefreshFormTrade)
                    End If

                Case "Resend"
                    blnResend = True
                    objResponseReturnFunction = New ResponseReturned(AddressOf ResendReqRefreshFrom)
            End Select
            If Not objResponseReturnFunction Is Nothing Then
                ' A resend goes to the interactive server only when gblnSendOrderOverInteractiveIP
                ' is set. All other requests go to the normal server.
                If blnResend AndAlso gblnSendOrderOverInteractiveIP Then
                    GetDataFromInteractiveServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, objResponseReturnFunction, blnOrderRequest, pstrOrderNumber)
                Else
                    GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, objResponseReturnFunction, blnOrderRequest, pstrOrderNumber)
                End If
                ' True means the request was handed off, not that a reply came back. The reply
                ' handler re-enables the controls.
                Return True
            End If
            Return False
        Catch ex As Exception
            If pblnCalled_For_Trade = False Then
                WriteLog("frmListBankTransactions GetDataByCallingServlet Exception " & ex.Message)
            Else
                WriteLog("frmListBankTransactions GetDataByCallingServlet Exception for Trades " & ex.Message)
            End If

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the server's answer to a trade request in the trade list.
    ''' </summary>
    Private Sub RefreshFormTrade(ByVal pstrResult As String)
        ' A reply that comes in on another thread is posted to the UI thread, where this method
        ' runs again.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ResponseReturned(AddressOf RefreshFormTrade), pstrResult)
        Else
            ctlTradeInheritedListview.SetMessage(pstrResult)
            EnabledDisable(True)
        End If
    End Sub

    ''' <summary>
    ''' Lists the payments again once the server has answered a resent request.
    ''' </summary>
    Private Sub ResendReqRefreshFrom(ByVal pstrResult As String)
        ' Moves to the UI thread in the same way, then re-enables the controls and reloads the
        ' payment book.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ResponseReturned(AddressOf ResendReqRefreshFrom), pstrResult)
        Else
            EnabledDisable(True)
            RefreshPaymentBook()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until the form has finished loading. Calls from other threads are posted to the
    ''' UI thread with both arguments packed together. The body runs under a lock on the form, so
    ''' replies are handled one at a time.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        If mblnLoadComplete = False Then Exit Sub

        If Me.InvokeRequired Then
            Dim params() As Object = {pstrResult, pstrOrdNumber}
            Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), params)
        Else

            SyncLock Me
                WriteLog("RefreshForm enter", True)

                Dim objRecordHelper As RecordHelper

                Try

                    Dim strExtra As String
                    ' The text before the last "~" is the main reply. A "~" at position 0 is not
                    ' taken as a separator, so in that case the whole text is parsed.
                    If pstrResult.LastIndexOf("~") > 0 Then
                        objRecordHelper = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    Else
                        objRecordHelper = New RecordHelper(pstrResult)
                    End If


                    ' A server error page in the first field only re-enables the controls and
                    ' stops. The lock is released when the method exits.
                    If objRecordHelper.getField(0, 0).ToString.Contains("<head><title>Error Page </title></head>") Then
                        EnabledDisable(True)
                        Exit Sub
                    End If

                    ' A positive first field is an error code: its message in field 1 is shown and
                    ' the list is cleared. A value that is not numeric throws, and the outer catch
                    ' logs it.
                    If CType(objRecordHelper.getField(0, 0), Integer) > 0 Then
                        MessageBox_Show(Me, objRecordHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Warning)

                        ClearList(objRecordHelper)

                    Else


                        objRecordHelper.setField(0, 4, -1)
                        If objRecordHelper.records.Length > 5 Then

                            Try
                                ' The text from the last "~" to the end is wrapped in extra "~"
                                ' characters and parsed on its own. For example, "A~B" gives
                                ' "~~B~~~".
                                strExtra = "~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) & "~~~"
                                Dim objExtraInfo As New RecordHelper(strExtra)

                                ' Slot 1 takes the main reply's record 1, and slot 5 takes the
                                ' tail's record 2, before the by-name lookups on record 5.
                                objExtraInfo.records(1) = objRecordHelper.getRecord(1)
                                objExtraInfo.records(5) = objExtraInfo.records(2)
                                ' An empty total becomes 0. A value that cannot convert lands in
                                ' the catch below, which sets all three totals to zero.
                                mlngTotalQty = IIf(objExtraInfo.getFieldByName(5, "Qty", 1) <> "", objExtraInfo.getFieldByName(5, "Qty", 1), 0)
                                mlngTotalPendingQty = IIf(objExtraInfo.getFieldByName(5, "Pending Qty", 1) <> "", objExtraInfo.getFieldByName(5, "Pending Qty", 1), 0)
                                mdmlTotalOrderValue = IIf(objExtraInfo.getFieldByName(5, "Value", 1) <> "", objExtraInfo.getFieldByName(5, "Value", 1), 0)

                            Catch ex As Exception
                                mlngTotalQty = 0
                                mlngTotalPendingQty = 0
                                mdmlTotalOrderValue = 0
                                WriteLog("frmListBankTransactions RefreshForm totals Exception " & ex.Message)
                            End Try


                        End If
                        ' Emptied before the new book is shown, so entries from the previous load
                        ' are not kept.
                        mobjEarlyTrades.Clear()

                        WriteLog("start Set msg", True)
                        ctlInheritedList.SetMessageForOrderBook(objRecordHelper, glstRemarksColl, mstrInternalRemarks)
                        WriteLog("End Set msg", True)

                        'for focus on name of exchange filed
                        mblnFocusOnOrdList = True

                    End If

                    If ctlInheritedList.GetItemCount >= 0 Then
                        ClearOrderStatusStrip()
                    End If

                Catch ex As Exception
                    WriteLog("frmListBankTransactions RefreshForm Exception" & ex.Message)

                End Try

                ' Runs even when parsing failed above, so the column indexes are rebuilt and the
                ' controls are re-enabled after every reply that gets past the early exit.
                Try

                    InitializeColumnIndexes()
                    objRecordHelper = Nothing
                    EnabledDisable(True)
                    GetLablelNSetFocus(objRecordHelper)

                Catch ex As Exception
                    WriteLog("frmListBankTransactions RefreshForm Exception1" & ex.Message)

                End Try
            End SyncLock
        End If
    End Sub

End Class
