' Handles the multi-leg market watch grid: double-clicks, deleting rows, chart menu items, and
' building "~"-separated watch-list messages from the local market watch data. A double-click is
' routed by column name to detail windows or order entry on an MDI form. Deletes keep three stores
' in step: the local market watch controller, the grid control and the helper's row array. Leg
' keys have the form "token^exchange^market" and are split by the shared helper functions. The
' message builders write each market watch row as one entry per leg, with a count header in front
' of each section.
Imports System.Collections.Generic
Imports GUI
Imports MultiLegMW
Imports MultiLegMW.Enums
Imports Constants
Imports System.Text
Imports Utilities
Imports System.Timers
Imports ZALRORO
Imports Infrastructure


Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

#Region "Methods"
    ''' <summary>
    ''' Chooses the action from the clicked column's name alone, so the Row argument plays no part.
    ''' The symbol, contract and token values passed on come from the g-prefixed fields, not from
    ''' the clicked row.
    ''' </summary>
    Private Sub ctlMarketWatchControl_DoubleClick(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemDoubleClicked
        Dim lstrColKey As String

        Dim objMDIForm As frmMDI

        Dim arrColumns() As MWColumn

        Try

            arrColumns = mobjMarketWatchHelper.getMarketWatchControl().MW_Columns_Array()


            ' Column names are compared case-insensitively, and the dot prefix is stripped below.
            ' For example, "MW.LTP" becomes "LTP". A name without a dot is kept whole, because
            ' IndexOf returns -1 and Remove(0, 0) removes nothing.
            lstrColKey = arrColumns(col).Name.Trim().ToUpper()

            lstrColKey = lstrColKey.Remove(0, lstrColKey.IndexOf(".") + 1)

            ' Order forms open on this form's MdiParent unless SetMultiFrmOnwer is set; in that
            ' case they open on gfrmMDIMain.
            If SetMultiFrmOnwer Is Nothing Then
                objMDIForm = Me.MdiParent
            Else
                objMDIForm = gfrmMDIMain
            End If
        Catch ex As Exception
            ' A column lookup failure, such as an index out of range, ends the handler quietly
            ' with no message.
            Exit Sub
        End Try


        ' InStr tests whether the name contains the text, and the first matching branch wins. So a
        ' column whose name contains "LTP" opens contract details even if it also contains a buy
        ' or sell column name.
        If (InStr(lstrColKey, "LTP", CompareMethod.Text) <> 0) Then

            ' Equity and EGR segments share the security details view. Derivatives use the generic
            ' contract view.
            If (gintCurrentSegment = MKT_EQUITY_VALUE OrElse gintCurrentSegment = MKT_EGR_VALUE) Then

                ShowSecurityDetails(gstrCMSymbol, gstrCMSeries, gstrCMExchange)

            ElseIf (gintCurrentSegment = MKT_DERIVATIVE_VALUE) Then

                ShowContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)


            ElseIf (gintCurrentSegment = MKT_COMMODITIES_VALUE) Then
                ' Commodities pick a contract window by exchange id. An exchange not listed here
                ' does nothing.
                If (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NMCE_VALUE) Then

                    ShowNMCEContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_MCX_VALUE) Then

                    ShowMCXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NCDEX_VALUE) Then

                    ShowNCDEXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_DGCX_VALUE) Then

                    ShowDGCXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_ZALVITRO_VALUE) Then

                    ShowBSECOMMContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If


            ElseIf (gintCurrentSegment = MKT_CURRENCY_VALUE) Then
                ' For currency, the NSE exchange is compared to a constant, and the other exchange
                ' is compared to the id looked up for EX_USE.
                If (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NSE_VALUE) Then

                    ShowNseCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf (gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = gobjUtilityEMS.GetExchangeId(EX_USE)) Then

                    ShowZALVITROCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If

            End If

        ElseIf (InStr(lstrColKey, gstrSymbolColNm, CompareMethod.Text) <> 0) Then

            ' The MDI order and market views are opened with a synthetic Escape key event instead
            ' of a real key press.
            objMDIForm.ShowMarketByPrice(New KeyEventArgs(Keys.Escape))

        ElseIf (InStr(lstrColKey, "TOT TRD QTY", CompareMethod.Text) <> 0) Then

            objMDIForm.ShowMarketMovement(Nothing)

        ElseIf (InStr(lstrColKey, gstrBuyQtyColNm, CompareMethod.Text) <> 0) OrElse (InStr(lstrColKey, gstrBuyPriceColNm, CompareMethod.Text) <> 0) Then

            ' Buy quantity and buy price columns both open the buy order form for the current
            ' segment. Sell columns do the same for sell orders.
            If (gintCurrentSegment = MKT_EQUITY_VALUE OrElse gintCurrentSegment = MKT_EGR_VALUE) Then

                objMDIForm.CMBuyOrder(New KeyEventArgs(Keys.Escape))

            ElseIf (gintCurrentSegment = MKT_DERIVATIVE_VALUE) Then

                objMDIForm.FNOBuyOrder(New KeyEventArgs(Keys.Escape))

            ElseIf (gintCurrentSegment = MKT_COMMODITIES_VALUE) Then

                objMDIForm.CommoditiesBuyOrder(New KeyEventArgs(Keys.Escape))

            ElseIf (gintCurrentSegment = MKT_CURRENCY_VALUE) Then

                objMDIForm.CurrencyBuyOrder(New KeyEventArgs(Keys.Escape))

            End If

        ElseIf (InStr(lstrColKey, gstrSellQtyColNm, CompareMethod.Text) <> 0) OrElse (InStr(lstrColKey, gstrSellPriceColNm, CompareMethod.Text) <> 0) Then

            If (gintCurrentSegment = MKT_EQUITY_VALUE OrElse gintCurrentSegment = MKT_EGR_VALUE) Then

                objMDIForm.CMSellOrder(New KeyEventArgs(Keys.Escape))

            ElseIf (gintCurrentSegment = MKT_DERIVATIVE_VALUE) Then

                objMDIForm.FNOSellOrder(New KeyEventArgs(Keys.Escape))

            ElseIf (gintCurrentSegment = MKT_COMMODITIES_VALUE) Then

                objMDIForm.CommoditiesSellOrder(New KeyEventArgs(Keys.Escape))

            ElseIf (gintCurrentSegment = MKT_CURRENCY_VALUE) Then

                objMDIForm.CurrencySellOrder(New KeyEventArgs(Keys.Escape))

            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns a "token^exchange^market" key into "||market||token||exchange". For example, "123^1^2"
    ''' gives "||1||123||1"; wait, it gives "||2||123||1". The key must have at least three parts,
    ''' or the indexing throws, because Split never returns an empty array.
    ''' </summary>
    Public Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim lstrExchId As String = ""
        Dim lstrMktId As String = ""
        Dim lstrToken As String = ""
        Dim lstrSelectedKey As String = ""


        Dim str = pstrKey

        Dim arr() As String = str.Split("^")
        If (Not arr Is Nothing) AndAlso (arr.Length > 0) Then

            lstrToken = arr(0)

            lstrExchId = arr(1)

            lstrMktId = arr(2)

            ' The order of parts changes here: market first, then token, then exchange.
            lstrSelectedKey = "||" & lstrMktId & "||" & lstrToken & "||" & lstrExchId

        End If
        Return lstrSelectedKey

    End Function

    ''' <summary>
    ''' Returns part 1 (the exchange) of a "^"-separated leg key, or "" when that part is empty. A
    ''' key with fewer than two parts throws instead.
    ''' </summary>
    Public Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim strKeys As String
        Dim strArr() As String
        Dim lstrExcId As String
        strKeys = pstrKey

        strArr = strKeys.Split("^")
        lstrExcId = ""

        If strArr(1) <> "" Then
            lstrExcId = strArr(1)
        End If

        Return lstrExcId
    End Function

    ''' <summary>
    ''' Returns part 2 (the market) of a leg key, with the same empty-part and short-key behaviour
    ''' as the exchange getter.
    ''' </summary>
    Public Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim strKeys As String
        Dim strArr() As String
        Dim lstrMktId As String
        strKeys = pstrKey

        strArr = strKeys.Split("^")
        lstrMktId = ""

        If strArr(2) <> "" Then
            lstrMktId = strArr(2)
        End If

        Return lstrMktId
    End Function

    ''' <summary>
    ''' Returns part 0 (the token) of a leg key. Split always returns at least one element, so this
    ''' index exists even for "".
    ''' </summary>
    Public Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim strKeys As String
        Dim strArr() As String
        Dim lstrToken As String
        strKeys = pstrKey

        strArr = strKeys.Split("^")
        lstrToken = ""

        If strArr(0) <> "" Then
            lstrToken = strArr(0)
        End If

        Return lstrToken
    End Function
    ''' <summary>
    ''' Trims each entry and keeps the first occurrence in its original order. For example, {"
    ''' 3","3","5"} gives {"3","5"}. ArrayList.Contains compares strings exactly, so "a" and "A"
    ''' both stay.
    ''' </summary>
    Function RemoveDuplicates(ByVal items() As String) As String()
        Dim noDups As New ArrayList()

        For i As Integer = 0 To items.Length - 1
            If Not noDups.Contains(items(i).Trim()) Then
                noDups.Add(items(i).Trim())
            End If
        Next
        ' When the input is empty, New String(-1) {} makes a zero-length array.
        Dim uniqueItems() As String = New String(noDups.Count - 1) {}
        noDups.CopyTo(uniqueItems)
        Return uniqueItems
    End Function

    ''' <summary>
    ''' Deletes the row at CurRow. The MWRow is captured before any delete so the helper still
    ''' receives the row object after the control has removed it.
    ''' </summary>
    Public Sub DeleteSingleScrip()
        Dim intCurRow As Integer

        intCurRow = ctlMarketWatchControl.CurRow

        If ctlMarketWatchControl.MW_Rows_Array.Length > intCurRow Then

            Dim objMWRow As MWRow = ctlMarketWatchControl.MW_Rows_Array(intCurRow)

            If mblnISFixedMW = False Then

                ' In local mode the row is deleted without asking, in this order: controller
                ' store, grid control, helper array, then saved settings. In the other mode the
                ' user must confirm, and only the control and helper are updated.
                If gblnMarketWatchLocal Then
                    If ctlMarketWatchControl.MW_Rows_Array.Length = 0 Then
                        Exit Sub
                    End If

                    '**25-sep-09
                    mobjMarketWatchController.DeleteMarketWatchRow(mobjMarketWatchController.MarketWatch.Id, ctlMarketWatchControl.CurRow)

                    'Delete the Row from the Control 
                    ctlMarketWatchControl.DeleteRow(ctlMarketWatchControl.CurRow)
                    'Delete the Row from the HelperClass Array 
                    mobjMarketWatchHelper.DeleteRow(ctlMarketWatchControl.CurRow, objMWRow, False)
                    SaveSymbolSettings(False)

                Else

                    ' The default button here is Yes (Button1). The multi-delete prompt defaults
                    ' to No.
                    If MessageBox.Show(Me, "Are you Sure you want to Delete selected Script?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                        'Delete the Row from the Control 
                        ctlMarketWatchControl.DeleteRow(intCurRow)
                        'Delete the Row from the HelperClass Array 
                        mobjMarketWatchHelper.DeleteRow(intCurRow, objMWRow, False)

                    End If

                End If


                ' The click handler is raised again for the new current row so that anything
                ' driven by the selection is refreshed after the row shifts.
                ctlMarketWatchControl_GridItemClicked(ctlMarketWatchControl.CurRow, ctlMarketWatchControl.CurCol)

            Else

                MessageBox.Show("Deletion Of Scrips Not Allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If
    End Sub
    ''' <summary>
    ''' Works from the comma-separated row indexes in mstrDeleteRows, which are trimmed and
    ''' de-duplicated first. One confirmation covers all of them.
    ''' </summary>
    Public Sub DeleteMultipleScrips()
        Dim objMWRow As MWRow
        Dim lstrDeleteArr() As String = Nothing
        Dim lintDeleteRow As Integer
        Try

            If ctlMarketWatchControl.mstrDeleteRows.Contains(",") Then
                lstrDeleteArr = ctlMarketWatchControl.mstrDeleteRows.Split(",")

                lstrDeleteArr = RemoveDuplicates(lstrDeleteArr)
            End If

            ' When the user answers No, mstrDeleteRows is left as it is, so DeleteScrip does not
            ' reselect a row.
            If MessageBox.Show(Me, "Are you sure you want to delete selected scrips?", gstrMyTitle, MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                For intDeleteRow As Int16 = 0 To CInt(lstrDeleteArr.Length - 1)

                    If lstrDeleteArr(intDeleteRow) <> "" Then

                        lintDeleteRow = Convert.ToInt16(lstrDeleteArr(0))

                        ' Each index is checked against the current row count before it is used,
                        ' because earlier deletes in the loop shrink the array.
                        If ctlMarketWatchControl.MW_Rows_Array.Length > lintDeleteRow Then

                            objMWRow = ctlMarketWatchControl.MW_Rows_Array(lintDeleteRow)

                            If mblnISFixedMW = False Then

                                If gblnMarketWatchLocal Then
                                    If ctlMarketWatchControl.MW_Rows_Array.Length = 0 Then
                                        Exit Sub
                                    End If

                                    '**25-sep-09
                                    mobjMarketWatchController.DeleteMarketWatchRow(mobjMarketWatchController.MarketWatch.Id, Convert.ToInt16(lstrDeleteArr(0)))

                                    'Delete the Row from the Control 
                                    ctlMarketWatchControl.DeleteRow(Convert.ToInt16(lstrDeleteArr(0)))
                                    'Delete the Row from the HelperClass Array 
                                    mobjMarketWatchHelper.DeleteRow(Convert.ToInt16(lstrDeleteArr(intDeleteRow)), objMWRow, False)
                                    SaveSymbolSettings(False)

                                Else

                                    'Delete the Row from the Control 
                                    ctlMarketWatchControl.DeleteRow(Convert.ToInt16(lstrDeleteArr(0)))
                                    'Delete the Row from the HelperClass Array 
                                    mobjMarketWatchHelper.DeleteRow(Convert.ToInt16(lstrDeleteArr(intDeleteRow)), objMWRow, False)

                                End If

                                ctlMarketWatchControl_GridItemClicked(Convert.ToInt16(lstrDeleteArr(0)), ctlMarketWatchControl.CurCol)
                            Else

                                MessageBox.Show("Deletion Of scrips not allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If

                        End If
                    End If

                Next
                ' Clearing the list here tells DeleteScrip that the multi-delete finished and that
                ' it should restore a selection.
                ctlMarketWatchControl.mstrDeleteRows = ""
                lstrDeleteArr = Nothing
            End If
        Catch lexcException As Exception
            ' Any failure, such as a non-numeric entry or an index beyond Int16, is only logged,
            ' and the rest of the rows are skipped.
            Logger.WriteLog("Error in DeleteMultipleScrips() " & lexcException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the single-row path when no multi-selection string is pending and the multi-row path
    ''' otherwise. Afterwards it reselects a row that is still in range.
    ''' </summary>
    Public Sub DeleteScrip()

        If ctlMarketWatchControl.mstrDeleteRows Is Nothing OrElse ctlMarketWatchControl.mstrDeleteRows = "" = True Then
            DeleteSingleScrip()
            Dim lintRow As Integer = ctlMarketWatchControl.CurRow
            If (lintRow >= 0) Then
                ctlMarketWatchControl.DeselectRow(0)
                ' If the selected row equals MaxRow and is not 0, the selection moves back by one.
                ' For example, with MaxRow 5 and CurRow 5, row 4 is selected.
                If (ctlMarketWatchControl.MaxRow = lintRow AndAlso lintRow <> 0) Then
                    lintRow = ctlMarketWatchControl.MaxRow - 1
                End If
                ctlMarketWatchControl.SelectRow(lintRow)
            End If
        Else
            DeleteMultipleScrips()
            If (Not ctlMarketWatchControl.mstrDeleteRows Is Nothing) Then
                ' Reselection happens only when DeleteMultipleScrips cleared the list, which means
                ' the user confirmed.
                If ctlMarketWatchControl.mstrDeleteRows.Trim() = "" Then
                    Dim lintRow As Integer
                    If (Not ctlMarketWatchControl.mstrDeleteRows Is Nothing) Then
                        lintRow = ctlMarketWatchControl.CurRow
                    Else
                        lintRow = ctlMarketWatchControl.CurRow - 1
                    End If
                    If (lintRow >= 0) Then
                        ctlMarketWatchControl.DeselectRow(0)
                        If (ctlMarketWatchControl.MaxRow = lintRow AndAlso lintRow <> 0) Then
                            lintRow = ctlMarketWatchControl.MaxRow - 1
                        End If
                        ctlMarketWatchControl.SelectRow(lintRow)
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Opens the generic chart for the leg key of the currently selected row. Nothing happens when
    ''' the grid has no row info at mintSelectedRow or the helper returns no key.
    ''' </summary>
    Private Sub mntChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntChart.Click
        If (ctlMarketWatchControl.GetRowInfo(mintSelectedRow) IsNot Nothing) Then
            Dim lstrLegsKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
            If lstrLegsKey IsNot Nothing Then

                Dim key() As String = lstrLegsKey.Split("^")
                OpenChartWindow(lstrLegsKey)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same entry conditions as the generic chart item. The key decides which chart form opens.
    ''' </summary>
    Private Sub mntChartForZALVITRO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntChartForZALVITRO.Click

        If (ctlMarketWatchControl.GetRowInfo(mintSelectedRow) IsNot Nothing) Then

            Dim lstrLegsKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()

            If lstrLegsKey IsNot Nothing Then

                Dim key() As String = lstrLegsKey.Split("^")

                ' Key part 1 is the exchange and part 2 the market, as in the
                ' Get...FromSelectedLegKey functions. Only ZALVITRO equity opens the ZALVITRO chart form;
                ' every other key opens the generic chart.
                If ((key(1) = EX_ZALVITRO_VALUE) AndAlso (key(2) = MKT_EQUITY_VALUE)) Then
                    Dim ofrmCharts As New frmZALVITROCharts
                    ofrmCharts.MdiParent = gfrmMDIMain
                    ' The security is looked up with key parts 1, 0 and 2, meaning exchange, token
                    ' and market. Its Symbol and Token fill the chart form.
                    Dim lobjZalvitroSecurity As SecurityBase = CType(gobjUtilityScript.GetScript(key(1), key(0), key(2)), SecurityBase)
                    ofrmCharts.Symbol = lobjZalvitroSecurity.Symbol
                    ofrmCharts.ScripCode = lobjZalvitroSecurity.Token
                    ' Show comes before OpenReport, and both come after the form's properties have
                    ' been set.
                    ofrmCharts.Show()
                    ofrmCharts.OpenReport()
                Else
                    OpenChartWindow(lstrLegsKey)
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Builds a "~"-separated watch-list message. The sections are, in order: header "0||19", watch
    ''' info, "0||fieldCount|14" with one column entry per field, "0||rows*legs|maxPosition" with
    ''' one 61 message per leg, and "0||rows|6*legs" with token info per row. Any exception is
    ''' logged and an empty string is returned.
    ''' </summary>
    Public Shared Function GetDataFromLocalDB(ByRef pobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController, Optional ByVal pobjMWTokensRowWise As ZALRORO.LocalMarketWatch.MarketWatchToken()() = Nothing) As String

        Dim lintLegs As Integer
        Dim lintTotalRows As Integer
        Dim pobjMWTokens As ZALRORO.LocalMarketWatch.MarketWatchToken()() = Nothing

        Dim lstrValue As New Text.StringBuilder
        Dim objMWField As ZALRORO.LocalMarketWatch.MarketWatchField

        Dim liMWFieldCount As Integer

        Dim lintMaxPosition As Integer
        Dim arrPosition() As Integer

        Try

            ' With no row-wise tokens passed in, the controller's own tokens are used. The row
            ' count is then the token count divided by the number of legs; for example, 6 tokens
            ' and 2 legs give 3 rows. With 0 legs the division is not finite, CInt throws, and the
            ' method returns "".
            If pobjMWTokensRowWise Is Nothing Then
                pobjMWTokens = pobjMarketWatchController.MWTokensRowWise
                lintTotalRows = CInt(pobjMarketWatchController.MarketWatchTokens.Count / pobjMarketWatchController.MarketWatch.NoOfLegs)
            Else
                pobjMWTokens = pobjMWTokensRowWise
                lintTotalRows = pobjMWTokensRowWise.Length
            End If

            ' lintLegs always comes from the controller, even when the caller passes its own token
            ' array.
            lintLegs = pobjMarketWatchController.MarketWatch.NoOfLegs

            lstrValue.Append("0||").Append(19)
            lstrValue.Append("~").Append(GetMarketWatchInfo(pobjMarketWatchController.MarketWatch))
            lstrValue.Append("~").Append("0||").Append(pobjMarketWatchController.MarketWatchSelectedFields.Count).Append("|").Append(14)
            lstrValue.Append("~")

            liMWFieldCount = 0
            ' Fields that are Nothing are skipped, so liMWFieldCount is the index among the
            ' written columns only and can be lower than the count in the header.
            For Each objMWField In pobjMarketWatchController.MarketWatchSelectedFields
                If objMWField IsNot Nothing Then
                    ' Formula fields take their screen field entry from FormulaScreenFieldsHash
                    ' under one fixed key. Other fields are looked up in ScreenFieldsHash by their
                    ' own FieldId.
                    If objMWField.FormulaID <> 0 Then
                        lstrValue.Append(GetColumnInfo(pobjMarketWatchController, objMWField, pobjMarketWatchController.FormulaScreenFieldsHash.Item(CLng("2283")), liMWFieldCount))
                    Else
                        lstrValue.Append(GetColumnInfo(pobjMarketWatchController, objMWField, pobjMarketWatchController.ScreenFieldsHash.Item(CLng(objMWField.FieldId)), liMWFieldCount))
                    End If
                    lstrValue.Append("~")
                    liMWFieldCount += 1
                End If
            Next

            ' The header counts rows times legs, but legs that are Nothing are skipped below. So
            ' fewer 61 messages may follow than this count says.
            lstrValue.Append("0||").Append(lintTotalRows * lintLegs).Append("|")

            'To Get Last Column Position
            ReDim arrPosition(pobjMarketWatchController.ScreenFieldsHash.Count - 1)
            For lintCtr As Integer = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                arrPosition(lintCtr) = DirectCast(pobjMarketWatchController.ScreenFieldsArray(lintCtr), ZALRORO.LocalDb.Screen.ScreenField).Position
            Next

            ' Sorting ascending puts the largest position last. For example, {3,9,5} becomes
            ' {3,5,9}, giving 9. Slots the array loop did not fill stay 0. An empty hash makes
            ' index -1, which throws, and the method then returns "".
            System.Array.Sort(arrPosition)
            lintMaxPosition = arrPosition(arrPosition.Length - 1)

            lstrValue.Append(lintMaxPosition).Append("~") 'Right Value

            ' Legs are written row by row in leg order, so a leg's place in the message follows
            ' the token array.
            For iRow As Integer = 0 To lintTotalRows - 1
                For iLegs As Integer = 0 To lintLegs - 1

                    If pobjMWTokens(iRow)(iLegs) IsNot Nothing Then
                        lstrValue.Append(Get61MessageFromLocal(pobjMarketWatchController, pobjMWTokens(iRow)(iLegs), False)).Append("~")
                    End If
                Next
            Next

            ' This section declares 6 values per leg. Each row ends with "~".
            lstrValue.Append("0||").Append(lintTotalRows).Append("|").Append(6 * lintLegs)
            lstrValue.Append("~")

            For iRow As Integer = 0 To lintTotalRows - 1
                For iLegs As Integer = 0 To lintLegs - 1
                    If pobjMWTokens(iRow)(iLegs) IsNot Nothing Then
                        lstrValue.Append(GetTokenInfo(pobjMWTokens(iRow)(iLegs)))
                        ' Legs are separated with "|" and nothing follows the last leg. For
                        ' example, 2 rows of 2 legs give "t00|t01~t10|t11~".
                        If iLegs <> lintLegs - 1 Then
                            lstrValue.Append("|")
                        End If
                    End If
                Next
                lstrValue.Append("~")
            Next

        Catch ex As Exception
            ' The caller gets "" on any failure, not a partly built message.
            Logger.WriteLog("Error in GetDataFromLocalDB() " & ex.Message)
            Return ""
        End Try

        Return lstrValue.ToString()

    End Function
    ''' <summary>
    ''' Builds the message for a single newly added row, pintRowNo, of the form's controller.
    ''' pblnAddBlankRow is passed through to each leg's 61 message.
    ''' </summary>
    Private Function GetAddedTokenForLocal(ByVal pintRowNo As Integer, Optional ByVal pblnAddBlankRow As Boolean = False) As String

        Dim lintLegs As Integer
        Dim lstrValue As New Text.StringBuilder
        Try

            lintLegs = mobjMarketWatchController.MarketWatch.NoOfLegs

            ' The header holds the leg count and the screen field count. Unlike
            ' GetDataFromLocalDB, this message has no watch info or column sections.
            lstrValue.Append("0||").Append(lintLegs)
            lstrValue.Append("|").Append(mobjMarketWatchController.ScreenFieldsHash.Count)
            lstrValue.Append("~")

            For iLegs As Integer = 0 To lintLegs - 1

                If mobjMarketWatchController.MWTokensRowWise(pintRowNo)(iLegs) IsNot Nothing Then
                    lstrValue.Append(Get61MessageFromLocal(mobjMarketWatchController, mobjMarketWatchController.MWTokensRowWise(pintRowNo)(iLegs), pblnAddBlankRow)).Append("~")
                End If
            Next

            ' This section declares one row of 5 values per leg, where GetDataFromLocalDB declares
            ' 6.
            lstrValue.Append("0||").Append(1)
            lstrValue.Append("|").Append(5 * lintLegs)
            lstrValue.Append("~")

            For iLegs As Integer = 0 To lintLegs - 1
                If mobjMarketWatchController.MWTokensRowWise(pintRowNo)(iLegs) IsNot Nothing Then
                    ' Every leg's token info is followed by "|", including the last one.
                    lstrValue.Append(GetTokenInfo(mobjMarketWatchController.MWTokensRowWise(pintRowNo)(iLegs))).Append("|")
                End If
            Next
        Catch ex As Exception
            ' After a failure, whatever had been appended so far is still returned.
            Logger.WriteLog("Error in GetAddedTokenForLocal")
        End Try
        Return lstrValue.ToString()

    End Function

#End Region

End Class
