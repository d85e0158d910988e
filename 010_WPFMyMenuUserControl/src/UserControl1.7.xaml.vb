' Turns ribbon menu clicks into public events: one small handler per menu entry raises its
' matching event, and the host that subscribes decides what happens. Beyond that relay, the class
' maintains two user-editable ribbon lists. In the useful-links menu, checked link items are
' removed and the links that remain are written out as "header|tag" lines through an event. In the
' quick-access group, a right-clicked application menu item can be copied in as a shorter ribbon
' item. The quick-access flow relies on shared state: the right-click handler records the source
' control in mobjappMenuItem, and AddToQuickAccess_Click uses it and then clears it.
' CreateContexMenu(path) has to run first, so that the shared Remove menu exists and pstrPath is
' set before WriteLinkToFile builds a path from it.
Imports Microsoft.Win32
Imports System.Resources
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Microsoft.Windows.Controls.Ribbon
Imports Utilities
Imports System.Windows.Automation.Peers
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Text
Imports Microsoft.Windows.Shell
Imports System.IO
Imports Infrastructure
Imports System.Windows.Threading
Imports System.Windows.Input
Imports Constants

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Click Events"
    ''' <summary>
    ''' Each handler in this region takes no arguments and only raises the event with the same stem.
    ''' Subscribers are told nothing about which control was clicked, so the event itself identifies
    ''' the menu entry.
    ''' </summary>
    Private Sub UserDeposit_onClicked()
        RaiseEvent UserDeposit_Clicked()
    End Sub
    Private Sub NewUserDeposit_onClicked()
        RaiseEvent NewUserDeposit_Clicked()
    End Sub
    Private Sub NewMarketWatch_onClicked()
        RaiseEvent NewMarketWatch_Clicked()
    End Sub
    Private Sub MultipleMarketWatch_onClicked()
        RaiseEvent MultipleMarketWatch_Clicked()
    End Sub
    Private Sub ManualQuoteEntry_onClicked()
        RaiseEvent ManualQuoteEntry_Clicked()
    End Sub

    Private Sub AutoOrderSlicing_onClicked()
        RaiseEvent AutoOrderSlicing_Clicked()
    End Sub
    Private Sub MyHome_onClicked()
        ' VB names are case-insensitive, so Myhome_Clicked binds to the same event declaration
        ' however its casing is written.
        RaiseEvent Myhome_Clicked()
    End Sub

    Private Sub RollBack_onClicked()
        RaiseEvent RollBack_Clicked()
    End Sub

    Private Sub UserLevel_onClicked()
        RaiseEvent UserLevel_Clicked()
    End Sub

    Private Sub UserGroupLevel_onClicked()
        RaiseEvent UserGroupLevel_Clicked()
    End Sub

    Private Sub SecurityLevel_onClicked()
        RaiseEvent SecurityLevel_Clicked()
    End Sub

    Private Sub TradingRights_onClicked()
        RaiseEvent TradingRights_Clicked()
    End Sub

    Private Sub MarketWatchTest_onClicked()
        RaiseEvent MarketWatchTest_Clicked()
    End Sub

    Private Sub ListLoginInfo_onClicked()
        RaiseEvent ListLoginInfo_Clicked()
    End Sub
    Private Sub UserPrefExch_onClicked()
        RaiseEvent UserPrefExch_Clicked()
    End Sub
    Private Sub SendMessages_onClicked()
        RaiseEvent SendMessages_Clicked()
    End Sub
    Private Sub MarginSummary_onClicked()
        RaiseEvent MarginSummary_Clicked()
    End Sub
    Private Sub TurnOverSummary_onClicked()
        RaiseEvent TurnOverSummary_Clicked()
    End Sub
    Private Sub LimitsSummary_onClicked()
        RaiseEvent LimitsSummary_Clicked()
    End Sub
    Private Sub UserExchangeIdentifier_onClicked()
        RaiseEvent UserExchangeIdentifier_Clicked()
    End Sub

    Private Sub EmployeeUsers_onClicked()
        RaiseEvent EmployeeUsers_Clicked()
    End Sub
    Private Sub RolesAndActions_onClicked()
        RaiseEvent RolesAndActions_Clicked()
    End Sub
    Private Sub RolesAndUsers_onClicked()
        RaiseEvent RolesAndUsers_Clicked()
    End Sub
    Private Sub DownloadBankTransaction_onClicked()
        RaiseEvent DownloadBankTransaction_Clicked()
    End Sub
    Private Sub Profiles_onClicked()
        RaiseEvent Profiles_Clicked()
    End Sub
    Private Sub MarkToMarket_onClicked()
        RaiseEvent MarkToMarket_Clicked()
    End Sub
    Private Sub DownloadDepositTransactions_onClicked()
        RaiseEvent DownloadDepositTransactions_Clicked()
    End Sub
    Private Sub DownloadUserPayoutTransaction_onClicked()
        RaiseEvent DownloadUserPayoutTransaction_Clicked()
    End Sub
    Private Sub AddDMATAccountNumber_onClicked()
        RaiseEvent AddDMATAccountNumber_Clicked()
    End Sub

    Private Sub AddUserBankDetails_onClicked()
        RaiseEvent AddUserBankDetails_Clicked()
    End Sub
    Private Sub CancelUnsentOrders_onClicked()
        RaiseEvent CancelUnsentOrders_Clicked()
    End Sub
    Private Sub SecurityGroupDetails_onClicked()
        RaiseEvent SecurityGroupDetails_Clicked()
    End Sub
    Private Sub UserAlertDetails_onClicked()
        RaiseEvent UserAlertDetails_Clicked()
    End Sub
    Private Sub Status_onClicked()
        RaiseEvent Status_Clicked()
    End Sub
    Private Sub AdminReport_onClicked()
        RaiseEvent AdminReport_Clicked()
    End Sub
    Private Sub UserConfigurations_onClicked()
        RaiseEvent UserConfigurations_Clicked()
    End Sub
    Private Sub ViewClientMasters_onClicked()
        RaiseEvent ViewClientMasters_Clicked()
    End Sub
    Private Sub ErrorRectification_onClicked()
        RaiseEvent ErrorRectification_Clicked()
    End Sub
    Private Sub MaintainBankAccount_onClicked()
        RaiseEvent MaintainBankAccount_Clicked()
    End Sub
    Private Sub MaintainDPAccount_onClicked()
        RaiseEvent MaintainDPAccount_Clicked()
    End Sub
    Private Sub DownloadDPRelease_onClicked()
        RaiseEvent DownloadDPRelease_Clicked()
    End Sub
    Private Sub DownloadPaymentRelease_onClicked()
        RaiseEvent DownloadPaymentRelease_Clicked()
    End Sub
    Private Sub Employee_onClicked()
        RaiseEvent Employee_Clicked()
    End Sub
    Private Sub Tools_onClicked()
        RaiseEvent Tools_Clicked()
    End Sub
    Private Sub TransferFunds_onClicked()
        RaiseEvent TransferFunds_Clicked()
    End Sub
    Private Sub FontColorSetting_onClicked()
        RaiseEvent FontColorSetting_Clicked()
    End Sub
    Private Sub Charts_onClicked()
        RaiseEvent Charts_Clicked()
    End Sub
    Private Sub NewsPlus_onClicked()
        RaiseEvent NewsPlus_Clicked()
    End Sub
    Private Sub ZALVITROCharts_onClicked()
        RaiseEvent ZALVITROCharts_Clicked()
    End Sub
    Private Sub Chat_onClicked()
        RaiseEvent Chat_Clicked()
    End Sub
    Private Sub SetParameters_onClicked()
        RaiseEvent SetParameters_Clicked()
    End Sub
    Private Sub OpenKeyMap_onClicked()
        RaiseEvent OpenKeyMap_Clicked()
    End Sub
    Private Sub ChangeTransactionPassword_onClicked()
        RaiseEvent ChangeTransactionPassword_Clicked()
    End Sub
    Private Sub ContractMarginFile_onClicked()
        RaiseEvent ContractMarginFile_Clicked()
    End Sub
    Private Sub Settings_onClicked()
        RaiseEvent Settings_Clicked()
    End Sub
    Private Sub DefaultExchange_onClicked()
        RaiseEvent DefaultExchange_Clicked()
    End Sub
    ''' <summary>
    ''' The exchange entries below each raise a separate event rather than passing an exchange
    ''' value, so a subscriber handles each exchange on its own.
    ''' </summary>
    Private Sub NSE_onClicked()
        RaiseEvent NSE_Clicked()
    End Sub
    Private Sub ZALVITRO_onClicked()
        RaiseEvent ZALVITRO_Clicked()
    End Sub
    Private Sub NCDEX_onClicked()
        RaiseEvent NCDEX_Clicked()
    End Sub
    Private Sub NMCE_onClicked()
        RaiseEvent NMCE_Clicked()
    End Sub
    Private Sub MCX_onClicked()
        RaiseEvent MCX_Clicked()
    End Sub
    Private Sub GBOT_onClicked()
        RaiseEvent GBOT_Clicked()
    End Sub

    Private Sub WindowsMDIChild_onClicked()
        RaiseEvent WindowsMDIChild_Clicked()
    End Sub
    Private Sub MyHistory_onClicked()
        RaiseEvent MyHistory_Clicked()
    End Sub
    Private Sub MyPortFolio_onClicked()
        RaiseEvent MyPortFolio_Clicked()
    End Sub
    Private Sub MyPayOut_onClicked()
        RaiseEvent MyPayOut_Clicked()
    End Sub
    Private Sub ELRANIXFunds_onClicked()
        RaiseEvent ELRANIXFunds_Clicked()
    End Sub
    Private Sub ELRANIXStocks_onClicked()
        RaiseEvent ELRANIXStocks_Clicked()
    End Sub
    Private Sub DownloadOrders_onClicked()
        RaiseEvent DownloadOrders_Clicked()
    End Sub
    Private Sub DownloadTrades_onClicked()
        RaiseEvent DownloadTrades_Clicked()
    End Sub
    Private Sub ChangePassword_onClicked()
        RaiseEvent ChangePassword_Clicked()
    End Sub
    Private Sub ChangeAuthenticationImage_onClicked()
        RaiseEvent ChangeAuthenticationImage_Clicked()
    End Sub

    Private Sub LockTerminal_onClicked()
        RaiseEvent LockTerminal_Clicked()
    End Sub
    Private Sub UserSettings_onClicked()
        RaiseEvent UserSettings_Clicked()
    End Sub
    Private Sub ExchangeStatus_onClicked()
        RaiseEvent ExchangeStatus_Clicked()
    End Sub
    Private Sub ZALROROSummary_onClicked()
        RaiseEvent ZALROROSummary_Clicked()
    End Sub
    Private Sub OtherServices_onClicked()
        RaiseEvent OtherServices_Clicked()
    End Sub
    Private Sub DownloadMasters_onClicked()
        RaiseEvent DownloadMasters_Clicked()
    End Sub
    Private Sub DownloadUpdates_onClicked()
        RaiseEvent DownloadUpdates_Clicked()
    End Sub
    Private Sub KeyMapping_onClicked()
        RaiseEvent KeyMapping_Clicked()
    End Sub
  
    Private Sub UsefullLinks_onClicked()
        RaiseEvent UsefullLinks_Clicked()
    End Sub
    Private Sub CorporateInformation_onClicked()
        RaiseEvent CorporateInformation_Clicked()
    End Sub
   
    Private Sub AddNewLink_onClicked()
        RaiseEvent AddNewLink_Clicked()
    End Sub
   
    Private Sub UserRiskPreferences_onClicked()
        RaiseEvent UserRiskPreferences_Clicked()
    End Sub
    ''' <summary>
    ''' For link settings
    ''' </summary>
    Private Sub RemoveSelectedLink_onClicked()
        ' Checked items are collected in a first pass and removed in a second. Removing them while
        ' indexing Items would shift later entries down and skip the entry right after each
        ' removal.
        Dim objMenuItems As New ArrayList
        ' Only separators are filtered out before the cast, so every other item in mntUsefulLinks
        ' must be a RibbonApplicationMenuItem. With an empty menu the upper bound is -1 and the
        ' loop body never runs.
        For infCtr As Int16 = 0 To CShort(mntUsefulLinks.Items.Count - 1)
            If Not mntUsefulLinks.Items(infCtr).GetType Is GetType(RibbonSeparator) Then
                ' Only checkable items count as links. Non-checkable items are never removed here
                ' and are never written out below.
                If CType(mntUsefulLinks.Items(infCtr), RibbonApplicationMenuItem).IsCheckable AndAlso CType(mntUsefulLinks.Items(infCtr), RibbonApplicationMenuItem).IsChecked Then
                    objMenuItems.Add(mntUsefulLinks.Items(infCtr))
                End If
            End If
        Next

        For infMCntr As Integer = 0 To objMenuItems.Count - 1
            ' Remove works by object reference, so each collected item is removed no matter where
            ' it now sits.
            mntUsefulLinks.Items.Remove(objMenuItems(infMCntr))
        Next
        ' The text is rebuilt from what is left, one "Header|Tag" line per checkable item, each
        ' ending in CRLF. For example, links A/u1 and B/u2 give "A|u1" CRLF "B|u2" CRLF. If no
        ' checkable item remains, the text has no lines.
        Dim objStbMenu As New StringBuilder
        For infX As Int16 = 0 To CShort(mntUsefulLinks.Items.Count - 1)
            If Not mntUsefulLinks.Items(infX).GetType Is GetType(RibbonSeparator) Then
                If CType(mntUsefulLinks.Items(infX), RibbonApplicationMenuItem).IsCheckable Then
                    objStbMenu.Append(CType(mntUsefulLinks.Items(infX), RibbonApplicationMenuItem).Header + "|" + CType(mntUsefulLinks.Items(infX), RibbonApplicationMenuItem).Tag)
                    objStbMenu.Append(vbCrLf)
                End If
            End If
        Next
        ' Subscribers receive the complete remaining list rather than the removed items, so they
        ' can replace their stored links with this text as a whole.
        RaiseEvent RemoveSelectedLink_Clicked(objStbMenu.ToString)
    End Sub
    ''' <summary>
    ''' Writes to pstrPath\struser\pstrFileName. pstrPath is only set by CreateContexMenu(path). A
    ''' CRLF is written before the content so that appended text starts on a new line. With
    ''' pblnAppendToFile False, the file is overwritten and begins with an empty line.
    ''' </summary>
    Public Sub WriteLinkToFile(ByVal pstrFileName As String, ByVal pstrFileContent As String, Optional ByVal pblnAppendToFile As Boolean = True)
        Dim c_objStreamWriter As StreamWriter = Nothing
        Try
            c_objStreamWriter = New StreamWriter(pstrPath & "\" & struser & "\" & pstrFileName, pblnAppendToFile)
            c_objStreamWriter.Write(vbCrLf)
            c_objStreamWriter.Write(pstrFileContent)
            c_objStreamWriter.Flush()
        Catch ex As Exception
            ' Failures such as a missing folder or denied access are logged and swallowed, so the
            ' caller never learns whether the write succeeded.
            Logger.WriteLog("Error in WriteLinkToFile" + ex.Message)
        Finally
            ' The writer is still Nothing if the constructor threw, and this check keeps Close
            ' from being called on it. If Write failed instead, the file is still closed here.
            If c_objStreamWriter IsNot Nothing Then
                c_objStreamWriter.Close()
                c_objStreamWriter = Nothing
            End If
        End Try
    End Sub
#Region "Window Menu Command"
    ''' <summary>
    ''' The window arrangement and layout commands are relays as well: tiling, cascading and layout
    ''' storage are all done by whoever handles these events.
    ''' </summary>
    Private Sub Window_onClicked()

        RaiseEvent Window_Clicked()
    End Sub
    Private Sub TileHorizontal_onClicked()

        RaiseEvent TileHorizontal_Clicked()
    End Sub
    Private Sub TileVertical_onClicked()

        RaiseEvent TileVertical_Clicked()
    End Sub
    Private Sub Cascade_onClicked()
        RaiseEvent Cascade_Clicked()
    End Sub
    Private Sub SaveLayout_onClicked()

        RaiseEvent SaveLayout_Clicked()
    End Sub
    Private Sub LoadLayout_onClicked()
        RaiseEvent LoadLayout_Clicked()
    End Sub
#End Region
#Region "Help Menu Command"
    Private Sub Help_onClicked()
        RaiseEvent Help_Clicked()
    End Sub
    Private Sub About_onClicked()
        RaiseEvent About_Clicked()
    End Sub
#End Region
#Region "Changes"
    Private Sub NewReleaseChanges_onClicked()
        RaiseEvent NewReleaseChanges_Clicked()
    End Sub
    Private Sub Feedback_onClicked()
        RaiseEvent Feedback_Clicked()
    End Sub

    Private Sub TellAFriend_onClicked()
        RaiseEvent TellAFriend_Clicked()
    End Sub
    Private Sub ReleaseNote_onClicked()
        RaiseEvent ReleaseNote_Clicked()
    End Sub
    Private Sub MyPaymentsBook_onClicked()
        RaiseEvent MyPaymentsBook_Clicked()
    End Sub
#End Region
#End Region


#Region "Function"
    Private Sub AddZALVITROCurrencyContract_onClicked()
        RaiseEvent AddZALVITROCurrencyContract_Clicked()
    End Sub
    Private Sub AddLimits_onClicked()
        RaiseEvent AddLimits_Clicked()
    End Sub

    Private Sub AddMCXContract_onClicked()
        RaiseEvent AddMCXContract_Clicked()
    End Sub
 
#End Region
#Region "Quick Access Code"
    ''' <summary>
    ''' Builds the Remove item inside the shared ContexMenuRemove, which AddToQuickAccess_Click
    ''' attaches to every quick-access item it creates. Each call appends one more Remove item to
    ''' that shared menu. It also stores the base folder used by WriteLinkToFile.
    ''' </summary>
    Public Sub CreateContexMenu(ByVal path As String)
        Dim objRibbonMenuItem As New RibbonMenuItem
        objRibbonMenuItem.Name = "cmiRemove"
        objRibbonMenuItem.Header = "Remove"
        AddHandler objRibbonMenuItem.Click, AddressOf Remove_OnClick
        ContexMenuRemove.Items.Add(objRibbonMenuItem)
        pstrPath = path
    End Sub

    ''' <summary>
    ''' Returns a new context menu with its own Remove item, wired to the same handler. Neither
    ''' pstrPath nor ContexMenuRemove is touched.
    ''' </summary>
    Public Function CreateContexMenu() As RibbonContextMenu
        Dim objRibbonContextMenu As New RibbonContextMenu
        Dim objRibbonMenuItem As New RibbonMenuItem
        objRibbonMenuItem.Name = "cmiRemove"
        objRibbonMenuItem.Header = "Remove"
        AddHandler objRibbonMenuItem.Click, AddressOf Remove_OnClick
        objRibbonContextMenu.Items.Add(objRibbonMenuItem)
        Return objRibbonContextMenu
    End Function

    Private Sub mntMyMarketWatch_MouseRightButtonUp(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Records the control that was right-clicked for AddToQuickAccess_Click to use.
        ' Quick-access copies are wired to this handler too, so right-clicking one of them records
        ' that copy.
        mobjappMenuItem = CType(sender, System.Windows.Controls.Control)
    End Sub
    Private Sub AddToQuickAccess_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim objappMenuItem As RibbonApplicationMenuItem
            ' If no item was recorded or it is not a RibbonApplicationMenuItem, this or the next
            ' line throws, and the Catch clears the state and shows the error without adding
            ' anything.
            objappMenuItem = DirectCast(mobjappMenuItem, RibbonApplicationMenuItem)
            ' The copy's name is derived from the source name. For example, "mntCharts" becomes
            ' "rmiChartsQuickAccess". That name is the key for the duplicate check further down.
            Dim strName As String = objappMenuItem.Name.Replace("mnt", "rmi")
            Dim objRibMenutItem As New RibbonMenuItem
            objRibMenutItem.Name = strName + "QuickAccess"
            ' Headers shorter than mintHeaderlength are kept whole; longer ones are cut to
            ' mintHeaderlength characters and then trimmed. For example, with a length of 10,
            ' "Market Watch Test" becomes "Market Wat". Because the trim comes after the cut, the
            ' result can be shorter than the limit.
            If objappMenuItem.Header.ToString.Length < mintHeaderlength Then
                objRibMenutItem.Header = objappMenuItem.Header.ToString().Trim
            Else
                objRibMenutItem.Header = objappMenuItem.Header.ToString().Substring(0, mintHeaderlength).Trim
            End If

            Dim uriSource As Uri
            Dim btnImg As BitmapImage
            ' The image path is derived by text replacement, so ".../charts.png" becomes
            ' ".../charts_new.png". The URI is parsed as absolute, so a relative image source
            ' throws here and is handled by the Catch.
            Dim imgOld As String = Convert.ToString(CType(objappMenuItem, RibbonMenuItem).ImageSource)
            Dim imgNew As String = imgOld.Replace(".png", "_new.png")
            uriSource = New Uri(imgNew, UriKind.Absolute)
            btnImg = New BitmapImage(uriSource)
            Dim img As Image = New Image()
            img.Source = btnImg
            objRibMenutItem.ImageSource = btnImg
            ' The copy shares the original's Command, so clicking it runs the same action as the
            ' menu entry it came from.
            objRibMenutItem.Command = objappMenuItem.Command
            ' Every copy points at the one shared ContexMenuRemove, so its Remove item serves
            ' every quick-access entry.
            objRibMenutItem.ContextMenu = ContexMenuRemove
            AddHandler objRibMenutItem.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp


            ' If an entry with the same derived name already exists, the recorded item is cleared
            ' and the method returns without adding anything or writing the file. Casting to
            ' Control throws for any group item that is not a Control, and that error ends in the
            ' Catch.
            For infCtr As Int32 = 0 To rgQuickAccess.Items.Count - 1
                Dim c As Object
                c = rgQuickAccess.Items.Item(infCtr)
                If CType(c, Control).Name.Trim = objRibMenutItem.Name.Trim Then
                    mobjappMenuItem = Nothing
                    Exit Sub
                End If
            Next
            ' The new entry is added first and then persisted. Clearing mobjappMenuItem afterwards
            ' means the next add needs a fresh right-click.
            rgQuickAccess.Items.Add(objRibMenutItem)
            WriteQuickMenusInFile()
            mobjappMenuItem = Nothing
        Catch ex As Exception
            ' Every failure shows its message to the user. If it was WriteQuickMenusInFile that
            ' threw, the entry has already been added to the group.
            mobjappMenuItem = Nothing
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region
End Class
