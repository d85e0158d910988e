' Loads the user-settings form by filling its combo boxes, reading the saved order settings for
' the key built from three empty parts, then copying many global preference variables into the
' form's check boxes, text boxes, color labels and font labels. The order settings array is cached
' in mstrOrdSettingsMap under that key, and a blank array takes its place when nothing usable is
' stored. DoModifyFlag is held False while the fill routines and PopulateDefaultData run, and set
' True after each. Global settings are loaded before any control reads them. Click and key-press
' handlers are attached near the end, and mblnLoadComplete is set True only as the last step
' before layout resumes.
Imports System.IO
Imports System.Windows.Forms

Imports GUI.CtrlOrderEntryParams
Imports Constants
Imports System.Web
Imports Utilities

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Form Events"

    ''' <summary>
    ''' The whole body runs between SuspendLayout and ResumeLayout, so an exception part way through
    ''' leaves layout suspended and mblnLoadComplete still False.
    ''' </summary>
    Private Sub frmUserSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()

        ' Clearing first means the combo ends up holding exactly the enum's names, even if it
        ' already had items.
        cbokeymapping.Items.Clear()

        Dim objItem As String
        Dim arrKeyMaaping As Array = [Enum].GetNames(GetType(Constants.General.KeyMaaping))

        For Each objItem In arrKeyMaaping
            cbokeymapping.Items.Add(objItem)
        Next

        InitializeMWColorSettings_OnLoad()

        ' Removing the tab page leaves its controls on the form but unreachable by the user, yet
        ' the arbitrage price, volume and value controls are still filled below.
        tabUserSettings.TabPages.Remove(tapArbitrage)
        ' IS_OpenedForMWColorSettings picks the first tab shown: the market-watch color page when
        ' True, the order settings page otherwise.
        If IS_OpenedForMWColorSettings = False Then
            tabUserSettings.SelectedTab = tapOrderSettings
        Else
            tabUserSettings.SelectedTab = tapMWColorSettings
        End If

        Update()
        ctlConnectionSettings.InitializeConnectionParametes(True)
        lblArbitrageOrderFixedOrder.Visible = False
        mstrOrdSettingsMap = New Hashtable

        mstrOrdSettingsMap.Clear()
        modMDI.gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        ' ALL_STR is inserted after the exchanges are filled, so index 0 selects it rather than a
        ' real exchange; the market combo gets the same treatment.
        cboExchange.Items.Insert(0, ALL_STR)
        cboExchange.SelectedIndex = 0

        PopulateMarkets()
        cboMarket.Items.Insert(0, ALL_STR)
        cboMarket.SelectedIndex = 0
        FillTransactionCombo()
        cboTransCode.SelectedIndex = 0
        Dim mstrKey As String = GetMktSegKey("", "", "")
        mblstrOrdSettings = UserSettings.GetOrderSettingsBasedOnKey(mstrKey)
        ' The blank fallback is used in three cases: nothing is stored; the key is empty and at
        ' most one element came back; or the length differs from OrdSettingParams.Length. For
        ' example, a stored array of 30 entries against 31 parameters is discarded. The plain And
        ' is reached only when the first test failed, so the array is not Nothing there.
        If mblstrOrdSettings Is Nothing OrElse (mblstrOrdSettings.Length <= 1 AndAlso mstrKey = "") OrElse (mblstrOrdSettings IsNot Nothing And mblstrOrdSettings.Length <> Constants.General.OrdSettingParams.Length) Then
            ' The placeholder literal holds 31 single-space strings.
            mblstrOrdSettings = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ",
                                 " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
        End If

        ' The map was created a few lines above, so Add cannot meet an existing key here.
        mstrOrdSettingsMap.Add(mstrKey, mblstrOrdSettings)

        ' The flag is cleared while the combos and order-entry controls are filled from the cached
        ' settings, then restored; the same bracket appears around PopulateDefaultData.
        DoModifyFlag = False
        FillProCliCombo()
        FillProductTypeCombo()
        FillOrderTypeCombo()
        FillValidity()
        FillOrderEntryControls()
        DoModifyFlag = True

        ' The back-office control receives login details only when they exist; otherwise it keeps
        ' whatever it already holds.
        If gobjBusinessLogic.LoginDetails IsNot Nothing Then
            cboBackOfficeIdctl.LoginDetails = gobjBusinessLogic.LoginDetails
        End If


        gobjUtilityEMS.FillExchangeCombo(cboDefaultExchnage, False)
        FillArbitrageOrderPrice(cboArbitrageOrderPrice)
        FillArbitrageOrderVolume(cboArbitrageOrderVolume)
        ' The globals read by the check boxes below are loaded here, from SQL when gblnZALROROAll or
        ' gblnZALROROSelf is True. This call must stay ahead of them.
        If (gblnZALROROAll = True) OrElse (gblnZALROROSelf = True) Then
            GetGlobalSettingsSQL()
        Else
            GetGlobalSettings()
        End If

        ' This box always starts unchecked, whatever the globals hold.
        chkAlwaysUseDefaultEx.Checked = False
        cboDefaultExchnage.Text = gstrDefaultExchange
        chkBeepOnTrade.Checked = gblnBeepOnTrade
        chkDownloadAllTradesOnQuery.Checked = gblnDownloadAllTradesOnQuery
        chkRowSelectionChangeOnAR.Checked = gblnRowSelectionChangeOnAutoRefresh
        chkDefaultOpenSearchpanelInBook.Checked = gblnDefaultOpenSearchPanelInBooks

        chkBeepOnTrigger.Checked = gblnBeepOnTrigger
        chkBbeepOnOrder.Checked = gblnBeepOnOrder
        chkFastOrderEntry.Checked = gblnShowFastOrderEntryPanel
        chkBeepOnReject.Checked = gblnBeepOnReject
        chkEnableDPRCheck.Checked = gblnEnableDPRCheck
        chk6LakhSeriesAlert.Checked = gbln6LakhSeriesAlert
        chkAlwaysOpenAllInOrdEntry.Checked = gblnAlwaysOpenAllInOrdEntry
        chkAlwaysOpenAllInNetPos.Checked = gblnAlwaysOpenAllInNetPos
        chkScripCode5LakhPrefix.Checked = gblnScripCode5LakhPrefix

        ' Only the else branch checks the Yes radio explicitly; the True branch checks only No.
        If gblnOADefFocusNo = True Then
            radOADefFocusNo.Checked = True

        Else
            radOADefFocusNo.Checked = False
            radOADefFocusYES.Checked = True
            gblnOADefFocusNo = False

        End If
        chkCloseOnSubmit.Checked = gblnCloseOnSubmit
        chkIsOrdbkOwnOnF3.Checked = glbIsOrdBookOwnOnF3
        chkIsTrdbkOwnOnF8.Checked = glbIsTrdBookOwnOnF8
        chkOrderQtyBlnkOnOpen.Checked = glbOrderQtyBlnkOnOpen
        chkDisableSymInOrderEntry.Checked = glbSymDisableInOrdEntry
        chkDefaultProAuction.Checked = glbDefProInAuction

        ' The account prefix option is available only when the login has sub-users with at least
        ' one id. The box is then checked when the trimmed prefix is non-empty, so a prefix of "
        ' " unchecks it, disables the text box and clears it. Without sub-users, the check box
        ' itself is disabled.
        If gobjUtilityLoginDetails.HasSubUsers AndAlso (gobjUtilityLoginDetails.SubUserIds.Length > 0) Then

            If gstrRptAccountPrefix.Trim().Length > 0 Then
                chkAccountPrefix.Checked = True
                txtAccountPrefix.Enabled = True
                txtAccountPrefix.Text = gstrRptAccountPrefix
            Else
                chkAccountPrefix.Checked = False
                txtAccountPrefix.Enabled = False
                txtAccountPrefix.Text = ""
            End If
        Else

            chkAccountPrefix.Checked = False
            chkAccountPrefix.Enabled = False
        End If
        chkImprovePerformace.Checked = gblnUSEColorReports
        chkLockOrderBooks.Checked = gblnFreezeOrderKeyBooks
        chkLockTradeBooks.Checked = gblnFreezeTradeKeyBooks
        chkLockNetPtnBooks.Checked = gblnFreezeNetPotnBooks
        chkLockBooks.Checked = gblnFreezeBooks
        chkFocusMWfrmBks.Checked = gblnFocusMWfrmBks
        chkShowSquareOffButtons.Checked = gblnShowSquareOffInNetPosition
        chkShowCancelAllBottonInOrderBook.Checked = gblnShowCancelAllInOrderBook
        chkShowAdminPopUp.Checked = gblnShowAdminPopUp
        chkConfirmationPopups.Checked = gblnDisableConfirmationPopUp

        chkDoNotCloseMWonLock.Checked = gblnDoNotCloseMWonLock
        chkSaveWindowsLocationAndState.Checked = gblnSaveWindowLocationAndState
        chkShowDownloadScriptsWarningOnLogin.Checked = gblnShowDownloadScriptsWarningOnLogin
        chkBlankBackOfficeId.Checked = gblnSetBlankBankOfficeId
        chkRefreshBooksOnBroadcast.Checked = gblnRefreshBooksOnBroadcast
        chkRefreshMTM.Checked = gblnRefreshMTM
        chkOnlineMTM.Checked = gblnOnlineMTMPL
        ' Overrides the value set on the line above, so the online MTM box always shows unchecked
        ' on load.
        chkOnlineMTM.Checked = False
        ' This rewrites the global itself: floating indices stay on only when
        ' gblnIsFloatingIndicesVisible is also True; True and False gives False.
        If gblnFloatingIndices = True Then
            gblnFloatingIndices = gblnIsFloatingIndicesVisible
        End If

        chkFloatingIndices.Checked = gblnFloatingIndices
        chkShowAdminOrderTradeMessages.Checked = gblnShowAdminOrderTradeMessages
        chkSinglelinebroadcast.Checked = gblnShowSingleLineBroadCast
        chkSetfontcolouronly.Checked = gblnSetSingleLineFontonly
        ChkExchangeMessages.Checked = gblnShowExchangeMesages
        chkDisplaySelectedContractInAdd.Checked = gblnDisplaySelectedContractInAdd
        chkOpenInTab.Checked = gblnOpenInTab
        ' Copies the value into GUI.Constants so both globals agree after the form loads.
        GUI.Constants.gblnOpenInTab = gblnOpenInTab
        chkFixAddScripWindow.Checked = gblnIsFIXAddScrip
        chkShowOrderDetails.Checked = gblnShowOrderDetails
        cboArbitrageOrderPrice.Text = gstrArbitrageOrderPriceType
        cboArbitrageOrderVolume.Text = gstrArbitrageOrderVolumeType
        txtArbitrageOrderFixedVolumeValue.Text = gstrArbitrageOrderVolumeValue

        '/// below code for check/uncheck Download ClientMaster On Login//CHG-0803
        chkDownloadClientMaster.Checked = gblnDownloadClientMasterOnLogin

        chkShowMWTitleBar.Checked = frmMultiLegMW.SHOW_TITLE_BAR
        txtAvgPrcDec.Text = glnAvgPrcDec

        'Added To Show Button Back Color.
        chkShowButtonBackColor.Checked = gblnShowButtonBackColor
        chkShowTabBackColor.Checked = gblnShowTabBackColor
        'Added To Show Form Back Color.
        chkShowFormBackColor.Checked = gblnShowFormBackColor

        ' A TrackBar throws ArgumentOutOfRangeException when Value falls outside its Minimum to
        ' Maximum range, so the stored delay must fit the bar. The same delay is also pushed
        ' straight to MultiLegMW, so simply opening this form applies it there.
        trkScripSearchSpeed.Value = CInt(glngScripSearchTimeDelayInMilliSeconds)
        MultiLegMW.MultiLegMW.ScripSearchDuration = CInt(glngScripSearchTimeDelayInMilliSeconds)
        ' The user-search delay and the three search-by flags are written both to the form
        ' controls and to the shared login back-office control.
        tbUserSearchSpeed.Value = CInt(glngUserSearchTimeDelayInMilliSeconds)
        LoginBackOfficeIdControl.BackOffice.UserSearchDelay = CInt(glngUserSearchTimeDelayInMilliSeconds)
        LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId
        chkSearchOnLoginId.Checked = gblnSearchByLoginId
        LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName
        chkSearchOnFirstName.Checked = gblnSearchByFirstName
        LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName
        chkSearchOnLastName.Checked = gblnSearchByLastName
        chkMBPConsise.Checked = frmMarketByPrice.ShowConciseMBP
        chkHideGridLines.Checked = frmMarketByPrice.HideGridLines
        cmpChkDisableNetposRefreshOnMenuClk.Checked = gblnChkDisableNetposRefreshOnMenuClk

        ' Each color is stored as a string holding a packed ARGB integer and converted implicitly
        ' for FromArgb. A non-numeric string throws here. The labels show every stored color, fore
        ' colors included, as their BackColor.
        If gstrBUYConfirmMsgColor IsNot Nothing Then
            lblBuyConfirmMsgColor.BackColor = Color.FromArgb(gstrBUYConfirmMsgColor)
        End If
        If gstrSELLConfirmMsgColor IsNot Nothing Then
            lblSellConfirmMsgColor.BackColor = Color.FromArgb(gstrSELLConfirmMsgColor)
        End If
        If gstrBUYTradeMsgColor IsNot Nothing Then
            lblBuyTradeMsgColor.BackColor = Color.FromArgb(gstrBUYTradeMsgColor)
        End If
        If gstrSELLTradeMsgColor IsNot Nothing Then
            lblSellTradeMsgColor.BackColor = Color.FromArgb(gstrSELLTradeMsgColor)
        End If

        If gobjMBPBuyForeColor IsNot Nothing Then
            lblMBPBuy.BackColor = Color.FromArgb(gobjMBPBuyForeColor)
        End If
        If gobjMBPSellForeColor IsNot Nothing Then
            lblMBPSell.BackColor = Color.FromArgb(gobjMBPSellForeColor)
        End If
        If gobjMBPBuyBackColor IsNot Nothing Then
            lblMBPBuyBack.BackColor = Color.FromArgb(gobjMBPBuyBackColor)
        End If
        If gobjMBPSellBackColor IsNot Nothing Then
            lblMBPSellBack.BackColor = Color.FromArgb(gobjMBPSellBackColor)
        End If

        chkShowTradeTicker.Checked = TradeTickerSettings.ShowTradeTicker
        txtTickerNoOfPanels.Text = TradeTickerSettings.NoOfPanels
        ' Unlike the checks above, these test only for an empty string before converting.
        If TradeTickerSettings.BuyColor.Length <> 0 Then
            lblTickerBuyColor.BackColor = Color.FromArgb(TradeTickerSettings.BuyColor)
        End If
        If TradeTickerSettings.SellColor.Length <> 0 Then
            lblTickerSellColor.BackColor = Color.FromArgb(TradeTickerSettings.SellColor)
        End If
        ' Clicking either ticker color label goes to the same Color_Label_Click handler used by
        ' the other color labels attached further down.
        AddHandler lblTickerBuyColor.Click, AddressOf Color_Label_Click
        AddHandler lblTickerSellColor.Click, AddressOf Color_Label_Click

        chkShowSymbolColor.Checked = MultiLegMW.MultiLegMW.ShowSymbolColor

        ' A pending changefontstring replaces the global before parsing. The value must be
        ' "name,size,style" with exactly three parts.
        If (gobjInteractiveMessageFont IsNot Nothing) AndAlso (gobjInteractiveMessageFont <> "") Then
            If (changefontstring IsNot Nothing) Then
                gobjInteractiveMessageFont = changefontstring
            End If
            Dim arrFontString As String()
            arrFontString = gobjInteractiveMessageFont.Split(",")
            If arrFontString.Length = 3 Then
                Dim mystyle As System.Drawing.FontStyle
                mystyle = FontStyle.Regular

                ' The style number is a sum of Bold=1, Italic=2, Underline=4 and Strikeout=8, and
                ' each case adds the matching flags. For example, 5 gives Bold plus Underline
                ' (1+4). A value outside 1 to 15 leaves Regular, and a non-numeric value makes
                ' CInt throw. This block has no Try, unlike the two below.
                Dim intfontstyle As Integer = CInt(arrFontString(2))
                Select Case intfontstyle
                    Case 1
                        mystyle = mystyle + FontStyle.Bold
                    Case 2
                        mystyle = mystyle + FontStyle.Italic
                    Case 3
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Italic
                    Case 4
                        mystyle = mystyle + FontStyle.Underline
                    Case 5
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Underline
                    Case 6
                        mystyle = mystyle + FontStyle.Italic + FontStyle.Underline
                    Case 7
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Underline + FontStyle.Italic
                    Case 8
                        mystyle = mystyle + FontStyle.Strikeout
                    Case 9
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Strikeout
                    Case 10
                        mystyle = mystyle + FontStyle.Italic + FontStyle.Strikeout
                    Case 11
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Italic + FontStyle.Strikeout
                    Case 12
                        mystyle = mystyle + FontStyle.Strikeout + FontStyle.Underline
                    Case 13
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Strikeout + FontStyle.Underline
                    Case 14
                        mystyle = mystyle + FontStyle.Italic + FontStyle.Strikeout + FontStyle.Underline
                    Case 15
                        mystyle = mystyle + FontStyle.Bold + FontStyle.Italic + FontStyle.Strikeout + FontStyle.Underline
                End Select

                lblSETInteractiveFont.Font = New Font(arrFontString(0), CType(arrFontString(1), Single), mystyle)
            End If
        End If
        If ((gobjIndicesFont IsNot Nothing)) AndAlso (gobjIndicesFont <> "") Then

            Dim arrFontString As String()
            arrFontString = gobjIndicesFont.Split(",")
            If arrFontString.Length = 3 Then
                Dim mystyle As System.Drawing.FontStyle
                mystyle = FontStyle.Regular

                ' Only the single-flag values 1, 2, 4 and 8 are recognised, so a combined value
                ' such as 3 leaves the style Regular. The string is converted to a number for each
                ' comparison.
                If (arrFontString(2) = 1) Then
                    mystyle = mystyle + FontStyle.Bold
                ElseIf (arrFontString(2) = 2) Then
                    mystyle = mystyle + FontStyle.Italic
                ElseIf (arrFontString(2) = 4) Then
                    mystyle = mystyle + FontStyle.Underline
                ElseIf (arrFontString(2) = 8) Then
                    mystyle = mystyle + FontStyle.Strikeout
                End If

                ' Only the Font construction is inside the Try; if it throws, the label keeps its
                ' current font.
                Try
                    lblIndicesFontSelector.Font = New Font(arrFontString(0), CType(arrFontString(1), Single), mystyle)
                Catch ex As Exception
                    'NeglectedException: Possibly the string is not in proper format 
                End Try

            End If
        End If

        'Font and font preferences (Bold, Italic, etc...) for ListViewControl
        'And prefilling them from config file.
        If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
            ' Parsed the same way as the indices font: three comma-separated parts, with
            ' single-flag styles only.
            Dim arrFontString As String()
            arrFontString = gstrListViewColor.Split(",")
            If (arrFontString.Length = 3) Then
                Dim mystyle As System.Drawing.FontStyle
                mystyle = FontStyle.Regular

                If (arrFontString(2) = 1) Then
                    mystyle = mystyle + FontStyle.Bold
                ElseIf (arrFontString(2) = 2) Then
                    mystyle = mystyle + FontStyle.Italic
                ElseIf (arrFontString(2) = 4) Then
                    mystyle = mystyle + FontStyle.Underline
                ElseIf (arrFontString(2) = 8) Then
                    mystyle = mystyle + FontStyle.Strikeout
                End If
                Try
                    lblListViewFontSelector.Font = New Font(arrFontString(0), CType(arrFontString(1), Single), mystyle)
                Catch ex As Exception
                    'NeglectedException: Possibly the string is not in proper format 
                End Try
            End If
        End If

        chkDefaultColorForTime.Checked = gblnTimeInStatusStripDefault
        ' Time colors are applied only when the stored string is non-blank after trimming;
        ' otherwise the labels keep their designer colors.
        If gstrTimeInStatusStripForeColor IsNot Nothing AndAlso gstrTimeInStatusStripForeColor.Trim.Length > 0 Then
            lblTimeForeColor.BackColor = Color.FromArgb(gstrTimeInStatusStripForeColor)
        End If
        If gstrTimeInStatusStripBackColor IsNot Nothing AndAlso gstrTimeInStatusStripBackColor.Trim.Length > 0 Then
            lblTimeBackColor.BackColor = Color.FromArgb(gstrTimeInStatusStripBackColor)
        End If

        ' The color collection is filled before RefreshDisplay runs.
        FillColorInfoCollection()
        RefreshDisplay()

        chkResizeMainwindow.Checked = gblnResizeMainWindow
        ' GetName returns Nothing when the saved number matches no enum member, which leaves the
        ' combo text empty. For example, a stored value one past the last member shows nothing.
        cbokeymapping.Text = [Enum].GetName(GetType(Constants.General.KeyMaaping), CInt(gstrDefaultKeyMap))
        chkExchangeTime.Checked = gblnAutoShowExchangeTime
        txtUserCacheSize.Text = CStr(glngMaxUserCollCount)
        txtFilterTimeout.Text = CStr(glintFilterTimeout)
        txtIntrestRate.Text = CStr(gintIntrestRate)
        txtDividentRate.Text = CStr(gintDividentRate)

        AddHandler lblMBPBuy.Click, AddressOf Color_Label_Click
        AddHandler lblMBPSell.Click, AddressOf Color_Label_Click
        AddHandler lblMBPBuyBack.Click, AddressOf Color_Label_Click
        AddHandler lblMBPSellBack.Click, AddressOf Color_Label_Click

        AddHandler lblBuyConfirmMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblSellConfirmMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblBuyTradeMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblSellTradeMsgColor.Click, AddressOf Color_Label_Click
        AddHandler lblTimeForeColor.Click, AddressOf Color_Label_Click
        AddHandler lblTimeBackColor.Click, AddressOf Color_Label_Click

        ' Each listed text box shares the numeric key filter, while the average-price-decimals box
        ' below uses the decimal variant instead.
        AddHandler txtArbitrageOrderFixedVolumeValue.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMinOrderQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderValue.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTickerNoOfPanels.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDQPercentage.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPriceAlert.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTrigPriceAlert.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxOrderValue.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtFocusOnFrac.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtectionPrice.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtUserCacheSize.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtFilterTimeout.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtIntrestRate.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDividentRate.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAvgPrcDec.KeyPress, AddressOf UtilityKeyEvents.TextBox_Decimal_KeyPress

        ' The tooltip lists the group codes that trigger the prompt.
        ttpPromptTGrp.SetToolTip(chkPromptUserForTGroup, "Prompt on T,XC,XD,XT,TS,Z,ZP,MT,BE,SS,ST Group")

        DoModifyFlag = False
        ' Runs with the flag cleared, like the earlier fill block.
        PopulateDefaultData()
        DoModifyFlag = True

        ' Focus starts on the maximum order quantity box once everything is filled.
        txtMaxOrderQuantity.Select()

        ' Set only after every control has been filled, so code that checks this flag can tell
        ' loading from later user changes.
        mblnLoadComplete = True
        ResumeLayout()
    End Sub

#End Region

End Class
