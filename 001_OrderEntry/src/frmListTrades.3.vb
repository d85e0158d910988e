' Builds a SQL filter for a trade list, fetches the list from a server and shows it in a list
' control with status bar totals. GetWhereClauseForZALRORO turns the filter values held in
' mstrValueParameters and the two time pickers into AND-joined conditions. It uses NumericLiteral
' to decide whether each value is written bare or quoted. GetDataByCallingServlet disables the
' buttons and sends the request, and the reply is passed to RefreshForm on the window's thread.
' RefreshForm either adds entries or replaces the whole list under a lock, then re-enables the
' buttons and refreshes the totals and the first-row selection. GetTradesDbConnection separately
' reuses or reopens the shared gobjTransactionConn.
Imports ZALRORO
Imports GUI
Imports Constants

Imports System.Collections.Generic
Imports System.Net.Dns
Imports System.Reflection
Imports System.Text
Imports System.Data.SqlClient
Imports System.Threading.Thread

Imports Utilities.clsUpdates
Imports Utilities
Imports HTTPRequestHelper
Imports Utilities.UtilitiesHelper
Imports System.Windows.Forms
Imports Utilities.EncryptionHelper
Imports Infrastructure

Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm

#Region "Variables Declaration"

    ''' <summary>
    ''' Status bar panel that ClearStatusStrip blanks together with sbarTotal and sbpVWAP whenever
    ''' the list is reloaded or ends up empty.
    ''' </summary>
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpVWAP As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Gives the time of day for the lower bound of the trade time filter; it is applied only while
    ''' the picker is checked.
    ''' </summary>
    Friend WithEvents dtpTradeTime As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Gives the time of day for the upper bound of the trade time filter; like dtpTradeTime, it
    ''' counts only when checked, so either bound can be used alone.
    ''' </summary>
    Friend WithEvents dtpToTradeTime As System.Windows.Forms.DateTimePicker

#End Region

