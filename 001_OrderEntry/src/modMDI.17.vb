' Saves the logged-in user's preferences from module-level globals and shared form settings into
' the per-user store behind gobjSQLLiteUserScreenFieldsCon, and defines a holder for book request
' filters. TaskToSaveUserSettings turns each flag, number, string, colour and font into text and
' writes it under a key taken from UserSettings. When window-state saving is enabled, it also
' writes window positions and sizes through UserWindowSettings. It needs a logged-in user with a
' non-zero id, and it reports errors to the log and to a message box instead of throwing them.
' RequestBookFilterParameters carries book filter criteria as strings that default to empty;
' Exchange turns "0" into an empty string.
Imports modMDIMain
Imports Utilities
Imports Utils
Imports GUI.FormDetails

Partial Module modMDI

#Region " FUNCTIONS "

    ''' <summary>
    ''' Returns True only after every write in the Try block has finished without an exception.
    ''' Returns False when no user is logged in or when any call throws. Keys written before a
    ''' failure are not rolled back here.
    ''' </summary>
    Private Function TaskToSaveUserSettings() As Boolean
        ' Set only inside the Catch block, so it holds the stack at the point of handling rather
        ' than at the point where the exception was thrown.
        Dim objStackTrace As StackTrace
        Try
            ' OrElse short-circuits, so UserId is never read on Nothing. A user id of 0 counts as
            ' "not logged in", and the function returns without touching the store.
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = 0 Then
                Return False
            End If

            ' OpenTable runs once before any of the writes, with the same connection and user id
            ' that every later SetValueForKey call receives, so all keys below go to one user.
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            ' Values are stored as text. Boolean.ToString yields "True" or "False", and CStr of a
            ' Boolean yields the same words, so the mix of ToString and CStr calls below gives
            ' identical stored text for the same flag.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminPopUp, gblnShowAdminPopUp.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisableConfirmationPopUp, gblnDisableConfirmationPopUp.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLogin.ToString())
            ' String globals like this one go in unconverted, so a Nothing value is handed to
            ' SetValueForKey as Nothing rather than as text.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ReportAccountPrefix, gstrRptAccountPrefix)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcast.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshMTMInNetPostion, gblnRefreshMTM.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowOnlineMTMPL, gblnOnlineMTMPL.ToString())
            ' CStr(True) gives "True", exactly what True.ToString() gives on the lines above.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSquareOffInNetPosition, CStr(gblnShowSquareOffInNetPosition))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowCancelAllInOrderBook, CStr(gblnShowCancelAllInOrderBook))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FloatingIndices, gblnFloatingIndices.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminOrderTradeMessage, gblnShowAdminOrderTradeMessages.ToString())
            ' An integer such as 2 is stored as "2". Any reader must parse this key back as a
            ' number, not as a Boolean.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BSECOMMDecimal, gintBSECOMMDecInMBPMW.ToString())
            ' CStr on a whole number gives its plain digits, so a 500 millisecond delay is stored
            ' as "500".
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DelayInUserSearch, CStr(glngUserSearchTimeDelayInMilliSeconds))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FilterTimeOutSetting, CStr(glintFilterTimeout))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByLoginID, CStr(gblnSearchByLoginId))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByFirstName, CStr(gblnSearchByFirstName))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByLastName, CStr(gblnSearchByLastName))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxCacheUserCollectionCount, CStr(glngMaxUserCollCount))
            ' Both rates are stored through CStr, so a reader has to parse them back into the
            ' numeric type of the globals.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ImpVolIntrestRate, CStr(gintIntrestRate))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ImpVolDividentRate, CStr(gintDividentRate))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAdd.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DoNotCloseMWonLock, gblnDoNotCloseMWonLock.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SaveWindowLocationAndState, gblnSaveWindowLocationAndState.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetBlankBackOfficeId, gblnSetBlankBankOfficeId.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetSingleLineFontColourOnly, gblnSetSingleLineFontonly.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowExchangeMesages, gblnShowExchangeMesages.ToString())
            ' Convert.ToString returns an empty string when the font object is Nothing, so this
            ' line cannot throw. The next line calls ToString on the object directly and raises a
            ' NullReferenceException if that object is Nothing, which sends control to the Catch
            ' block.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedInteractiveMessageFont, Convert.ToString(gobjInteractiveMessageFont))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedIndicesFont, gobjIndicesFont.ToString())
            ' Calling ToString on a String returns the same text, but it throws when the string is
            ' Nothing. The plain string arguments such as the one on the report prefix line pass
            ' Nothing through instead.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString())
            ' The stored text for each colour object is exactly what its type's ToString returns.
            ' Changing how that type formats itself changes what gets saved for these four keys.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellFOREColor, gobjMBPSellForeColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripDefault, gblnTimeInStatusStripDefault.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackColor.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrade, gblnBeepOnTrade.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadTradesOnQuery, gblnDownloadAllTradesOnQuery.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RowSelectionChangeOnAR, gblnRowSelectionChangeOnAutoRefresh.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultOpenSearchPanelInBooks, gblnDefaultOpenSearchPanelInBooks.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnOrder, gblnBeepOnOrder.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FastOrderEntry, gblnShowFastOrderEntryPanel.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrigger, gblnBeepOnTrigger.ToString())
            ' These values come from members of form and settings classes rather than from
            ' g-prefixed globals, so the save reflects their state at the moment this runs.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, CStr(frmMultiLegMW.SHOW_HEADER))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTitleBar, CStr(frmMultiLegMW.SHOW_TITLE_BAR))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPConcise, CStr(frmMarketByPrice.ShowConciseMBP))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPHideGridLines, CStr(frmMarketByPrice.HideGridLines))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString())
            ' Passed without any ToString or CStr call, unlike ShowTradeTicker on the line above.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerSellColor, TradeTickerSettings.SellColor)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSymbolColor, CStr(MultiLegMW.MultiLegMW.ShowSymbolColor))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseColoredReports, CStr(gblnUSEColorReports))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ListViewColor, gstrListViewColor)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeOrderKeyBooks, CStr(gblnFreezeOrderKeyBooks))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeTradeKeyBooks, CStr(gblnFreezeTradeKeyBooks))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeNetPtnKeyBooks, CStr(gblnFreezeNetPotnBooks))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeKeyBooks, CStr(gblnFreezeBooks))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FocusMWfrmBks, CStr(gblnFocusMWfrmBks))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FilterTimeOutSetting, CStr(glintFilterTimeout))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ResizeMainWindow, CStr(gblnResizeMainWindow))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AutoShowExchangeTime, CStr(gblnAutoShowExchangeTime))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisableNetposRefreshOnMenuClk, CStr(gblnChkDisableNetposRefreshOnMenuClk))
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeyMap)
            ' The value is computed by the main form at save time. If gfrmMDIMain is Nothing the
            ' call throws, and the remaining keys in this list are not written.
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultIndices, gfrmMDIMain.GetIndicesByTag())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OpenWindowsInTab, gblnOpenInTab.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnReject, gblnBeepOnReject.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SixLakhSeriesAlert, gbln6LakhSeriesAlert.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ScripCode5LakhPrefix, gblnScripCode5LakhPrefix.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OADefFocusNo, gblnOADefFocusNo.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CloseOnSubmit, gblnCloseOnSubmit.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.EnableDPRCheck, gblnEnableDPRCheck.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AlwaysOpenAllInOrdEntry, gblnAlwaysOpenAllInOrdEntry.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AlwaysOpenAllInNetPos, gblnAlwaysOpenAllInNetPos.ToString())
            ' The glb-prefixed flags are converted with ToString in the same way as the gbln ones,
            ' so each is stored as "True" or "False".
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsOrdBkOwnOnF3, glbIsOrdBookOwnOnF3.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsTrdBkOwnOnF8, glbIsTrdBookOwnOnF8.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsDefProInAuction, glbDefProInAuction.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsDisableSymInOrdEntry, glbSymDisableInOrdEntry.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsOrderQtyBlnkOnOpen, glbOrderQtyBlnkOnOpen.ToString())
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AvgPrcDec, CStr(glnAvgPrcDec))

            ' The flag itself was already stored earlier in this list, so it persists even when
            ' window geometry is skipped here.
            If gblnSaveWindowLocationAndState Then
                ' Follows the same open-then-write order as the user settings: the table is opened
                ' for this user before the window data is saved.
                UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                ' The collection is read directly from GUI.FormDetails, so whatever sizes and
                ' positions it holds when this runs are the ones saved.
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)
            End If

            ' Reached only when no call above has thrown.
            Return True
        Catch ex As Exception
            ' A new StackTrace captures the callers of this function at the moment of handling.
            ' That adds the calling path to the exception text, which carries only the frames
            ' between the throw and this Catch.
            objStackTrace = New StackTrace()
            ' The log entry gets the full exception text plus the captured stack, so it holds both
            ' where the failure happened and who called the save.
            Infrastructure.Logger.WriteLog("Error in SaveUserSettings " & ex.ToString() & vbCrLf & objStackTrace.ToString())
            ' The message box shows only the captured stack, not ex.Message. MessageBox.Show is
            ' modal, so the calling thread waits here until the user dismisses it.
            MessageBox.Show("Some Thing Nasty Happened " & vbCrLf & " Stack Trace : - " & objStackTrace.ToString())
        End Try
        ' Only the Catch path reaches this line, because the Try block returns on both its guard
        ' and its success paths.
        Return False
    End Function

#End Region

#Region " REQUEST BOOK PARAMETER CLASS "

    Partial Public Class RequestBookFilterParameters

        ''' <summary>
        ''' Defaults to an empty string, as do the other auto-properties below, so an unset filter
        ''' reads as "" rather than Nothing.
        ''' </summary>
        Public Property RequestScreenID As String = ""

        ''' <summary>
        ''' Has no initializer, so Exchange returns Nothing until it is set, unlike the
        ''' auto-properties that start as "".
        ''' </summary>
        Private _exchange As String

        Public Property Exchange() As String
            Get
                Return _exchange
            End Get
            Set(ByVal value As String)
                ' "0" is stored as an empty string, so Exchange = "0" then reads back "". Any
                ' other value, such as "1", is kept unchanged. Nothing compares unequal to "0" and
                ' is stored as Nothing.
                If value = "0" Then
                    _exchange = ""
                Else
                    _exchange = value
                End If
            End Set
        End Property

        Private _Market As String
        Private _segment As String

        ''' <summary>
        ''' Every filter, including numeric-looking ones such as StrikePrice, Token and OrderNumber,
        ''' is held as a string. Callers must format these values themselves before setting them.
        ''' </summary>
        Public Property Symbol As String = ""
        Public Property Series As String = ""
        Public Property InstrumentType As String = ""
        Public Property ExpiryDate As String = ""
        Public Property StrikePrice As String = ""
        Public Property OptionType As String = ""
        Public Property Token As String = ""
        Public Property BuySellIndicator As String = ""
        Public Property SelectedBackOfficeID As String = ""
        Public Property AdminUsID As String = ""
        Public Property IntraDay As String = ""
        Public Property Group As String = ""
        Public Property BookType As String = ""
        Public Property Aggregate As String = ""
        Public Property Status As String = ""
        Public Property OrderNumber As String = ""
        Public Property TRNumber As String = ""
        ''' <summary>
        ''' StartTime and EndTime are plain strings, so nothing in this class checks their format or
        ''' their order.
        ''' </summary>
        Public Property StartTime As String = ""
        Public Property EndTime As String = ""
        Public Property BroughtForward As String = ""
        Public Property CarryForward As String = ""
        Public Property DaysPosition As String = ""
        Public Property ShowOnlyRejectedOrders As String = ""
        Public Property CompressionMode As String = ""

        Private mobjStringBuilder As New System.Text.StringBuilder

    End Class

#End Region

End Module
