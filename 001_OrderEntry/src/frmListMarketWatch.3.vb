' Handles the tab pages and the predefined-list buttons of the market watch picker form. Each
' predefined button clears the pending temporary market watch and its search argument. It then
' calls OpenPreDefinedMarketWatch, which asks the server for rows filtered by the user's ids or by
' the chosen exchange and market, and checks the status header. It hands the response to
' PopulateScripColl, which turns each usable row into a script in the shared mobjScripColl. A
' non-empty collection becomes a TemporaryMW and the form closes. On the Indices and Industries
' tabs, an exchange change refills the market combo and then rebuilds the index or industry list
' from the global market watch collections.
Imports ZALRORO.LocalMarketWatch
Imports Utilities
Imports GUI
Imports Constants
Imports Constants.General
Imports CommonDialog
Imports Infrastructure
Imports KeyMaps

Partial Public Class frmListMarketWatch
    Inherits cmpForm

    ' Positions in the server's answer: row 0 is the status header (0 status, 1 message, 2 row
    ' count) and row 1 holds the field names.
    Private Const ROW_POSITION_ZERO As Integer = 0
    ''' <summary>
    ''' FIELD_POSITION_ONE is also passed as the third argument of every getFieldByName call in
    ''' PopulateScripColl.
    ''' </summary>
    Private Const FIELD_POSITION_ZERO As Integer = 0
    Private Const FIELD_POSITION_ONE As Integer = 1
    Private Const FIELD_POSITION_TWO As Integer = 2

#Region "Tab Events"

    ''' <summary>
    ''' Refills the market combo for the new exchange, then calls the market handler directly so the
    ''' indices list is rebuilt at once, whether or not the market combo raises its own event.
    ''' </summary>
    Private Sub cboIndicesExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndicesExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged((cboIndicesExchange), (cboIndicesMarket), Nothing, False, Nothing, False)
        cboIndicesMarket_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Same sequence as the Indices tab: refill the markets, then rebuild the industries list
    ''' straight away.
    ''' </summary>
    Private Sub cboIndustriesExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndustriesExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged((cboIndustriesExchange), (cboIndustriesMarket), Nothing, False, Nothing, False)
        cboIndustriesMarket_SelectedIndexChanged(Nothing, Nothing)
    End Sub


#Region "Select Controls Visible or Invisible Properties of Controls"

    ''' <summary>
    ''' The OptionChain caption test runs only when the index is not 1 and before the checks for 0
    ''' and 2, so an OptionChain tab at index 0 or 2 still hides the default-saving controls. Index
    ''' 1 and OptionChain tabs hide the Set Default check box and the save button; every other tab
    ''' shows them.
    ''' </summary>
    Private Sub tbMarketwatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMarketwatch.SelectedIndexChanged
        If (tbMarketwatch.SelectedIndex = 1) Then
            chkSetDefault.Visible = False
            btnSaveDefaultMW.Visible = False
            tbMarketwatch.Height = 140
            Me.Height = 190
        Else
            If (tbMarketwatch.SelectedTab.Text.Contains("OptionChain")) Then
                chkSetDefault.Visible = False
                btnSaveDefaultMW.Visible = False
                tbMarketwatch.Height = 150
                Me.Height = 190
            Else

                If (tbMarketwatch.SelectedIndex = 0) Then

                    chkSetDefault.Visible = True
                    btnSaveDefaultMW.Visible = True
                    tbMarketwatch.Height = 145
                    Me.Height = 200
                ElseIf (tbMarketwatch.SelectedIndex = 2) Then

                    chkSetDefault.Visible = True
                    btnSaveDefaultMW.Visible = True
                    tbMarketwatch.Height = 125
                    Me.Height = 180
                Else
                    chkSetDefault.Visible = True
                    btnSaveDefaultMW.Visible = True
                    ' Only the form height changes here; the tab control keeps whatever height the
                    ' previously selected tab gave it.
                    Me.Height = 180
                End If
            End If
        End If
    End Sub

#End Region


#End Region


#Region "Predefined Market Watch"

    ''' <summary>
    ''' pintMimDtRowCnt is a minimum: the server's row count must be greater than it. The default 0
    ''' needs at least one row; My Stocks passes 1, so a reply with one row shows "No data is
    ''' available".
    ''' </summary>
    Private Sub OpenPreDefinedMarketWatch(ByVal pstrMWName As String, Optional ByVal pintMimDtRowCnt As Short = 0)
        ' Both arrays have five slots, but each case fills only indexes 0 and 1.
        Dim lstrFields(4) As String
        Dim lstrVals(4) As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrFormName As String
        Dim lstrResponse As String = ""
        lstrFormName = ""

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Matching uses the upper-cased name, so callers may pass any casing. A name with no
            ' case leaves lstrResponse and lstrFormName empty and goes on to parse the empty
            ' response.
            Select Case UCase(pstrMWName)
                Case "MY STOCKS"
                    'set the field values to left request 
                    'BOId and Loginid (2 fields)
                    lstrFields(0) = UserBean.f_BackOfficeId
                    lstrFields(1) = UserBean.f_LoginId

                    lstrVals(0) = gobjUtilityLoginDetails.UserBackOfficeId
                    lstrVals(1) = gobjUtilityLoginDetails.UserLoginId

                    ' lstrFormName is the key PopulateScripColl uses to look up column names;
                    ' "frmUserStocks" also selects its fixed-column path.
                    lstrResponse = GetDataFromServer(UserConstants.URL_LIST_USER_STOCKS, lstrFields, lstrVals, False, Nothing, False, "")
                    lstrFormName = "frmUserStocks"
                Case "MOST ACTIVE BY VOLUME"

                    'set the field values to left request 
                    'The fields here are ExchangeID and MarketID (2 fields)
                    lstrFields(0) = MostActiveByVolumeBean.f_ExId
                    lstrFields(1) = MostActiveByVolumeBean.f_Market

                    ' The list cases filter by the form's main cboExchange and cboMarket, not by
                    ' the combos on the Indices or Industries tabs.
                    lstrVals(0) = gobjUtilityEMS.GetExchangeId((cboExchange))
                    lstrVals(1) = gobjUtilityEMS.GetMarketId((cboMarket))

                    lstrResponse = GetDataFromServer(MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, _
                                                       lstrFields, lstrVals, False, Nothing, False, "")

                    lstrFormName = "frmListMostActiveByVolume"
                Case "MOST ACTIVE BY VALUE"

                    'set the field values to left request 
                    'The fields here are Exchange and MarketID. (2 fields)
                    lstrFields(0) = MostActiveByValueBean.f_ExId
                    lstrFields(1) = MostActiveByValueBean.f_Market

                    lstrVals(0) = gobjUtilityEMS.GetExchangeId((cboExchange))
                    lstrVals(1) = gobjUtilityEMS.GetMarketId((cboMarket))
                    lstrResponse = GetDataFromServer(MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, _
                            lstrFields, lstrVals, False, Nothing, False, "")
                    lstrFormName = "frmListMostActiveByValue"

                Case "TOP GAINERS"

                    'set the field values to left request 
                    'The fields here are Exchange and MarketID. (2 fields)
                    lstrFields(0) = TopGainerBean.f_ExId
                    lstrFields(1) = TopGainerBean.f_Market
                    lstrVals(0) = gobjUtilityEMS.GetExchangeId((cboExchange))
                    lstrVals(1) = gobjUtilityEMS.GetMarketId((cboMarket))
                    lstrResponse = GetDataFromServer(TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, _
                            lstrFields, lstrVals, False, Nothing, False, "")

                    lstrFormName = "frmListTopGainers"

                Case "TOP LOSERS"
                    'set the field values to left request 
                    'The fields here are Exchange and MarketID. (2 fields)
                    lstrFields(0) = TopLoserBean.f_ExId
                    lstrFields(1) = TopLoserBean.f_Market
                    lstrVals(0) = gobjUtilityEMS.GetExchangeId((cboExchange))
                    lstrVals(1) = gobjUtilityEMS.GetMarketId((cboMarket))
                    lstrResponse = GetDataFromServer(TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, _
                            lstrFields, lstrVals, False, Nothing, False, "")

                    lstrFormName = "frmListTopLosers"
                Case "REUTERS/NEWSWIRE FEED"

                    ' The feed case makes no server request. It builds the list from script
                    ' details for EX_ZALVITRO_VALUE and MKT_CURRENCY_VALUE and leaves through Exit
                    ' Sub. That skips the cursor reset after End Try, so the cursor is reset here
                    ' first.
                    mobjScripColl = gobjBusinessLogic.ScriptDetails.GetContracts(EX_ZALVITRO_VALUE, MKT_CURRENCY_VALUE, "31 Dec 1969", 10000000L)

                    If (mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0) Then
                        mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                        mobjTempMW = New TemporaryMW(pstrMWName, mobjSearchEventArg, "Default", False, False, True)
                        Me.Close()
                    Else
                        MyMessage.Show("Unable to open MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    End If
                    Me.Cursor = Cursors.Default
                    Exit Sub
            End Select

            ' Header field 0 equal to 0 means success. Any other status shows the server's message
            ' from header field 1 instead of loading rows.
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)

            If (Convert.ToInt16(lobjRecordHelper.getField(ROW_POSITION_ZERO, FIELD_POSITION_ZERO)) = 0) Then
                If (CInt(lobjRecordHelper.getField(ROW_POSITION_ZERO, FIELD_POSITION_TWO)) > pintMimDtRowCnt) Then
                    Call PopulateScripColl(lobjRecordHelper, lstrFormName)
                    ' Rows whose ids or tokens cannot be resolved add nothing. A non-empty reply
                    ' can therefore still end in "Invalid data".
                    If (mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0) Then
                        mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                        mobjTempMW = New TemporaryMW(pstrMWName, mobjSearchEventArg, "Default", False, False, True)
                        Me.Close()

                    Else
                        MyMessage.Show("Invalid data ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    End If

                Else
                    MyMessage.Show("No data is available", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
            Else
                MyMessage.Show(lobjRecordHelper.getField(ROW_POSITION_ZERO, FIELD_POSITION_ONE), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
            lobjRecordHelper = Nothing
            lstrFields = Nothing
            lstrVals = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while creating " & pstrMWName & " MW from MyMarketWatch " & ex.Message.ToString())
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Discards any earlier mobjScripColl and builds a new one from the response. lintFieldCount
    ''' works as a row offset: iteration i reads row 5 + i. With a row count of 3, rows 5, 6 and 7
    ''' are read. The row count comes from header field 2.
    ''' </summary>
    Private Sub PopulateScripColl(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrFormName As String)

        Dim lintRowCount As Integer
        Dim lintFieldCount As Integer
        Dim lobjScript As IScript

        Dim lstrExId As String
        Dim lstrInst As String
        Dim lstrSegment As String
        Dim lstrMkt As String
        Dim lstrInstrument As String
        Dim lstrTemp As String
        Dim lintIter As Integer

        lintRowCount = pobjRecordHelper.getField(0, 2)
        lintFieldCount = 5

        If (mobjScripColl IsNot Nothing) Then
            mobjScripColl.Clear()
            mobjScripColl = Nothing
        End If

        mobjScripColl = New ScriptCollection

        Try
            For lintIter = 0 To lintRowCount - 1
                ' For every list but My Stocks, each column name comes from the FormColumnMap
                ' stored under pstrFormName through MyBase.GetValue, so each list can use its own
                ' server column names. Exchange and market values are converted to ids. The market
                ' id is then derived from the segment id together with the instrument name.
                If (UCase(pstrFormName) <> "FRMUSERSTOCKS") Then
                    'get the exchange Id
                    lstrExId = pobjRecordHelper.getFieldByName(lintFieldCount + lintIter, CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, pstrFormName), FormColumnMap).ActualColumnName, FIELD_POSITION_ONE)
                    lstrExId = gobjUtilityEMS.GetExchangeId(lstrExId)

                    lstrSegment = pobjRecordHelper.getFieldByName(lintFieldCount + lintIter, CType(MyBase.GetValue(KeyMapConstants.MARKET, pstrFormName), FormColumnMap).ActualColumnName, FIELD_POSITION_ONE)
                    lstrSegment = gobjUtilityEMS.GetSegmentId(lstrSegment)

                    'get the instrum type id
                    lstrInstrument = pobjRecordHelper.getFieldByName(lintFieldCount + lintIter, CType(MyBase.GetValue(KeyMapConstants.INSTRUMENT, pstrFormName), FormColumnMap).ActualColumnName, FIELD_POSITION_ONE)

                    ' The market id depends on both the segment and the instrument, so a row with
                    ' an unrecognised instrument name can come back without a market and be
                    ' skipped below.
                    lstrMkt = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegment, lstrInstrument)
                    lstrInst = pobjRecordHelper.getFieldByName(lintFieldCount + lintIter, CType(MyBase.GetValue(KeyMapConstants.TOKEN, pstrFormName), FormColumnMap).ActualColumnName, FIELD_POSITION_ONE)
                Else
                    ' My Stocks rows give only a "Token" column. The exchange comes from
                    ' cboExchange and the market is the equity segment, the same for every row.
                    lstrExId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
                    lstrMkt = gobjUtilityEMS.GetSegmentId(MKT_EQUITY)
                    lstrInst = pobjRecordHelper.getFieldByName(lintFieldCount + lintIter, "Token", FIELD_POSITION_ONE)
                End If

                ' A row is skipped when any of the three values is Nothing, and again when
                ' GetScript returns Nothing. The collection can end up smaller than the row count.
                If (lstrExId IsNot Nothing AndAlso lstrMkt IsNot Nothing AndAlso lstrInst IsNot Nothing) Then
                    lstrTemp = lstrInst & "^" & lstrExId & "^" & lstrMkt


                    lobjScript = gobjUtilityScript.GetScript(lstrExId, lstrInst, lstrMkt)

                    If (lobjScript IsNot Nothing) Then

                        mobjScripColl.Add(lobjScript)

                    End If

                End If

            Next

            lobjScript = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error in PopulateScripColl in MyMarketWatch for " & pstrFormName & ex.Message.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Resetting both fields before the request means they stay Nothing after a failed open and do
    ''' not keep the previous list's values. The other predefined buttons do the same.
    ''' </summary>
    Private Sub btnTopLosers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopLosers.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing

        OpenPreDefinedMarketWatch("Top Losers")
    End Sub

    Private Sub btnTopGainers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopGainers.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing

        OpenPreDefinedMarketWatch("Top Gainers")
    End Sub

    Private Sub btnActiveByVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveByVal.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("Most Active By Value")

    End Sub

    Private Sub btnActiveByVol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveByVol.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("Most Active By Volume")
    End Sub

    Private Sub btnMyStocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyStocks.Click
        ' My Stocks opens only when the selected exchange is neither ZALVITRO nor NSE. For those two
        ' exchanges the click does nothing.
        If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
            'Nothing
        Else
            mobjTempMW = Nothing
            mobjSearchEventArg = Nothing
            ' Minimum row count 1, so My Stocks needs the server to report at least two rows.
            OpenPreDefinedMarketWatch("My Stocks", 1)
        End If
    End Sub

    Private Sub btnReaturesFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReaturesFeed.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenPreDefinedMarketWatch("REUTERS/NEWSWIRE FEED")
    End Sub


