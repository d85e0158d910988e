' Builds and controls a ribbon menu: the host calls the public methods to add link and open-window
' items, size the ribbon, apply a colour theme, and show or collapse named menu items and tabs
' according to login, exchange, market and member-type settings. Several visibility methods set
' the same elements, so the order of calls decides the result. EnableDisableMenusWhenNCDEXPresent
' makes four order-entry items visible, and EnableDisableMenusExchLimitMemTypeC collapses them, so
' the member-type C call has to come after it. ShowHideMTMBlockedUsers and ShowHideExchLimitMenu
' both write mntAdmin and tabAdmin. The theme handlers raise ApplyTheme_Clicked with an upper-case
' name that setTheme accepts when it is passed back.
Imports System.IO
Imports System.Security.Permissions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Interop
Imports System.Runtime.InteropServices
Imports System.Windows.Markup
Imports System.Resources
Imports Microsoft.Windows.Controls.Ribbon

Partial Public Class UserControl1
    Inherits UserControl


    Private Sub tabQuickAccess_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles tabAdmin.IsVisibleChanged
       
    End Sub
    ''' <summary>
    ''' Removes the menu item held in mobjappMenuItem from the ribbon group whose keyword appears in
    ''' the item's Name.
    ''' </summary>
    Private Sub Remove_OnClick(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' CType throws if the held object is not a RibbonMenuItem. A Nothing value passes through
        ' and is caught by the check below.
        Dim lobjAppMenuItem As RibbonMenuItem = CType(mobjappMenuItem, RibbonMenuItem)

        If lobjAppMenuItem Is Nothing Then
            Return
        End If

        ' The tests run in this order and the first match wins, and Contains is case-sensitive.
        ' For example, a name such as "QuickAccessView1" is removed only from rgQuickAccess,
        ' because that test comes before the View test.
        If (lobjAppMenuItem.Name.Contains("QuickAccess")) Then
            rgQuickAccess.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("File")) Then
            rgFile.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("View")) Then
            rgView.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("Admin")) Then
            rgAdmin.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("Tools")) Then
            rgTools.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("ATS")) Then
            rgAts.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("Employee")) Then
            rgEmployee.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("FundTrans")) Then
            rgFundTrans.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("OrderEntry")) Then
            rgOrderEntry.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("MarketReport")) Then
            rgMarketReport.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("MutualFund")) Then
            rgMutualFund.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("MarketAnalytics")) Then
            rgMarketAnalytics.Items.Remove(lobjAppMenuItem)
        ElseIf (lobjAppMenuItem.Name.Contains("MarketEye")) Then
            rgMarketEye.Items.Remove(lobjAppMenuItem)
        End If

        ' Only the local reference is cleared. The item itself has already been detached from its
        ' group above.
        lobjAppMenuItem = Nothing

        ' Runs after every non-Nothing item, including one whose name matched no group and so was
        ' removed from nothing.
        WriteQuickMenusInFile()

    End Sub


    ''' <summary>
    ''' Each call appends a new item, even when the same name was added before. There is no
    ''' duplicate check here, unlike AddOpenWindows.
    ''' </summary>
    Public Sub AddUsefullLinks(ByVal pstrLinkName As String, ByVal pstrLinkUrl As String)


        Dim myAppmenu As New RibbonApplicationMenuItem


        myAppmenu.Header = pstrLinkName

        myAppmenu.IsCheckable = True

        ' The URL travels in Tag, so the click handler can read it from the item without a
        ' separate lookup.
        myAppmenu.Tag = pstrLinkUrl

        Dim contextMenu As New RibbonContextMenu

        'Start: Creating menu item on the context menu
        Dim cmiRemove As New RibbonMenuItem
        cmiRemove.Name = "cmiRemove"
        cmiRemove.Header = "Remove"
        ' The Remove entry is built separately for every link, so each link's context menu has its
        ' own handler subscription.
        AddHandler cmiRemove.Click, AddressOf RemoveUsefulLinksbycontextmenu

        contextMenu.Items.Add(cmiRemove)

        'End: Creating menu item on the context menu
        myAppmenu.ContextMenu = contextMenu

        AddHandler myAppmenu.Click, AddressOf NewLink_onClicked

        AddHandler myAppmenu.GotFocus, AddressOf GotFocusLink

        mntUsefulLinks.Items.Add(myAppmenu)


    End Sub

    ''' <summary>
    ''' marraylist records window names already shown. A second call with the same pstrWindowName
    ''' returns before anything is added, even if the header differs.
    ''' </summary>
    Public Sub AddOpenWindows(ByVal pstrWindowName As String, ByVal pstrHeader As String)

        If (marraylist.Contains(pstrWindowName)) Then
            Return
        End If

        marraylist.Add(pstrWindowName)

        Dim myAppmenu As New RibbonApplicationMenuItem

        myAppmenu.Header = pstrHeader


        ' The window name also becomes the element Name, so it must be a valid WPF element name,
        ' or the assignment throws.
        myAppmenu.Name = pstrWindowName

        myAppmenu.IsCheckable = True

        myAppmenu.Tag = pstrWindowName

        ' Open-window entries get no context menu, so they cannot be removed by right-click the
        ' way links can.
        myAppmenu.ContextMenu = Nothing

        AddHandler myAppmenu.Click, AddressOf ActivateWindow_onClicked

        rAppMenu.Items.Add(myAppmenu)

    End Sub

    ''' <summary>
    ''' Worked example: with pintWidth 1000 and btnloutQ 25 wide, the ribbon and toolbar each become
    ''' 1080 and the label becomes 930 - 100 = 830. Before layout ActualWidth is 0, so the label
    ''' gets the full 930.
    ''' </summary>
    Public Sub setwidth(ByVal pintWidth As Integer)

        MyRibbon.Width = pintWidth + 80
        RQuickToolBar.Width = pintWidth + 80

        ' pintWidth has to exceed 70 plus four button widths. A negative result is rejected by
        ' WPF's Width property.
        lblHeader.Width = (pintWidth - 70) - (4 * btnloutQ.ActualWidth)

    End Sub

    Private Sub GreyTheme_onClicked()

        ' FindResource throws when the key is missing. TryCast yields Nothing when the resource is
        ' not a Style, which clears the ribbon style.
        Dim lsty As Style = TryCast(Me.FindResource("TemplateGray"), Style)
        MyRibbon.Style = lsty

        Dim lstyRibbon As Style = TryCast(Me.FindResource("TemplateRibbonGray"), Style)
        rAppMenu.Style = lstyRibbon

        lblHeader.Foreground = New SolidColorBrush(Colors.White)

        ' The raised name matches a value setTheme recognises, so a host can store it and restore
        ' the same look later.
        RaiseEvent ApplyTheme_Clicked("GREY")

    End Sub

    Private Sub AquaTheme_onClicked()

        Dim lsty As Style = TryCast(Me.FindResource("TemplateAqua"), Style)
        MyRibbon.Style = lsty

        Dim lstyRibbon As Style = TryCast(Me.FindResource("TemplateRibbonAqua"), Style)
        rAppMenu.Style = lstyRibbon

        lblHeader.Foreground = New SolidColorBrush(Colors.White)

        RaiseEvent ApplyTheme_Clicked("AQUA")

    End Sub

    Private Sub GreenTheme_onClicked()

        Dim lsty As Style = TryCast(Me.FindResource("TemplateGreen"), Style)
        MyRibbon.Style = lsty

        Dim lstyRibbon As Style = TryCast(Me.FindResource("TemplateRibbonGreen"), Style)
        rAppMenu.Style = lstyRibbon

        lblHeader.Foreground = New SolidColorBrush(Colors.White)

        RaiseEvent ApplyTheme_Clicked("GREEN")

    End Sub

    Private Sub StandardTheme_onClicked()

        ' Clearing Style returns both controls to their default look. The label turns black,
        ' presumably to stay readable on the default light background.
        MyRibbon.Style = Nothing
        rAppMenu.Style = Nothing
        lblHeader.Foreground = New SolidColorBrush(Colors.Black)

        RaiseEvent ApplyTheme_Clicked("STANDARD")

    End Sub

    ''' <summary>
    ''' Applies a theme without raising ApplyTheme_Clicked. Nothing or blank input changes nothing.
    ''' Matching ignores case, but only the emptiness test trims, so "green " falls to the Else
    ''' branch and gives the standard look.
    ''' </summary>
    Public Sub setTheme(ByVal pstrTheme As String)

        If Not (pstrTheme Is Nothing) AndAlso (pstrTheme.Trim.Length > 0) Then

            If (pstrTheme.ToUpper = "GREY") Then

                Dim lsty As Style = TryCast(Me.FindResource("TemplateGray"), Style)
                MyRibbon.Style = lsty

                Dim lstyRibbon As Style = TryCast(Me.FindResource("TemplateRibbonGray"), Style)
                rAppMenu.Style = lstyRibbon

                lblHeader.Foreground = New SolidColorBrush(Colors.White)

            ElseIf (pstrTheme.ToUpper = "GREEN") Then

                Dim lsty As Style = TryCast(Me.FindResource("TemplateGreen"), Style)
                MyRibbon.Style = lsty

                Dim lstyRibbon As Style = TryCast(Me.FindResource("TemplateRibbonGreen"), Style)
                rAppMenu.Style = lstyRibbon

                lblHeader.Foreground = New SolidColorBrush(Colors.White)

            ElseIf (pstrTheme.ToUpper = "AQUA") Then

                Dim lsty As Style = TryCast(Me.FindResource("TemplateAqua"), Style)
                MyRibbon.Style = lsty

                Dim lstyRibbon As Style = TryCast(Me.FindResource("TemplateRibbonAqua"), Style)
                rAppMenu.Style = lstyRibbon

                lblHeader.Foreground = New SolidColorBrush(Colors.White)

            Else

                MyRibbon.Style = Nothing
                rAppMenu.Style = Nothing
                lblHeader.Foreground = New SolidColorBrush(Colors.Black)

            End If
        End If
    End Sub

    Public Sub EnableDisableTouchline(ByVal lblUsingLocalMW As Boolean)

        If lblUsingLocalMW Then
            mntFileDownloadTouchLineScripts.Visibility = Windows.Visibility.Visible
        Else
            mntFileDownloadTouchLineScripts.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub

    Public Sub EnableDisableInstitutionalTrades(ByVal gstrExchLimitMemType As String)
        ' Nothing as the member type throws at Trim. Surrounding spaces and case are ignored, so "
        ' c" shows the item.
        If gstrExchLimitMemType.Trim.ToUpper = "T" OrElse gstrExchLimitMemType.Trim.ToUpper = "C" Then
            mntViewInstitutionalTrades.Visibility = Windows.Visibility.Visible
        Else
            mntViewInstitutionalTrades.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableZALRORO(ByVal gblnZALROROAll As Boolean, ByVal gblnZALROROSelf As Boolean)
        ' One flag set is enough to show the summary item. It is hidden only when both flags are
        ' False.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            mntViewZALROROSummary.Visibility = Windows.Visibility.Visible
        Else
            mntViewZALROROSummary.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

    Public Sub EnableDisableMenuBasedOnMemberType()
        ' Collapses unconditionally. No method shown here makes this item visible again.
        mntAdminDepositTransactions.Visibility = Windows.Visibility.Collapsed
    End Sub


    'Added for Admin Menu enabling disabling 
    Public Sub EnableDisableAdmin(ByVal isVisible As Boolean)
        ' Menu and tab are always switched together, so the two admin entry points never disagree
        ' after this call.
        If isVisible = True Then
            mntAdmin.Visibility = Windows.Visibility.Visible
            tabAdmin.Visibility = Windows.Visibility.Visible
        Else
            mntAdmin.Visibility = Windows.Visibility.Collapsed
            tabAdmin.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub

    Public Sub EnableDisableSLBNEWTRADEDWD(ByVal isVisible As Boolean)
        If isVisible = True Then
            mntViewNEWTRADEDWD.Visibility = Windows.Visibility.Visible
        Else
            mntViewNEWTRADEDWD.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Added for Employee Menu enabling disabling 
    Public Sub EnableDisableEmployee(ByVal isVisible As Boolean)
        If isVisible = True Then
            mntEmployee.Visibility = Windows.Visibility.Visible
            tabEmployee.Visibility = Windows.Visibility.Visible
        Else
            mntEmployee.Visibility = Windows.Visibility.Collapsed
            tabEmployee.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub

    ''' <summary>
    ''' One-way: nothing here restores these two items, so later calls cannot undo it.
    ''' </summary>
    Public Sub DisableMenusWhenIVRS()
        mntFileDownloadClientMaster.Visibility = Windows.Visibility.Collapsed
        mntATSAutoQuoteentry.Visibility = Windows.Visibility.Collapsed
    End Sub

    ''' <summary>
    ''' The settings object is passed ByRef but is only read, never reassigned.
    ''' </summary>
    Public Sub EnableDisableMenusWhenNCDEXPresent(ByRef gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS)

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) = True Then
            mntMarketEyeZALVITROAuction.Visibility = Windows.Visibility.Visible
        Else
            mntMarketEyeZALVITROAuction.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) = True Then
            mntMarketEyeNSEAuction.Visibility = Windows.Visibility.Visible
        Else
            mntMarketEyeNSEAuction.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) = True OrElse gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) = True Then

        End If

        ' The warehouse items need both the exchange and the commodities market to be valid.
        ' Either one alone hides them.
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) = True AndAlso _
            gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE) = True Then
            mntViewWareHouseDetails.Visibility = Windows.Visibility.Visible
        Else
            mntViewWareHouseDetails.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) = True AndAlso _
                gobjUtilityEMS.IsValidMarket(Constants.General.MKT_COMMODITIES_VALUE) = True Then
            mntViewNMCEWarehouse.Visibility = Windows.Visibility.Visible
        Else
            mntViewNMCEWarehouse.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) = True AndAlso _
            gobjUtilityEMS.IsValidMarket(Constants.General.MKT_CURRENCY_VALUE) = True Then
            mntViewSpotPrice.Visibility = Windows.Visibility.Visible
        Else
            mntViewSpotPrice.Visibility = Windows.Visibility.Collapsed
        End If

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) = True AndAlso _
                gobjUtilityEMS.IsValidMarket(Constants.General.MKT_DERIVATIVE_VALUE) = True Then

        End If


        'Visibility of Option Menu Item
        If gobjUtilityEMS.IsValidSegment(Constants.General.SGT_OPTIONS_VALUE) Then
            ' Exercise items follow the options segment only, whatever the exchange.
            mntOrderEntryExercise.Visibility = Windows.Visibility.Visible
            mntViewListExercise.Visibility = Windows.Visibility.Visible
        Else
            mntOrderEntryExercise.Visibility = Windows.Visibility.Collapsed
            mntViewListExercise.Visibility = Windows.Visibility.Collapsed
        End If

        ' These four items are forced visible on every call. A member-type C session must call
        ' EnableDisableMenusExchLimitMemTypeC afterwards, or they stay shown.
        mntOrderEntryBuy.Visibility = Windows.Visibility.Visible
        mntOrderEntrySell.Visibility = Windows.Visibility.Visible
        mntOrderEntryBuyDerivatives.Visibility = Windows.Visibility.Visible
        mntOrderEntrySellDerivatives.Visibility = Windows.Visibility.Visible

    End Sub

    Public Sub EnableDisableMenusExchLimitMemTypeC()

        '28 Apr Member C--->OrderEntry---->Batch Order Entry
        mntOrderEntryBatch.Visibility = Windows.Visibility.Collapsed
        ' Also collapses the batch entry, which EnableDisableMenusWhenNCDEXPresent never restores.
        mntOrderEntryBuy.Visibility = Windows.Visibility.Collapsed
        mntOrderEntrySell.Visibility = Windows.Visibility.Collapsed
        mntOrderEntryBuyDerivatives.Visibility = Windows.Visibility.Collapsed
        mntOrderEntrySellDerivatives.Visibility = Windows.Visibility.Collapsed
    End Sub

    Public Sub RuntimeNamingOfMenus(ByRef gobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS)
        ' Headers come from the exchange display string plus " Auctions", so they follow whatever
        ' GetExchangeString returns at call time.
        mntMarketEyeZALVITROAuction.Header = gobjUtilityEMS.GetExchangeString(Constants.General.EX_ZALVITRO_VALUE) & " Auctions"
        mntMarketEyeNSEAuction.Header = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NSE_VALUE) & " Auctions"
    End Sub

    Public Sub EnableDisableSetting(ByVal gblnProfiles As Boolean, ByVal gblnRolesAndActions As Boolean)
        If gblnProfiles Then
            mntAdminProfiles.Visibility = Windows.Visibility.Visible
        Else
            mntAdminProfiles.Visibility = Windows.Visibility.Collapsed
        End If

        If gblnRolesAndActions Then
            mntAdminRolesAndActions.Visibility = Windows.Visibility.Visible
            mntAdminRolesAndUsers.Visibility = Windows.Visibility.Visible
        Else
            ' When the roles flag is False, administrators are skipped, so their two role items
            ' keep whatever visibility they already had.
            If Not (Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR) Then
                mntAdminRolesAndActions.Visibility = Windows.Visibility.Collapsed
                mntAdminRolesAndUsers.Visibility = Windows.Visibility.Collapsed
            End If
        End If
    End Sub

    Public Sub ShowHideMTMBlockedUsers(ByVal pblnHasSubUsers As Boolean, ByVal gblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal gobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)

        'To enable MTM Admin
        If gblnIS_USE = True Then
            ' Inside this block mntAdmin and tabAdmin can only be turned on, never off.
            If UCase(gstrExchLimitMemType) <> "C" Then
                If pblnHasSubUsers Then
                    mntAdmin.Visibility = System.Windows.Visibility.Visible
                    tabAdmin.Visibility = System.Windows.Visibility.Visible
                    mntViewMTMUser.Visibility = System.Windows.Visibility.Visible
                Else
                    mntViewMTMUser.Visibility = System.Windows.Visibility.Collapsed
                End If

            Else
                mntViewMTMUser.Visibility = System.Windows.Visibility.Collapsed
            End If
        Else
            mntViewMTMUser.Visibility = System.Windows.Visibility.Collapsed
        End If
        ' Example: member type "T", trade code "45" and login "T45" match here, so the admin menu
        ' and tab are shown. This comparison is case-sensitive, unlike the one in
        ' ShowHideExchLimitMenu.
        If ((gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR)) OrElse (gobjUtilityLoginDetails.UserLoginId = (gstrExchLimitMemType & gstrExchLimitTrdCd)) Then
            mntAdmin.Visibility = System.Windows.Visibility.Visible
            tabAdmin.Visibility = System.Windows.Visibility.Visible

        ElseIf gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
            mntAdmin.Visibility = System.Windows.Visibility.Collapsed
            tabAdmin.Visibility = System.Windows.Visibility.Collapsed
        End If

        ' This final check always decides the MTM user item, overriding whatever the earlier
        ' branches set for it.
        If (gobjUtilityLoginDetails.MTMAdmin = "Y") Then
            mntViewMTMUser.Visibility = System.Windows.Visibility.Visible
        Else
            mntViewMTMUser.Visibility = System.Windows.Visibility.Collapsed
        End If

    End Sub

    Public Sub ShowHideExchLimitMenu(ByVal pblnDynamicmenu As Boolean, ByVal pblnShowExchLimit As Boolean, ByVal pblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal pobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)

        ' Nothing in the limit section changes unless IS_USE is True and the dynamic-menu flag is
        ' False.
        If pblnIS_USE Then
            If Not pblnDynamicmenu Then
                Dim lstrTradeCode As String
                lstrTradeCode = gstrExchLimitMemType & gstrExchLimitTrdCd

                If Not pblnShowExchLimit Then
                    mntAdminExchangeLimit.Visibility = System.Windows.Visibility.Collapsed
                Else
                    If (UCase(gstrExchLimitMemType) = "C") Then
                        ' For member type C every admin item is collapsed first, then only
                        ' messages, limit and reports are shown again. Items(i) is accessed
                        ' late-bound, so each item must expose Visibility.
                        For intIndex As Integer = 0 To mntAdmin.Items.Count - 1
                            mntAdmin.Items(intIndex).Visibility = System.Windows.Visibility.Collapsed
                        Next
                        mntAdminSendMessages.Visibility = System.Windows.Visibility.Visible
                        mntAdmin.Visibility = System.Windows.Visibility.Visible
                        tabAdmin.Visibility = System.Windows.Visibility.Visible

                        mntAdminExchangeLimit.Visibility = System.Windows.Visibility.Visible
                        mntAdminExchangeLimit.Header = "Clearing Member Limit"

                        mntAdminExchangeReports.Visibility = System.Windows.Visibility.Visible

                    ElseIf ((UCase(gstrExchLimitMemType) = "N") OrElse (gstrExchLimitMemType.Length = 0)) AndAlso (pobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd) Then

                    ElseIf UCase(gstrExchLimitMemType) = "T" AndAlso UCase(pobjUtilityLoginDetails.UserLoginId) = UCase(lstrTradeCode) Then

                        mntAdmin.Visibility = System.Windows.Visibility.Visible
                        tabAdmin.Visibility = System.Windows.Visibility.Visible
                        mntAdminExchangeLimit.Visibility = System.Windows.Visibility.Visible
                        mntAdminExchangeLimit.Header = "Trading Member Limit"

                        'NetPosition Report
                        mntAdminExchangeReports.Visibility = System.Windows.Visibility.Visible
                    Else
                        ' Collapses both limit and reports, but mntAdmin and tabAdmin keep their
                        ' current state.
                        mntAdminExchangeLimit.Visibility = System.Windows.Visibility.Collapsed
                        mntAdminExchangeReports.Visibility = System.Windows.Visibility.Collapsed
                    End If
                End If


            End If
        End If

        If pobjUtilityLoginDetails IsNot Nothing AndAlso (pobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse pobjUtilityLoginDetails.HasSubUsers = True) Then
        End If

        ' The focus steps run on every call, whatever the flags.
        Me.Focusable = True
        Me.Focus()

        'Added for WPF text hover is not featuring 
        MyRibbon.Focus()
        rgQuickAccess.Focusable = True
        rgQuickAccess.Focus()
        Me.Focusable = True

        If (rgQuickAccess.Items.Count > 0) Then
            ' If it succeeds, this last Focus decides where keyboard focus ends up, replacing the
            ' earlier requests. CType throws if the first quick-access item is not a Control.
            CType(rgQuickAccess.Items(0), Control).Focus()
        End If

    End Sub
End Class
