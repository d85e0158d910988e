' Lists order and trade messages from a local database, filtered by the exchange, market, segment,
' account and buy/sell values chosen in the search control. FillListView first calls
' FetchFromLocalDatabase for the user and selected account and stops if it returns False. It then
' builds a parameterised SELECT, opens the table on the shared gobjTransactionConn, and turns the
' rows into one tilde- and pipe-delimited string that ctlInheritedList.SetMessage parses. The Find
' button and RefreshMe both rerun FillListView. Closing hides the form rather than disposing it,
' so the same instance is shown again later.
Imports ZALRORO
Imports Infrastructure
Imports LocalDbUtility
Public Class frmListOrderTradeMessages
    Inherits GUI.cmpForm

    'required by the mdi main form
    Private mblnDockpnlstate As Boolean

#Region "Form Functions"

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Sub FillListView()

        Dim astrSelectedAccount As String
        Dim objCommand As SqlClient.SqlCommand
        Dim objReader As SqlClient.SqlDataReader = Nothing
        Dim lstrListViewData As New Text.StringBuilder
        Dim lstrFinalStringForListview As New Text.StringBuilder
        Dim lintTotalRecordsInListView As Integer = 0
        Dim lstrSQL As New System.Text.StringBuilder
        Dim lobjParameters As New Dictionary(Of String, String)

        ' The account is read once here for the fetch, but the account filter further down reads
        ' ctlSearchControl.SelectedAccount again.
        astrSelectedAccount = ctlSearchControl.SelectedAccount

        'instead of retrieving data from the back office now retrieve it from the local database
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, astrSelectedAccount) = False Then Exit Sub

        'Build up the SQL to retrieve the page data from the local database
        lstrSQL.Append("SELECT ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMID)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMUSBackOfficeId)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMExchangeId)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMMarketId)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMSegmentId)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMBuySell)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMMessageType)
        lstrSQL.Append(" , ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMMessage)
        lstrSQL.Append(" FROM ")
        lstrSQL.Append(Constants.General.TABLE_ORDER_TRADE_MESSAGES)
        lstrSQL.Append(" WHERE ")
        lstrSQL.Append(Constants.OrderTradeMessages.f_OTMRowState)
        ' Only rows with a row state above zero are listed; every optional filter below starts
        ' with AND, so this condition keeps the WHERE clause valid when no filter is chosen.
        lstrSQL.Append(" > 0 ")

        ' A zero id means no exchange filter; values are kept as strings in lobjParameters and
        ' bound by name, never spliced into the SQL text.
        If ctlSearchControl.SelectedExchangeId <> 0 Then
            lstrSQL.Append(" AND ")
            lstrSQL.Append(Constants.OrderTradeMessages.f_OTMExchangeId)
            lstrSQL.Append(" = ")
            lstrSQL.Append("@ExchangeId")
            lobjParameters.Add("@ExchangeId", ctlSearchControl.SelectedExchangeId)
        End If
        If ctlSearchControl.SelectedMarketId <> 0 Then
            lstrSQL.Append(" AND  ")
            lstrSQL.Append(Constants.OrderTradeMessages.f_OTMMarketId)
            lstrSQL.Append(" = ")
            lstrSQL.Append("@MarketId")
            lobjParameters.Add("@MarketId", ctlSearchControl.SelectedMarketId)
        End If
        ' Val turns an empty or non-numeric segment id into 0, so such a value adds no segment
        ' filter.
        If Val(ctlSearchControl.SelectedSegmentId) <> 0 Then
            lstrSQL.Append(" AND  ")
            lstrSQL.Append(Constants.OrderTradeMessages.f_OTMSegmentId)
            lstrSQL.Append(" = ")
            lstrSQL.Append("@SegmentId")
            lobjParameters.Add("@SegmentId", ctlSearchControl.SelectedSegmentId)
        End If

        If ctlSearchControl.SelectedAccount <> "" Then
            lstrSQL.Append(" AND  ")
            lstrSQL.Append(Constants.OrderTradeMessages.f_OTMUSBackOfficeId)
            lstrSQL.Append(" = ")
            lstrSQL.Append("@BackOfficeId")
            lobjParameters.Add("@BackOfficeId", ctlSearchControl.SelectedAccount)
        End If

        ' Both an empty string and "0" mean no buy/sell filter.
        If ctlSearchControl.SelectedBuySell <> "" And (ctlSearchControl.SelectedBuySell <> "0") Then
            lstrSQL.Append(" AND  ")
            lstrSQL.Append(Constants.OrderTradeMessages.f_OTMBuySell)
            lstrSQL.Append(" = ")
            lstrSQL.Append("@BuySell")
            lobjParameters.Add("@BuySell", ctlSearchControl.SelectedBuySell)
        End If


        'open the local database
        Try
            ' A failure to open is only logged; the query below still runs, and if the connection
            ' is unusable its error is caught and shown to the user.
            OrderTradeMessage.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Windows.Forms.Application.StartupPath, False)
        Catch ex As Exception
            Logger.WriteLog("Error While connecting to Local Database : " & ex.Message)
        End Try

        'get the required data from the local database
        Try
            objCommand = gobjTransactionConn.CreateCommand

            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = lstrSQL.ToString
            For Each lobjParameter As KeyValuePair(Of String, String) In lobjParameters
                objCommand.Parameters.AddWithValue(lobjParameter.Key, lobjParameter.Value)
            Next
            objReader = objCommand.ExecuteReader()

            ' Each row starts with "~" and each of its eight fields ends with "|". For example, ID
            ' 5 and account A1 give "~5|A1|...|text|".
            While objReader.Read()
                lintTotalRecordsInListView = lintTotalRecordsInListView + 1

                'add to string of listview values obtained from local db
                lstrListViewData.Append("~")
                lstrListViewData.Append(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMID)))
                lstrListViewData.Append("|")
                lstrListViewData.Append(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMUSBackOfficeId)))
                lstrListViewData.Append("|")
                ' Exchange, market and segment ids are replaced by their display strings through
                ' gobjUtilityEMS, so the list shows names rather than raw ids.
                lstrListViewData.Append(gobjUtilityEMS.GetExchangeString(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMExchangeId))))
                lstrListViewData.Append("|")
                lstrListViewData.Append(gobjUtilityEMS.GetMarketString(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMMarketId))))
                lstrListViewData.Append("|")
                lstrListViewData.Append(gobjUtilityEMS.GetSegmentString(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMSegmentId))))
                lstrListViewData.Append("|")
                lstrListViewData.Append(GetBuySellString(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMBuySell))))
                lstrListViewData.Append("|")
                lstrListViewData.Append(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMMessageType)))
                lstrListViewData.Append("|")
                lstrListViewData.Append(GetStringValue(objReader(Constants.OrderTradeMessages.f_OTMMessage)))
                lstrListViewData.Append("|")

            End While

            ' The header is "0||", then the row count, then "|8", followed by "~"-separated
            ' sections for captions, column type codes, widths and column order, each with eight
            ' entries to match the eight fields per row. With three rows it begins
            ' "0||3|8~ID|BackOfficeId...".
            lstrFinalStringForListview.Append("0||")
            lstrFinalStringForListview.Append(lintTotalRecordsInListView)
            lstrFinalStringForListview.Append("|8~ID|BackOfficeId|Exchange|Market|Segment|Buy/Sell|MessageType|Message~HRNO|SRNO|SRNO|SRNO|SRNO|SRNO|SRNO|SLNO~0|0|80|80|80|80|80|400~1|2|3|4|5|6|7|8")

            ' With no rows the list receives only the header, with a count of 0.
            If lstrListViewData.Length > 0 Then
                lstrFinalStringForListview.Append(lstrListViewData.ToString)
            End If

            'data retrieved from local db. Set the listview
            ctlInheritedList.Clear()
            ' The list is cleared first so the new header and rows replace the earlier result
            ' instead of adding to it.
            ctlInheritedList.SetMessage(lstrFinalStringForListview.ToString)

        Catch ex As Exception

            ' On any failure the list is cleared, so no partial or stale result stays on screen.
            Logger.WriteLog("Error in frmListOrderTradeMessages.FillListView : " & ex.Message)
            Logger.WriteLog("Error While Retrieving from Local Database : " & ex.Message)
            ctlInheritedList.Clear()
            MessageBox_Show(Me, "Unable to retrieve order trade messages from the local database.", gstrMyTitle, Me.Text, MessageBoxIcon.Error)

        Finally

            'close the reader
            If objReader IsNot Nothing Then
                ' objReader starts as Nothing, so this check also covers the case where
                ' ExecuteReader itself threw before a reader existed.
                objReader.Close()
                objReader = Nothing
            End If

            objCommand = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Maps a stored buy/sell code to its label: BUY_VALUE gives BUY, SELL_VALUE gives SELL, and
    ''' Nothing, any other value or an exception gives an empty string.
    ''' </summary>
    Private Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String

        Try

            If pstrBuySellId Is Nothing Then
                Return ""
            ElseIf pstrBuySellId = Constants.General.BUY_VALUE Then
                Return Constants.General.BUY
            ElseIf pstrBuySellId = Constants.General.SELL_VALUE Then
                Return Constants.General.SELL
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Public entry point that reloads the list with the search control's current selections.
    ''' </summary>
    Public Sub RefreshMe()

        FillListView()

    End Sub

#End Region

#Region "Events"

    Private Sub frmListOrderTradeMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Docks the search panel on the left, next to the results panel.
        ShowDockableMsgPnl(Me, pnlSearch, "OrderTrade Messages.", DockStyle.Left, pnlSearchResult, dockmanger)


        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ' FillListView still applies a buy/sell filter whenever SelectedBuySell is neither empty
        ' nor "0".
        ctlSearchControl.ShowBuySell = False
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_CONTRACTMARGIN

        ' The search control needs the login details before the first search is run.
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails


        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)


    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FillListView()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmListOrderTradeMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Hide()
        ' Assigning Nothing to a Boolean sets it to False, so the next Load passes a False panel
        ' state to ShowHideSearchPnl.
        mblnDockpnlstate = Nothing
        ' Cancelling the close keeps the hidden form alive for reuse instead of disposing it.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles keys pressed on the form and on the list alike, so shortcuts also work while the
    ''' list has focus.
    ''' </summary>
    Private Sub frmListOrderTradeMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, ctlInheritedList.KeyDown
        If (e.KeyCode = Keys.Escape) OrElse (e.KeyCode = Keys.Delete) Then
            ' Escape acts only when SetMultiFrmOnwer is Nothing; Delete enters the outer branch
            ' but does nothing.
            If e.KeyCode() = Keys.Escape AndAlso (SetMultiFrmOnwer Is Nothing) Then
                ' While gblnFreezeBooks is True, Escape switches to another popup instead of
                ' closing this form.
                If gblnFreezeBooks = True Then
                    ShiftBetweenPopupWindows(True)
                Else
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                End If
            End If
        ElseIf (e.Control = True AndAlso e.KeyCode = Keys.Tab) Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            ' After F5, focus goes to the exchange field when mblnDockpnlstate is True and to the
            ' form otherwise.
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            ' Marking F5 as handled stops it from going on to any other handler.
            e.Handled = True
        ElseIf e.Shift = False AndAlso e.Control = False Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)

        End If

    End Sub

#End Region

End Class
