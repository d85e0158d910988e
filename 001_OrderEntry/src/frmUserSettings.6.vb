' Validates and applies the user settings form when the user saves it. The Save handler checks a
' few inputs first and exits with focus on the offending field if one fails. Otherwise it copies
' every control's state into shared globals and into static settings on other components (list
' views, market watch, order entry, back office, trade ticker). It then rebuilds the colour
' controllers and persists everything along one of two storage paths, chosen by the ZALRORO flags.
' SaveOrderSettings supports the non-SQL path by merging flagged order settings into the global
' table, and Cancel just closes the form.
Imports InheritedList.InheritedList
Imports MultiLegMW.MarketWatchHelper
Imports SocketConnection.SocketConnection
Imports MyColorConfiguration
Imports MultiLegMW.MultiLegMW
Imports Utilities
Imports LoginBackOfficeIdControl
Imports System.Data.SQLite

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Auto-implemented flag with no logic of its own; nothing in this part of the class reads or
    ''' sets it.
    ''' </summary>
    Public Property IS_OpenedForMWColorSettings() As Boolean

#Region "Save"

    ''' <summary>
    ''' Save button clicked.
    ''' Save all the User Settings.
    ''' Close the form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Set before any validation runs, so it stays True even when a later check exits the
            ' handler early.
            gblnIsSettingsChanged = True
            Dim ValidationMessage As String = ""
            'Validate AccountPrefix :
            'if its checked the Length should not be zero
            If chkAccountPrefix.Checked AndAlso txtAccountPrefix.Text.Trim.Length = 0 Then
                ' The same rule is relied on at the account prefix save further down: a checked
                ' box with a blank prefix never gets that far.
                MessageBox_Show(Me, "Please enter value for AccountPrefix", gstrMyTitle, MessageBoxIcon.None)
                txtAccountPrefix.Focus()
                Exit Sub
            End If

            If txtTickerNoOfPanels.Visible = True Then
                ' Accepted range is 1 to 10 inclusive: "0" and "11" are rejected, "10" passes.
                ' Non-numeric text makes CInt throw, which lands in the outer Catch, so the form
                ' stays open with only a log entry.
                If CInt(txtTickerNoOfPanels.Text) < 1 OrElse CInt(txtTickerNoOfPanels.Text) > 10 Then
                    MessageBox_Show(Me, "No.of TradeTicker Panels Should be Greater than 0 and Less than " & 10, gstrMyTitle, MessageBoxIcon.None)
                    txtTickerNoOfPanels.Focus()
                    Exit Sub
                End If
            End If

            'Default Exchange
            gstrDefaultExchange = ""
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = False
            'Others
            gbln6LakhSeriesAlert = chk6LakhSeriesAlert.Checked
            gblnAlwaysOpenAllInOrdEntry = chkAlwaysOpenAllInOrdEntry.Checked
            gblnAlwaysOpenAllInNetPos = chkAlwaysOpenAllInNetPos.Checked
            gblnScripCode5LakhPrefix = chkScripCode5LakhPrefix.Checked
            If radOADefFocusNo.Checked = True Then
                gblnOADefFocusNo = True
            Else
                gblnOADefFocusNo = False
            End If
            gblnCloseOnSubmit = chkCloseOnSubmit.Checked
            gblnEnableDPRCheck = chkEnableDPRCheck.Checked
            glbIsOrdBookOwnOnF3 = chkIsOrdbkOwnOnF3.Checked
            glbIsTrdBookOwnOnF8 = chkIsTrdbkOwnOnF8.Checked
            glbOrderQtyBlnkOnOpen = chkOrderQtyBlnkOnOpen.Checked
            glbSymDisableInOrdEntry = chkDisableSymInOrderEntry.Checked
            glbDefProInAuction = chkDefaultProAuction.Checked
            ' Runs only when the tab setting actually changes. Open multi-leg market watch windows
            ' are closed and the cached market watch references are cleared, so later windows are
            ' created under the new mode.
            If gblnOpenInTab <> chkOpenInTab.Checked Then
                If gfrmMDIMain.MdiChildren.Length > 0 Then
                    For Each frmObj_Renamed As Form In gfrmMDIMain.MdiChildren
                        If Not frmObj_Renamed.IsDisposed Then
                            If frmObj_Renamed.Name = "frmMultiLegMW" Then
                                frmObj_Renamed.Close()
                                frmObj_Renamed.Dispose()
                            End If
                            ' Lets pending window messages run so each Close and Dispose takes
                            ' effect before the loop moves to the next child.
                            Application.DoEvents()
                        End If
                        frmObj_Renamed = Nothing
                    Next

                    Try
                        ' The Count guard keeps the index inside gfrmMarketWatch when
                        ' gintNumberOfMarketWatch is larger than the list. Any other exception
                        ' here is swallowed so the tab setting is still applied.
                        For LidRowPosition As Integer = 0 To gintNumberOfMarketWatch - 1
                            If gfrmMarketWatch.Count > LidRowPosition Then
                                gfrmMarketWatch(LidRowPosition) = Nothing
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
                gblnOpenInTab = chkOpenInTab.Checked
                GUI.Constants.gblnOpenInTab = gblnOpenInTab
            End If
            'If The Add Scrip Checkbox status is Changed then set the CloseButton Property of ScripAdd
            If gblnIsFIXAddScrip <> chkFixAddScripWindow.Checked Then
                gblnIsFIXAddScrip = chkFixAddScripWindow.Checked
                ' Pushes the new flag to the already created scrip-add control so its close button
                ' matches straight away.
                gfrmScripAdd.ctlScriptAdd.setCloseButton(gblnIsFIXAddScrip)
            End If
            'User Cache Size
            Dim strValidationMessage As String = UtilityValidateChar.ValidateNumber(True, txtUserCacheSize.Text, 5000, 400000, 0, 0, "", 0)
            ' A validation result counts as success when it is empty or equals "TRUE" after
            ' trimming and upper-casing. Any other text is treated as the error to show.
            If strValidationMessage <> "" AndAlso strValidationMessage.Trim.ToUpper <> "TRUE" Then
                MessageBox_Show(Me, strValidationMessage, gstrMyTitle, Text, MessageBoxIcon.Asterisk)
                txtUserCacheSize.Focus()
                Exit Sub
            End If
            'Cal Rate
            'For The Interest Rate
            Dim strIntrestRateValidationMessage As String = UtilityValidateChar.ValidateNumber(True, CDbl(txtIntrestRate.Text), 0, 100, False)
            If strIntrestRateValidationMessage <> "" AndAlso strIntrestRateValidationMessage.Trim.ToUpper <> "TRUE" Then
                MessageBox_Show(Me, strIntrestRateValidationMessage, gstrMyTitle, Text, MessageBoxIcon.Asterisk)
                txtIntrestRate.Focus()
                Exit Sub
            End If
            'For The Divident Rate
            Dim strDividentRateValidationMessage As String = UtilityValidateChar.ValidateNumber(True, CDbl(txtDividentRate.Text), 0, 100, False)
            If strDividentRateValidationMessage <> "" AndAlso strDividentRateValidationMessage.Trim.ToUpper <> "TRUE" Then
                MessageBox_Show(Me, strDividentRateValidationMessage, gstrMyTitle, Text, MessageBoxIcon.Asterisk)
                txtDividentRate.Focus()
                Exit Sub
            End If
            'Save it in global variable
            glngMaxUserCollCount = CLng(txtUserCacheSize.Text)
            'Filter Timeout
            glintFilterTimeout = CInt(CLng(txtFilterTimeout.Text))
            ' CInt uses banker's rounding, so a validated rate of "6.5" is stored as 6 and "7.5"
            ' as 8.
            gintIntrestRate = CInt(txtIntrestRate.Text)
            gintDividentRate = CInt(txtDividentRate.Text)
            'Advanced
            gblnShowAdminPopUp = chkShowAdminPopUp.Checked
            gblnDisableConfirmationPopUp = chkConfirmationPopups.Checked
            gblnBeepOnTrade = chkBeepOnTrade.Checked
            gblnDownloadAllTradesOnQuery = chkDownloadAllTradesOnQuery.Checked
            gblnRowSelectionChangeOnAutoRefresh = chkRowSelectionChangeOnAR.Checked
            gblnDefaultOpenSearchPanelInBooks = chkDefaultOpenSearchpanelInBook.Checked
            gblnBeepOnTrigger = chkBeepOnTrigger.Checked
            gblnBeepOnOrder = chkBbeepOnOrder.Checked
            gblnBeepOnReject = chkBeepOnReject.Checked

            gblnShowFastOrderEntryPanel = chkFastOrderEntry.Checked

            ' These three after-load flags are forced to True on every save, whatever the UI
            ' shows.
            gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos = True
            gblnDefaultOpenSearchPanelInBooksAfterLoadTrades = True
            gblnDefaultOpenSearchPanelInBooksAfterLoadOrders = True

            gblnChkDisableNetposRefreshOnMenuClk = cmpChkDisableNetposRefreshOnMenuClk.Checked

            ' In DMA mode the fast order entry panel is always turned off, overriding the checkbox
            ' read just above.
            If BackOffice.IS_DMA = True Then
                gblnShowFastOrderEntryPanel = False
            End If

            ' A non-numeric entry for average-price decimals falls back to 2 instead of failing
            ' the save.
            If IsNumeric(txtAvgPrcDec.Text) = True Then
                glnAvgPrcDec = CInt(txtAvgPrcDec.Text)
            Else
                glnAvgPrcDec = 2
            End If
            gblnDoNotCloseMWonLock = chkDoNotCloseMWonLock.Checked

            gblnSaveWindowLocationAndState = chkSaveWindowsLocationAndState.Checked

            gblnShowDownloadScriptsWarningOnLogin = chkShowDownloadScriptsWarningOnLogin.Checked

            gblnSetBlankBankOfficeId = chkBlankBackOfficeId.Checked

            gblnRefreshBooksOnBroadcast = chkRefreshBooksOnBroadcast.Checked
            gblnRefreshMTM = chkRefreshMTM.Checked
            gblnOnlineMTMPL = chkOnlineMTM.Checked
            gblnFloatingIndices = chkFloatingIndices.Checked
            gblnShowAdminOrderTradeMessages = chkShowAdminOrderTradeMessages.Checked

            Dim blnFIAndSBBSameStateVisible As Boolean = False
            ' The old globals must be compared before the assignments below overwrite them. The
            ' result decides whether the floating indices panel is refreshed near the end of the
            ' save.
            If (gblnIsFloatingIndicesVisible <> gblnFloatingIndices OrElse gblnShowSingleLineBroadCast <> chkSinglelinebroadcast.Checked) Then
                blnFIAndSBBSameStateVisible = True
            End If

            gblnIsFloatingIndicesVisible = gblnFloatingIndices
            gblnShowSingleLineBroadCast = chkSinglelinebroadcast.Checked
            gblnSetSingleLineFontonly = chkSetfontcolouronly.Checked
            gblnShowExchangeMesages = ChkExchangeMessages.Checked

            gblnDisplaySelectedContractInAdd = chkDisplaySelectedContractInAdd.Checked

            gblnShowTabBackColor = chkShowTabBackColor.Checked
            gblnShowButtonBackColor = chkShowButtonBackColor.Checked
            gblnShowFormBackColor = chkShowFormBackColor.Checked
            gblnFreezeOrderKeyBooks = chkLockOrderBooks.Checked
            gblnFreezeTradeKeyBooks = chkLockTradeBooks.Checked
            gblnFreezeNetPotnBooks = chkLockNetPtnBooks.Checked
            gblnFreezeBooks = chkLockBooks.Checked
            gblnFocusMWfrmBks = chkFocusMWfrmBks.Checked

            gblnShowSquareOffInNetPosition = chkShowSquareOffButtons.Checked
            gblnShowCancelAllInOrderBook = chkShowCancelAllBottonInOrderBook.Checked

            ' One checkbox drives colour use in all three list implementations through their
            ' static flags.
            gblnUSEColorReports = chkImprovePerformace.Checked
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            FasTradeListview.ObjectListView.UseColor = gblnUSEColorReports

            ' The font is stored as "family,size,style", with the style as its integer value, for
            ' example "Arial,9,1" for Arial 9 bold.
            gstrListViewColor = lblListViewFontSelector.Font.FontFamily.Name.ToString() + "," + lblListViewFontSelector.Font.Size.ToString + "," & CInt(lblListViewFontSelector.Font.Style)
            ' A single Font instance is built from the selector label and shared by both list view
            ' types.
            InheritedList.InheritedList.ListViewFont = New Font(lblListViewFontSelector.Font.FontFamily.Name.ToString(), lblListViewFontSelector.Font.Size, lblListViewFontSelector.Font.Style)
            InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont

            MultiLegMW.MarketWatchHelper.mintIntrestRate = gintIntrestRate
            MultiLegMW.MarketWatchHelper.mintDividentRate = gintDividentRate

            ' With custom order keys enabled, both keys must be non-blank. Focus goes to the first
            ' key whose text is exactly empty. The Else branch also runs when custom keys are off
            ' and clears the default exchange.
            If chkCustomOrdKeys.Checked = True AndAlso (String.IsNullOrWhiteSpace(txtOrdKey1.Text) = True OrElse String.IsNullOrWhiteSpace(txtOrdKey2.Text) = True) Then

                MessageBox_Show(Me, "Please specify both the keys.", gstrMyTitle, Text, MessageBoxIcon.Exclamation)

                If txtOrdKey1.Text = "" Then
                    txtOrdKey1.Focus()
                ElseIf txtOrdKey2.Text = "" Then
                    txtOrdKey2.Focus()
                End If
                Exit Sub
            Else
                OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = False
                OrderEntry.BuySellControl.DEFAULT_EXCHANGE = ""
            End If

            'Save Arbitrage Order Price, Volume, Fixed Quantity
            gstrArbitrageOrderPriceType = cboArbitrageOrderPrice.Text
            gstrArbitrageOrderVolumeType = cboArbitrageOrderVolume.Text
            gstrArbitrageOrderVolumeValue = txtArbitrageOrderFixedVolumeValue.Text

            gobjInteractiveMessageFont = lblSETInteractiveFont.Font.FontFamily.Name.ToString() + "," + lblSETInteractiveFont.Font.Size.ToString + "," & CInt(lblSETInteractiveFont.Font.Style)
            gobjIndicesFont = lblIndicesFontSelector.Font.FontFamily.Name.ToString() + "," + lblIndicesFontSelector.Font.Size.ToString + "," & CInt(lblIndicesFontSelector.Font.Style)
            ' The indices font is saved as a string and also applied at once to the main window.
            gfrmMDIMain.SetIndicesFont = New Font(lblIndicesFontSelector.Font.FontFamily.Name.ToString(), lblIndicesFontSelector.Font.Size, lblIndicesFontSelector.Font.Style)
            ' Colours are saved as the ARGB integer in text form, for example Color.Red becomes
            ' "-65536".
            gstrBUYConfirmMsgColor = lblBuyConfirmMsgColor.BackColor.ToArgb.ToString
            gstrSELLConfirmMsgColor = lblSellConfirmMsgColor.BackColor.ToArgb.ToString
            gstrBUYTradeMsgColor = lblBuyTradeMsgColor.BackColor.ToArgb.ToString
            gstrSELLTradeMsgColor = lblSellTradeMsgColor.BackColor.ToArgb.ToString
            gobjMBPBuyForeColor = lblMBPBuy.BackColor.ToArgb.ToString
            gobjMBPSellForeColor = lblMBPSell.BackColor.ToArgb.ToString
            gobjMBPBuyBackColor = lblMBPBuyBack.BackColor.ToArgb.ToString
            gobjMBPSellBackColor = lblMBPSellBack.BackColor.ToArgb.ToString

            ' Because of the check at the start, the Else branch is reached only when the prefix
            ' box is unchecked. The prefix is then cleared both globally and in BackOffice.
            If chkAccountPrefix.Checked AndAlso txtAccountPrefix.Text.Trim.Length > 0 Then
                gstrRptAccountPrefix = txtAccountPrefix.Text
                BackOffice.AccountPrefix = gstrRptAccountPrefix
            Else
                gstrRptAccountPrefix = ""
                BackOffice.AccountPrefix = ""
            End If
            gblnTimeInStatusStripDefault = chkDefaultColorForTime.Checked

            'Incremental Search Settings
            glngScripSearchTimeDelayInMilliSeconds = trkScripSearchSpeed.Value
            glngUserSearchTimeDelayInMilliSeconds = tbUserSearchSpeed.Value
            ' The same delay is kept as a Long globally and handed to BackOffice as an Integer.
            BackOffice.UserSearchDelay = CInt(glngUserSearchTimeDelayInMilliSeconds)

            gblnSearchByLoginId = chkSearchOnLoginId.Checked
            ' Each search option is mirrored into the static settings of the user lookup control
            ' so its searches follow the new choice.
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = chkSearchOnFirstName.Checked
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = chkSearchOnLastName.Checked
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName

            MultiLegMW.MultiLegMW.ScripSearchDuration = CInt(glngScripSearchTimeDelayInMilliSeconds)

            ' Custom time colours are saved only when the default colour option is off. Otherwise
            ' the earlier stored values are left as they were.
            If gblnTimeInStatusStripDefault = False Then
                gstrTimeInStatusStripForeColor = lblTimeForeColor.BackColor.ToArgb.ToString
                gstrTimeInStatusStripBackColor = lblTimeBackColor.BackColor.ToArgb.ToString
            End If
            gblnDownloadClientMasterOnLogin = chkDownloadClientMaster.Checked
            'Show Member Market watch without title bar.
            frmMultiLegMW.SHOW_TITLE_BAR = chkShowMWTitleBar.Checked

            'Window Settings
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState

            frmMarketByPrice.ShowConciseMBP = chkMBPConsise.Checked
            frmMarketByPrice.HideGridLines = chkHideGridLines.Checked
            TradeTickerSettings.ShowTradeTicker = chkShowTradeTicker.Checked
            ' The panel count is stored from the text even when its box is hidden and was not
            ' range-checked above.
            TradeTickerSettings.NoOfPanels = txtTickerNoOfPanels.Text
            TradeTickerSettings.BuyColor = lblTickerBuyColor.BackColor.ToArgb.ToString
            TradeTickerSettings.SellColor = lblTickerSellColor.BackColor.ToArgb.ToString

            ' The status bar and the trade ticker bar share the space, so exactly one of them is
            ' visible.
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            MultiLegMW.MultiLegMW.ShowSymbolColor = chkShowSymbolColor.Checked

            gblnResizeMainWindow = chkResizeMainwindow.Checked
            gblnAutoShowExchangeTime = chkExchangeTime.Checked

            ' These three saves run on both storage paths and before the colour controllers are
            ' rebuilt.
            ctlConnectionSettings.SaveConnectionSettings()
            SaveMWColorSettings()
            SaveListViewSettings()


            ' When either ZALRORO flag is set, the colour controllers are built with True and the
            ' settings go to the SQL store. Otherwise they are built with False and the other save
            ' path is used.
            If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then

                ' Both the list view's static controller and the form's own controller are created
                ' with the same user, path and storage flag, so they agree.
                FasTradeListview.ObjectListView.ListColorController = New ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
                ListColorController = New ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
            Else
                FasTradeListview.ObjectListView.ListColorController = New ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                ListColorController = New ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
            End If
            ' Tells the list views their colour settings have changed.
            FasTradeListview.ObjectListView.IsChangeColorSetting = True

            If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
                ' Global-level settings go through the SQL path when either flag is set, matching
                ' the controllers built above.
                SaveOnGlobalLevelSQL()
            Else
                SaveOnGlobalLevel()
            End If
            If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
                SaveUserSettingsSQL()
            Else
                ' On this path SaveOrderSettings merges the pending order settings into
                ' gstrOrdSettings before SaveUserSettings and the key-level update run.
                SaveControlData("")
                SaveOrderSettings()
                SaveUserSettings()
                UserSettings.SetOrderSettingsForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, "ALL")
            End If
            If blnFIAndSBBSameStateVisible = True Then
                blnFIAndSBBSameStateVisible = False
                ' Runs only when floating indices or single-line broadcast visibility changed, and
                ' resets the local flag once it has been used.
                gfrmMDIMain.ShowFloatingIndicesPnl(False, False)
            End If
            ' ChangeColors is queued on the form's message loop instead of being called inline, so
            ' it runs once the current code yields, such as while the modal message box is pumping
            ' messages.
            Me.BeginInvoke(New MethodInvoker(AddressOf ChangeColors))

            MessageBox_Show(Me, "Successfully saved the record", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Asterisk)

            Close()

        Catch ex As Exception
            ' Every failure in the handler, including conversion errors, ends here. Only the stack
            ' trace is logged, no message is shown, and the form stays open.
            Infrastructure.Logger.WriteLog(" FrmUserSettings : btnSave Click " + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each entry from mstrOrdSettingsMap into gstrOrdSettings under the same key, but only
    ''' when the entry's value array starts with "1". An entry like {"1", ...} is copied whole,
    ''' while {"0", ...}, an empty key or a Nothing value leaves the global table unchanged for that
    ''' key.
    ''' </summary>
    Private Sub SaveOrderSettings()
        Dim strOrderKey As String
        Dim strDic As DictionaryEntry
        Try
            strOrderKey = ""
            For Each strDic In mstrOrdSettingsMap
                strOrderKey = strDic.Key.ToString
                Dim strOrderSettingsValue() As String = {""}
                Dim strOrderSettingsTemp() As String = {""}
                Dim strOrderSettingsFinal() As String = {""}
                If strOrderKey <> "" Then
                    strOrderSettingsValue = CType(strDic.Value, String())
                    ' The Nothing test runs first, and AndAlso short-circuits, so element 0 is
                    ' never read from a missing array.
                    If strOrderSettingsValue Is Nothing = False AndAlso strOrderSettingsValue(0) = "1" Then
                        strOrderSettingsTemp = strOrderSettingsValue
                        strOrderSettingsFinal = CType(gstrOrdSettings(strOrderKey), String())
                        strOrderSettingsFinal = strOrderSettingsTemp
                        gstrOrdSettings(strOrderKey) = strOrderSettingsFinal
                    End If
                End If
            Next
        Catch ex As Exception
            ' A bad cast of an entry's value to String() stops the merge, and keys already copied
            ' stay copied.
            Infrastructure.Logger.WriteLog(" FrmUserSettings : SaveOrderSettings " + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Close button clicked
    ''' Close the form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without saving; this handler changes none of the globals or stored settings.
        Me.Close()

    End Sub

#End Region

End Class