#End Region


    ''' <summary>
    ''' The combo is cleared before the null check, so it stays empty when gobjIndexMarketWatchColl
    ''' is Nothing. Only the first comma-separated entry of ArbitrageMWType is checked, split on
    ''' "^". An entry "A^E^M" matches when E, after trimming, equals the selected exchange id and M
    ''' equals MKT_EQUITY_VALUE. Market watches with an empty or missing type are never listed.
    ''' </summary>
    Private Sub cboIndicesMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndicesMarket.SelectedIndexChanged
        Dim larrArbitrageMWType As String()
        Dim larrArg As String()
        Dim lstrType As String
        Dim lstrExID As String
        Dim lstrInst As String
        Dim lobjMW As MarketWatch
        cboIndices.Items.Clear()

        If (gobjIndexMarketWatchColl IsNot Nothing) Then
            lstrExID = gobjUtilityEMS.GetExchangeId((cboIndicesExchange))
            lstrInst = MKT_EQUITY_VALUE
            For Each lobjMW In gobjIndexMarketWatchColl
                lstrType = lobjMW.ArbitrageMWType

                If Not (lstrType Is Nothing OrElse lstrType.Trim.Length = 0) Then
                    larrArbitrageMWType = lstrType.Split(",")

                    If (larrArbitrageMWType.Length > 0) Then
                        larrArg = larrArbitrageMWType(0).Split("^")

                        If (larrArg(1).Trim = lstrExID And larrArg(2).Trim = lstrInst) Then
                            cboIndices.Items.Add(New ComboBoxItem(lobjMW.Id, lobjMW.Name))
                        End If
                    End If
                End If
            Next
            ' The first matching index is preselected in collection order; no sorting is applied
            ' on this tab.
            If cboIndices.Items.Count > 0 Then cboIndices.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Applies the same first-entry filter as the indices handler to gobjIndustrialMarketWatchColl.
    ''' The exchange id is read before the null check, and the combo is left cleared when the
    ''' collection is Nothing.
    ''' </summary>
    Private Sub cboIndustriesMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndustriesMarket.SelectedIndexChanged
        Dim larrArbitrageMWType As String()
        Dim larrArg As String()
        Dim lstrType As String
        Dim lstrExID As String
        Dim lstrInst As String
        Dim lobjMW As MarketWatch

        cboIndustries.Items.Clear()
        lstrExID = gobjUtilityEMS.GetExchangeId(cboIndustriesExchange)
        lstrInst = MKT_EQUITY_VALUE
        If (gobjIndustrialMarketWatchColl Is Nothing) Then Exit Sub

        For Each lobjMW In gobjIndustrialMarketWatchColl
            lstrType = lobjMW.ArbitrageMWType

            If Not (lstrType Is Nothing OrElse lstrType.Trim.Length = 0) Then
                larrArbitrageMWType = lstrType.Split(",")

                If (larrArbitrageMWType.Length > 0) Then
                    larrArg = larrArbitrageMWType(0).Split("^")

                    If (larrArg(1).Trim = lstrExID And larrArg(2).Trim = lstrInst) Then
                        cboIndustries.Items.Add(New ComboBoxItem(lobjMW.Id, lobjMW.Name))
                    End If
                End If
            End If
        Next
        If cboIndustries.Items.Count > 0 Then
            ' Sorting is switched on before the first item is selected. Index 0 is therefore the
            ' first item in sorted order, not the first match found in the collection.
            cboIndustries.Sorted = True
            cboIndustries.SelectedIndex = 0
        End If
    End Sub

#Region "Open a list MarketWatch in MDI"
    ''' <summary>
    ''' The import button only calls ImportMarketWatch; any checks or dialogs for importing happen
    ''' inside that method.
    ''' </summary>
    Private Sub btnImportMw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportMw.Click
        ImportMarketWatch()
    End Sub

#End Region

End Class