#Region "Methods Declaration"

    ''' <summary>
    ''' Returns the body of a WHERE clause, without the WHERE keyword. Each filter slot of
    ''' mstrValueParameters that holds a value adds one condition, and " AND " is put in front only
    ''' once the builder is no longer empty. If no slot and no picker applies and pstrTrdNum is
    ''' empty, the result is "". If any exception is thrown, the method also returns "", which means
    ''' no filter.
    ''' </summary>
    Private Function GetWhereClauseForZALRORO(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNumber As String = "") As String
        Dim lPstrFinalString As String = ""
        Dim lPstrStringLocal As New StringBuilder
        Dim lstrStartTimeFromTbPicker As String
        Dim lblnstTimeSelected As Boolean
        Try
            ' For slot 0, and for slot 3 below, both "0" and "-1" mean no choice. Slots 1 and 10
            ' treat only "0" that way.
            If mstrValueParameters(0) IsNot Nothing AndAlso mstrValueParameters(0) <> "" AndAlso mstrValueParameters(0) <> "0" AndAlso mstrValueParameters(0) <> "-1" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_Source)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(0)))
            End If
            ' Comparing Nothing with "0" in VB compares as an empty string, so this line does not
            ' throw even though And does not short-circuit.
            If (mstrValueParameters(1) IsNot Nothing AndAlso mstrValueParameters(1) <> "") And mstrValueParameters(1) <> "0" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_Segment)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(1)))
            End If
            ' Slot 2 is URL-decoded and its quotes are doubled. It is then matched as a prefix
            ' against either the symbol or the identifier, so "AB" gives (symbol LIKE 'AB%' OR
            ' identifier LIKE 'AB%'). The parentheses keep the OR from escaping the surrounding
            ' ANDs.
            If mstrValueParameters(2) IsNot Nothing AndAlso mstrValueParameters(2) <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND  ")
                End If
                lPstrStringLocal.Append("( " & TradeBean.f_Symbol)
                lPstrStringLocal.Append(" LIKE ")
                lPstrStringLocal.Append("'")
                lPstrStringLocal.Append(System.Web.HttpUtility.UrlDecode(mstrValueParameters(2)).Replace("'", "''"))
                lPstrStringLocal.Append("%")
                lPstrStringLocal.Append("'")
                lPstrStringLocal.Append(" OR ")
                lPstrStringLocal.Append(TradeBean.f_Identifier)
                lPstrStringLocal.Append(" LIKE ")
                lPstrStringLocal.Append("'")
                lPstrStringLocal.Append(System.Web.HttpUtility.UrlDecode(mstrValueParameters(2)).Replace("'", "''"))
                lPstrStringLocal.Append("%")
                lPstrStringLocal.Append("')")

            End If
            If mstrValueParameters(3) IsNot Nothing AndAlso mstrValueParameters(3) <> "" AndAlso mstrValueParameters(3) <> "0" AndAlso mstrValueParameters(3) <> "-1" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_Market)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(3)))
            End If
            ' Series and, below, instrument type are upper-cased before quoting, so "eq" is
            ' matched as 'EQ'.
            If mstrValueParameters(4) IsNot Nothing AndAlso mstrValueParameters(4) <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_Series)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append("'")
                lPstrStringLocal.Append(mstrValueParameters(4).ToUpper.Replace("'", "''"))
                lPstrStringLocal.Append("'")
            End If
            If mstrValueParameters(5) IsNot Nothing AndAlso mstrValueParameters(5) <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_InstrumentType)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append("'")
                lPstrStringLocal.Append(mstrValueParameters(5).ToUpper.Replace("'", "''"))
                lPstrStringLocal.Append("'")
            End If
            ' Slot 20 is checked out of index order, before slot 6. Order only affects where the
            ' condition sits in the text, not the rows that match.
            If mstrValueParameters(20) IsNot Nothing AndAlso mstrValueParameters(20) <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_StrikePrice)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(20).ToUpper))
            End If
            If mstrValueParameters(6) IsNot Nothing AndAlso mstrValueParameters(6) <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                ' The option type "XX" also matches rows whose option type is empty or NULL. Any
                ' other value is an exact, upper-cased match.
                If mstrValueParameters(6).ToUpper = "XX" Then
                    lPstrStringLocal.Append("( ")
                    lPstrStringLocal.Append(TradeBean.f_OptionType)
                    lPstrStringLocal.Append(" = ")
                    lPstrStringLocal.Append("'")
                    lPstrStringLocal.Append(mstrValueParameters(6).ToUpper)
                    lPstrStringLocal.Append("'")

                    lPstrStringLocal.Append(" OR ")
                    lPstrStringLocal.Append(TradeBean.f_OptionType)
                    lPstrStringLocal.Append(" = ")
                    lPstrStringLocal.Append("'")
                    lPstrStringLocal.Append("'")

                    lPstrStringLocal.Append(" OR ")
                    lPstrStringLocal.Append(TradeBean.f_OptionType)
                    lPstrStringLocal.Append(" IS ")
                    lPstrStringLocal.Append(" NULL ")
                    lPstrStringLocal.Append(" )")
                Else
                    lPstrStringLocal.Append(TradeBean.f_OptionType)
                    lPstrStringLocal.Append(" = ")
                    lPstrStringLocal.Append("'")
                    lPstrStringLocal.Append(mstrValueParameters(6).ToUpper.Replace("'", "''"))
                    lPstrStringLocal.Append("'")
                End If
            End If

            ' Slot 8 filters on the TRUSID column written by name rather than through a TradeBean
            ' field.
            If mstrValueParameters(8) IsNot Nothing AndAlso mstrValueParameters(8) <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(" TRUSID")
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(8).ToUpper))
            End If

            ' Expiry and order number are trimmed before the blank check, so a value of only
            ' spaces adds no condition.
            If mstrValueParameters(15) IsNot Nothing AndAlso mstrValueParameters(15).Trim <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_ExpiryDate)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(15).Trim))
            End If

            If mstrValueParameters(16) IsNot Nothing AndAlso mstrValueParameters(16).Trim <> "" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_OrderNumber)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(16).Trim))
            End If

            If (mstrValueParameters(10) IsNot Nothing AndAlso mstrValueParameters(10) <> "") And mstrValueParameters(10) <> "0" Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                lPstrStringLocal.Append(TradeBean.f_BuySellindicator)
                lPstrStringLocal.Append(" = ")
                lPstrStringLocal.Append(NumericLiteral(mstrValueParameters(10)))
            End If

            ' The flag is set just before the check, so the time picker block always runs.
            lblnstTimeSelected = True
            'Start Time from time picker Start
            If lblnstTimeSelected Then
                ' The date part is fetched once from getformattedDate and kept in
                ' mstrFormattedtFortime. Later calls reuse it until something clears the field.
                If (mstrFormattedtFortime.Length = 0) Then
                    mstrFormattedtFortime = getformattedDate()
                End If

                If mstrFormattedtFortime.Length > 0 Then
                    If dtpTradeTime.Checked Then
                        ' The picker's time of day is joined to that stored date to make the
                        ' literal compared below. The lower bound uses >= and the upper bound uses
                        ' <=, so both ends are inclusive.
                        lstrStartTimeFromTbPicker = mstrFormattedtFortime + " " + dtpTradeTime.Value.ToLongTimeString
                        If lPstrStringLocal.Length > 0 Then
                            lPstrStringLocal.Append(" AND ")
                        End If

                        ' The stored trade time is treated as a number of seconds added to a base
                        ' date. For sources 7 and 1, a fixed number of seconds is added first and
                        ' a different base date is used than for all other sources.
                        lPstrStringLocal.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(lstrStartTimeFromTbPicker).Append("'")
                    End If


                    If dtpToTradeTime.Checked Then
                        lstrStartTimeFromTbPicker = mstrFormattedtFortime + " " + dtpToTradeTime.Value.ToLongTimeString
                        If lPstrStringLocal.Length > 0 Then
                            lPstrStringLocal.Append(" AND ")
                        End If

                        lPstrStringLocal.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(lstrStartTimeFromTbPicker).Append("'")
                    End If
                End If


            End If
            'Start Time from time picker END

            If pstrTrdNum.Length > 0 Then
                If lPstrStringLocal.Length > 0 Then
                    lPstrStringLocal.Append(" AND ")
                End If
                ' When a trade number is given, five more equalities pin down one trade. Each of
                ' them begins with " AND " because the trade number condition always comes before
                ' them. An empty order number goes through NumericLiteral and becomes '' in the
                ' text.
                lPstrStringLocal.Append(TradeBean.f_Number).Append(" = ").Append(NumericLiteral(pstrTrdNum))
                lPstrStringLocal.Append(" AND " & TradeBean.f_OrderNumber).Append(" = ").Append(NumericLiteral(pstrTrdOrdNumber))
                lPstrStringLocal.Append(" AND " & TradeBean.f_UsId).Append(" = ").Append(NumericLiteral(pstrUsId.Trim))
                lPstrStringLocal.Append(" AND " & TradeBean.f_Source).Append(" = ").Append(NumericLiteral(pstrExch.Trim))
                lPstrStringLocal.Append(" AND " & TradeBean.f_Token).Append(" = ").Append(NumericLiteral(pstrToken.Trim))
            End If

            lPstrFinalString = lPstrStringLocal.ToString





        Catch ex As Exception
            lPstrFinalString = ""

        End Try
        Return lPstrFinalString
    End Function

    ''' <summary>
    ''' Returns the trimmed value unchanged if it parses as a decimal under invariant culture with
    ''' Float style, and otherwise quotes it with inner quotes doubled. For example, " 12.5 " gives
    ''' 12.5, "1E3" stays 1E3, "1,000" gives '1,000' because thousands separators are not allowed,
    ''' and Nothing gives ''.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        Dim lstrValue As String = If(pstrValue, "").Trim
        If Decimal.TryParse(lstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Return lstrValue
        End If
        Return "'" & lstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Reuses the shared gobjTransactionConn while it is open. Otherwise it disposes the old
    ''' connection, clears it and reopens it through Trade.OpenTable for the logged-in user. The
    ''' caller receives whatever gobjTransactionConn holds after that attempt.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        Dim lblnResult As Boolean
        If (gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open) Then
            If Not gobjTransactionConn Is Nothing Then gobjTransactionConn.Dispose()
            gobjTransactionConn = Nothing
            lblnResult = Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId)
        End If
        pobjDatabaseConn = gobjTransactionConn

    End Sub

    ''' <summary>
    ''' Returns True as soon as the request has been issued, not when the data arrives. The buttons
    ''' disabled here are enabled again in RefreshForm once the reply has been handled.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            EnabledDisableButton(False)
            ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
            Dim objRR As New HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), pstrResult))
            ' mstrNameParameters and mstrValueParameters are sent as paired names and values, so
            ' the same index in each belongs together.
            GetDataFromServer(OrderConstants.URL_LIST_TRADE, mstrNameParameters, mstrValueParameters, False, objRR)
            Return True
        Catch ex As Exception
            Logger.WriteLog("frmListTrades GetDataByCallingServlet Exception" & ex.Message)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Does nothing until mblnLoadComplete is set. After that, auto refresh adds the reply to the
    ''' current list, while a manual refresh replaces the list.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String)
        ' A call from another thread is passed to the UI thread, so this callback can touch
        ' controls safely.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf RefreshForm), pstrResult)
            Return
        End If
        If mblnLoadComplete Then
            Logger.WriteLog("Inside TradeBook RefreshForm : " & DateTime.Now.ToString("hh:mm:ss fff"))
            If mblnisAutoRefresh Then
                addTrdEntry(pstrResult, Nothing)
                EnabledDisableButton(True)
            Else
                ' The lock and mblnManualRefreshing mark the span in which the list is being
                ' rebuilt. The flag is cleared in the second Try, so it is reset even when loading
                ' fails.
                SyncLock Me
                    Dim lobjRecords As RecordSplitter.RecordHelper
                    mblnManualRefreshing = True
                    Try
                        ' Everything from the last "~" onwards is dropped, so "a~b~x" is parsed as
                        ' "a~b". If "~" is missing, or appears only at the very start, the whole
                        ' reply is parsed.
                        If pstrResult.LastIndexOf("~") > 0 Then
                            lobjRecords = New RecordSplitter.RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                        Else
                            lobjRecords = New RecordSplitter.RecordHelper(pstrResult)
                        End If
                        lobjRecords.setField(0, 4, -1)
                        ClearStatusStrip()
                        ' A first field above zero in the first record marks an error reply. Field
                        ' 1 holds the message, which is shown, and the list is cleared. A first
                        ' field that is not numeric makes CInt throw, and the exception is only
                        ' logged.
                        If CInt(lobjRecords.getField(0, 0)) > 0 Then
                            MessageBox.Show(lobjRecords.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            'remove existing data from list
                            ClearList(lobjRecords)
                        Else
                            ' Rows are loaded first, then column indexes, decimals and the book
                            ' filter are applied to them.
                            ctlInheritedList.SetMessage(lobjRecords)
                            InitializeColumnIndexes()
                            AdjustAvgPrcDecimal()
                            FilterBook()
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("frmListTrades RefreshForm Exception : " & ex.Message)

                    End Try
                    Try

                        mblnManualRefreshing = False
                        lobjRecords = Nothing

                        ' Buttons are re-enabled and the totals refreshed whether or not the reply
                        ' loaded.
                        EnabledDisableButton(True)
                        GetLablelNSetFocus(lobjRecords)
                    Catch ex As Exception
                        Logger.WriteLog("frmListTrades RefreshForm Exception 2 : " & ex.Message)

                    End Try
                End SyncLock
            End If
            Logger.WriteLog("End TradeBook RefreshForm : " & DateTime.Now.ToString("hh:mm:ss fff"))
        End If
    End Sub

    ''' <summary>
    ''' Unless clkgblnSizeToFitAll is set, the two global fit flags are reloaded from
    ''' mobjUtilityEMS. Each branch copies the same two settings, so every combination of flags that
    ''' matches a branch ends up equal to the stored settings.
    ''' </summary>
    Public Sub SizeToFitAll()

        If Not clkgblnSizeToFitAll Then
            If gblnFitToColumnAll = True AndAlso gblnFitToHeaderDataAll = True Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If gblnFitToColumnAll = True AndAlso mobjUtilityEMS.UtilityblnfitHeaderAll = True Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If gblnFitToHeaderDataAll = True AndAlso mobjUtilityEMS.UtilityblnfitColumnAll = True Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If gblnFitToColumnAll = False AndAlso gblnFitToHeaderDataAll = False Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
        End If

        ' The flag is cleared after one use, so it holds back the reload for a single call only.
        clkgblnSizeToFitAll = False

        ' Fitting to columns wins when both flags are true, and when neither flag is set, no
        ' fitting is done before the margins are saved.
        If gblnFitToColumnAll Then
            ctlInheritedList.FitToColumnAll()
        ElseIf gblnFitToHeaderDataAll Then
            ctlInheritedList.FitToHeaderDataAll()

        End If

        SaveMarginsSizeToFitAll()

    End Sub

    Private Sub ClearStatusStrip()
        sbarTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub
    ''' <summary>
    ''' Writes the row count as "TT =n" in both branches. With rows present, it also fills the
    ''' totals and selects and scrolls to the first row, and any error in that selection is ignored.
    ''' With no rows, the other panels are blanked.
    ''' </summary>
    Private Sub GetLablelNSetFocus(Optional ByVal pobjDumpVariable As RecordSplitter.RecordHelper = Nothing)
        If ctlInheritedList.GetItemCount > 0 Then
            sbarTotal.Text = "TT =" & ctlInheritedList.GetItemCount
            SetTotalsToStatusStrip()
            SetTotalBuySellQty()
            Try
                If ctlInheritedList.Items().Count > 0 Then
                    ctlInheritedList.Items()(0).Selected = True
                    ctlInheritedList.Items()(0).EnsureVisible()
                End If
            Catch ex As Exception
            End Try
        Else
            sbarTotal.Text = "TT =" & ctlInheritedList.GetItemCount
            ClearStatusStrip()
        End If
    End Sub

    Private Sub SetTotalsToStatusStrip()
        Try
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." + ex.Message)
        End Try
    End Sub

#End Region

End Class
