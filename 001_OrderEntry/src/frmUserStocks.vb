' Lists a client's stock holdings fetched from the server, draws them as nested doughnuts of
' quantity, profit and loss, and sells them. ListMargin fills ctlInheritedList, draws the charts
' and sends OPENMBP for each token. UpdateCMP then reprices matching rows from depth broadcasts
' until SendCloseMessage closes every opened key. The context menu sends market sells through
' SendSellOrder and SaveOrderCash, and their replies reach OrderResponseArrived; Square Off hands
' one order to the floating order window, and Square Off All posts every row to DpSquareOff.
' mintTotalQty, mdecProfit and mdecLoss carry chart totals into the tooltips.
Option Explicit On
Imports Microsoft.VisualBasic

Imports System.Configuration
Imports System.Windows.Forms.DataVisualization.Charting

Imports Utilities
Imports GUI
Imports CommonDialog
Imports Constants.UserConstants
Imports Constants.StockConstants
Imports Constants.FormConstants
Imports Constants.KeyConstants
Imports Constants.General

Imports Infrastructure
Imports KeyMaps.KeyMapConstants
Imports System.Text
Imports KeyMaps

Partial Public Class frmUserStocks
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private Enum Parameters
        ExchangeId
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' Slot positions for the holdings request. SetNameParameters and SetUserStockValues index
    ''' mstrNameParameters and mstrValueParameters by these, so a name and its value share a slot.
    ''' SIZE equals the number of members before it, 3.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId
        LoginId
        Symbol
        SIZE
    End Enum

    ''' <summary>
    ''' Six slots, indexed by UserStock. Only slots 0 to 2 are ever written, so slots 3 to 5 of the
    ''' name array stay Nothing, while SetUserStockValues blanks them to "" in the value array. Both
    ''' arrays go together to the listing request.
    ''' </summary>
    Private mstrNameParameters(5) As String
    Private mstrValueParameters(5) As String

    ''' <summary>
    ''' Rebuilt by every ListMargin as &lt;start-up path&gt;\&lt;login user
    ''' id&gt;\UserStock&lt;back-office text&gt;.txt. For example, user U1 with back-office text C9
    ''' gives ...\U1\UserStockC9.txt. ReadFileAndSetValues reads bought prices from this file.
    ''' </summary>
    Dim mstrFileName As String = String.Empty
    ''' <summary>
    ''' Created once in the constructor and passed to each order request in SaveOrderCash, so every
    ''' order reply comes back through OrderResponseArrived.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    ''' <summary>
    ''' Raised only by OrderResponseArrived, for a reply that is not a success. The second argument
    ''' is the text "1" or "2", worked out from that reply's message.
    ''' </summary>
    Public Event OrderSent(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)
    ''' <summary>
    ''' Sum of Net Available over the charted rows, reset by each CreateChart. The Qty tooltip
    ''' divides by it to give a slice's share.
    ''' </summary>
    Private mintTotalQty As Integer = 0
    ''' <summary>
    ''' Sum of positive P/L collected by CreateProfitChart, used as the divisor of the Level1
    ''' tooltip.
    ''' </summary>
    Private mdecProfit As Decimal = 0.0
    ''' <summary>
    ''' Sum of negative P/L collected by CreatelossChart, so it is zero or below. As divisor of the
    ''' Level2 tooltip, its sign cancels a slice's negative value.
    ''' </summary>
    Private mdecLoss As Decimal = 0.0
    ''' <summary>
    ''' Keys already sent in an OPENMBP message, so each key is opened once. SendCloseMessage sets
    ''' this to Nothing, and the next open recreates it empty.
    ''' </summary>
    Private mobjTokenColl_For_OPENMBP As System.Collections.ArrayList
    ''' <summary>
    ''' Every key opened since the last close. SendCloseMessage closes them all in one message, and
    ''' UpdateCMP ignores broadcasts whose key is not in here, including while it is Nothing after a
    ''' close.
    ''' </summary>
    Private mobjTotalTokenColl As System.Collections.ArrayList = New System.Collections.ArrayList
    ''' <summary>
    ''' Set by OpenMarketWatch, together with mobjSearchEventArg and mobjScripColl, when it builds
    ''' the "My Stocks" watch from the holdings.
    ''' </summary>
    Dim mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch by each PopulateScripColl. OpenMarketWatch goes on only when it holds
    ''' at least one security.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection


    Public Sub New()
        MyBase.New()

        InitializeComponent()

        mobjMessageArrivedDelegate = AddressOf OrderResponseArrived
    End Sub


    ''' <summary>
    ''' Escape is swallowed here, and F6 opens market-by-price depth for the selected scrip. Any
    ''' other key passes through unhandled.
    ''' </summary>
    Private Sub frmUserStocks_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        ElseIf e.KeyCode = Keys.F6 Then

            Dim strExchangeId As String
            Dim intRecCount As Integer = 0
            Dim intSelectedCount As Integer = ctlInheritedList.SelectedItems.Count
            Dim objListViewItem As System.Collections.IList = ctlInheritedList.SelectedItems
            Dim strToken As String = "0"
            ' GetColumnIndex gives a negative index when the column is absent, and the check below
            ' treats that the same as having no token.
            Dim intTokenIndex As Integer = ctlInheritedList.GetColumnIndex("TOKEN")

            ' Only the first selected row is used. With no selection or no TOKEN column the token
            ' stays "0", which goes to ZALVITRO.
            If intSelectedCount > 0 AndAlso intTokenIndex >= 0 Then

                strToken = objListViewItem(intRecCount).SubItems(intTokenIndex).Text

            End If

            ' A token below 500000 opens ZALVITRO depth; 500000 and above opens NSE depth.
            If Integer.Parse(strToken) < 500000 Then
                strExchangeId = "ZALVITRO"
            Else
                strExchangeId = "NSE"
            End If

            ' The combined-depth flag is forced True for the duration of this call and restored
            ' afterwards, so ShowMarketByPrice always runs with it True; when it was already True,
            ' it is left alone. An exception from the call leaves it True, because no Try restores
            ' it.
            If Not modMDI.gblnCombinedMBP Then
                modMDI.gblnCombinedMBP = True
                frmMDI.ShowMarketByPrice(modMDI.gobjUtilityEMS.GetExchangeId(strExchangeId), "1", strToken)

                modMDI.gblnCombinedMBP = False
            Else
                frmMDI.ShowMarketByPrice(modMDI.gobjUtilityEMS.GetExchangeId(strExchangeId), "1", strToken)
            End If

            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the chart threshold choices, reads the NowModel setting, prepares the list and its
    ''' sell menu, and fills the symbol combo. For a normal or NRI user on a form that is not a
    ''' multi-form owner, it also loads holdings at once.
    ''' </summary>
    Private Sub frmUserStocks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            lblHoldingsAsOn.Visible = False
            Me.cboThreshold.DropDownStyle = ComboBoxStyle.DropDownList

            ' Threshold choices are 0.1 to 1.0 in steps of 0.1 (indexes 0 to 9), then 2 to 100
            ' (indexes 10 to 108). Index 9 therefore selects 1.
            For i As Integer = 1 To 10
                cboThreshold.Items.Add(i / 10)
            Next
            For i As Integer = 2 To 100
                cboThreshold.Items.Add(i)
            Next

            cboThreshold.SelectedIndex = 9

            ' Handlers are attached only after the default index is set, so choosing that default
            ' fires no threshold update while no chart exists yet.
            AddHandler cboThreshold.SelectedIndexChanged, AddressOf cboThreshold_SelectedIndexChanged
            AddHandler chkshowProfitLoss.CheckedChanged, AddressOf chkshowProfitLoss_CheckedChanged
            ' A missing or non-Boolean NowModel setting throws into the Catch below, which logs
            ' and leaves both square-off buttons visible. A True value hides them.
            Dim objconfig As New AppSettingsReader
            Dim blnNowModel As Boolean = CType(objconfig.GetValue("NowModel", GetType(Boolean)), Boolean)
            If blnNowModel Then
                btnSquareOff.Visible = False
                btnSquareOffAll.Visible = False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while fetching the NowModel flag from the Config File." & ex.Message)
        End Try
        ' The header image is optional; without the file, the panel keeps its own background.
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            pnlSearch.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If


        ' ctlBackOffice gets the login details before any request reads its sub-user values.
        ctlBackOffice.LoginDetails = modMDI.gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_USER_STOCKS
        ctlInheritedList.ShowSelectColumns = True

        ' Checkboxes drive selling: the sell menu and the square-off button act on checked rows,
        ' while F6, GetOrderData and GetCurrentKeys read selected rows.
        ctlInheritedList.CheckBoxes = True

        ' Each of the two context entries sells the checked rows at market on its own exchange,
        ' through GetSelectedRecords.
        Dim objListViewItemBuyZALVITRO As System.Windows.Forms.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        objListViewItemBuyZALVITRO.Text = "Sell in ZALVITRO At Market"
        AddHandler objListViewItemBuyZALVITRO.Click, AddressOf ClickOnSellInZALVITRO

        Dim objListViewItemBuyNSE As System.Windows.Forms.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        objListViewItemBuyNSE.Text = "Sell in NSE At Market"
        AddHandler objListViewItemBuyNSE.Click, AddressOf ClickOnSellInNSE

        Me.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {objListViewItemBuyZALVITRO, objListViewItemBuyNSE})
        ' The symbols are filled first and the text blanked after. SetUserStockValues sends this
        ' combo's trimmed text as the Symbol value, so the first load goes out with an empty
        ' symbol.
        FillSymbolBasedOnExchange()
        Me.cboExchange.Text = ""
        ' Only a form that is not a multi-form owner, opened by a normal or NRI user, lists
        ' holdings on load. Others wait for Find or OpenDP.
        If Is_MultiFormOwner = False Then
            If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL Or gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI Then
                btnFind_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The ZALVITRO checkbox picks which exchange's equity symbols feed the symbol combo,
    ''' cboExchange. When the script utility is Nothing the combo keeps its current list, and errors
    ''' are only logged.
    ''' </summary>
    Private Sub FillSymbolBasedOnExchange()
        Try
            If Not modMDI.gobjUtilityScript Is Nothing Then
                If chkZalvitroSymbol.Checked Then
                    Me.cboExchange.DataSource = modMDI.gobjUtilityScript.GetScriptSymbols(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE))
                Else
                    Me.cboExchange.DataSource = modMDI.gobjUtilityScript.GetScriptSymbols(CInt(EX_NSE_VALUE), CInt(MKT_EQUITY_VALUE))
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While FillSymbolBasedOnExchange : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the list holds more than one item; with one item or none it returns without a
    ''' message. A blank first row counts as no holdings, and holdings with nothing checked prompt
    ''' the user instead of sending.
    ''' </summary>
    Private Sub ClickOnSellInZALVITRO(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If ctlInheritedList.Items.Count > 1 Then
                If Not ctlInheritedList.Items(0).Text = "" Then
                    If ctlInheritedList.CheckedItems.Count = 0 Then
                        CommonDialog.MyMessage.Show("Please select a Stock to Sell", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        Exit Sub
                    End If
                Else
                    CommonDialog.MyMessage.Show("There is no Stock to Sell", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
                ' GetSelectedRecords builds the orders from the checked rows.
                GetSelectedRecords(EX_ZALVITRO_VALUE)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While ClickOnSellInZALVITRO : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same checks as ClickOnSellInZALVITRO, but it passes the NSE exchange value to
    ''' GetSelectedRecords.
    ''' </summary>
    Private Sub ClickOnSellInNSE(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If ctlInheritedList.Items.Count > 1 Then
                If Not ctlInheritedList.Items(0).Text = "" Then
                    If ctlInheritedList.CheckedItems.Count = 0 Then
                        CommonDialog.MyMessage.Show("Please select a Stock to Sell", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        Exit Sub
                    End If
                Else
                    CommonDialog.MyMessage.Show("There is no Stock to Sell", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
                GetSelectedRecords(EX_NSE_VALUE)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While ClickOnSellInNSE : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one market sell per checked row (not per selected row) on the given exchange.
    ''' SendSellOrder catches its own errors, so a failed order still lets later rows go. Only an
    ''' error reading a row's cells, such as a missing column giving a negative index, ends the loop
    ''' in the Catch, and by then earlier rows are already sent.
    ''' </summary>
    Private Sub GetSelectedRecords(ByVal pintExchange As Integer)
        Try
            Dim intRecCount As Integer = 0
            Dim intSelectedCount As Integer = Me.ctlInheritedList.SelectedItems.Count
            Dim objListViewItem As System.Collections.IList = Me.ctlInheritedList.CheckedItems
            Dim intColumnIndexOfToken As Integer = Me.ctlInheritedList.GetColumnIndex("TOKEN")
            Dim intColumnIndexOfCMP As Integer = Me.ctlInheritedList.GetColumnIndex("CMP")
            Dim intColumnIndexOfNetAvailable As Integer = Me.ctlInheritedList.GetColumnIndex("NET AVAILABLE")
            Dim intColumnIndexOfUserId As Integer = Me.ctlInheritedList.GetColumnIndex("User")
            Dim strPrice As String
            Dim strToken As String
            Dim strVolume As String
            Dim strUserId As String

            For intRecCount = 0 To objListViewItem.Count - 1
                strToken = objListViewItem.Item(intRecCount).SubItems(intColumnIndexOfToken).Text
                ' A price of 0 makes this a market order. For ZALVITRO equity, GetValuesCash then fills
                ' the protection slot (38).
                strPrice = CStr(0)
                strVolume = objListViewItem.Item(intRecCount).SubItems(intColumnIndexOfNetAvailable).Text
                strUserId = objListViewItem.Item(intRecCount).SubItems(intColumnIndexOfUserId).Text
                ' One order goes out per checked row, for the row's full NET AVAILABLE quantity,
                ' under the row's User value as back-office id.
                SendSellOrder(strToken, CStr(pintExchange), MKT_EQUITY_VALUE, strVolume, strUserId, strPrice)
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in GetSelected Records " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Returns "user|volume" for the first selected row; for example, User C100 with NET AVAILABLE
    ''' 25 gives "C100|25". At least one row must be selected, because Item(0) is read unguarded.
    ''' The volume stays "1" only when the column index comes back as -999.
    ''' </summary>
    Public Function GetOrderData() As String

        Dim intSelectedCount As Integer = ctlInheritedList.SelectedItems.Count
        Dim objListViewItem As System.Collections.IList = ctlInheritedList.SelectedItems
        Dim strPrice As String = ""
        Dim strVolume As String = "1"
        Dim strExchangeId As String = EX_ZALVITRO_VALUE
        Dim intcolumnIndexOfUserId As Integer = ctlInheritedList.GetColumnIndex("User")
        Dim intcolumnIndexOfNetAvailable As Integer = ctlInheritedList.GetColumnIndex("NET AVAILABLE")
        Dim strUserId As String

        strUserId = objListViewItem.Item(0).SubItems(intcolumnIndexOfUserId).Text
        If intcolumnIndexOfNetAvailable <> -999 Then
            strVolume = objListViewItem.Item(0).SubItems(intcolumnIndexOfNetAvailable).Text
        End If

        strPrice = strUserId + "|" + strVolume
        Return strPrice


    End Function


    ''' <summary>
    ''' Returns "token^exchange^market" for the selected row, e.g. "12345^&lt;ZALVITRO id&gt;^&lt;equity
    ''' id&gt;". ZALVITRO wins when the ISIN is listed there, then NSE; the result is empty when neither
    ''' matches. The first lookup always uses the ZALVITRO exchange id.
    ''' </summary>
    Public Function GetCurrentKeys(Optional ByVal iIndex As Integer = 0) As String

        Dim intSelectedCount As Integer = ctlInheritedList.SelectedItems.Count
        Dim objListViewItem As System.Collections.IList = ctlInheritedList.SelectedItems
        Dim strPrice As String = ""
        Dim strSymbol As String
        Dim strToken As String = "0"
        Dim strExchangeId As String = EX_ZALVITRO_VALUE
        Dim intcolumnIndexOfToken As Integer = ctlInheritedList.GetColumnIndex("TOKEN")
        Dim intcolumnIndexOfSymbol As Integer = ctlInheritedList.GetColumnIndex("Stock Name")
        Dim Script As Utilities.SecurityBase
        Dim _ScripsZALVITRO As Utilities.SecurityBase
        Dim _ScripsNSE As Utilities.SecurityBase

        ' iIndex counts within the selected rows, so it must be below their number. With nothing
        ' selected, the token stays "0" and the symbol Nothing, and the lookups below still run
        ' with them.
        If intSelectedCount > 0 Then
            strToken = objListViewItem.Item(iIndex).SubItems(intcolumnIndexOfToken).Text
            strSymbol = objListViewItem.Item(iIndex).SubItems(intcolumnIndexOfSymbol).Text
        End If

        ' Only the ISIN from this first lookup is used afterwards. A token this lookup cannot
        ' resolve leaves the result empty, without trying NSE.
        Script = CType(modMDI.gobjBusinessLogic.ScriptDetails.GetScript(CInt(strExchangeId), CLng(strToken), Integer.Parse(MKT_EQUITY_VALUE)), Utilities.SecurityBase)

        If Not Script Is Nothing Then
            _ScripsZALVITRO = modMDI.gobjUtilityScript.GetSecurityWithISIN_No(EX_ZALVITRO_VALUE, Script.ISIN, strSymbol)
            If Not _ScripsZALVITRO Is Nothing Then
                strPrice = strToken & "^" & EX_ZALVITRO_VALUE & "^" & MKT_EQUITY_VALUE
            Else
                _ScripsNSE = modMDI.gobjUtilityScript.GetSecurityWithISIN_No(EX_NSE_VALUE, Script.ISIN, strSymbol)
                If Not _ScripsNSE Is Nothing Then
                    strPrice = strToken & "^" & EX_NSE_VALUE & "^" & MKT_EQUITY_VALUE
                End If

            End If

        End If

        Return strPrice


    End Function

    ''' <summary>
    ''' Builds a delivery sell order and passes it to SaveOrderCash. The row's user id fills both
    ''' UserId and BackOfficeId, and the logged-in user becomes AdminUsId; book and order type are
    ''' both regular lot, with EOTODY retention. Under either ZALRORO flag, the security comes from
    ''' the SQL script store with no quantity check. Otherwise the quantity must parse as an Integer
    ''' above zero; a zero quantity shows a message and sends nothing.
    ''' </summary>
    Private Sub SendSellOrder(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrVolume As String, ByVal pstrBackOfficeId As String, ByVal pstrPrice As String)
        Dim _objCashOrderInfo As OrderEntry.CashOrderInfo
        Dim objScript As Utilities.SecurityBase
        Try
            _objCashOrderInfo = New OrderEntry.CashOrderInfo
            _objCashOrderInfo.UserId = pstrBackOfficeId
            _objCashOrderInfo.BackOfficeId = pstrBackOfficeId
            _objCashOrderInfo.AdminUsId = gobjUtilityLoginDetails.UserId
            _objCashOrderInfo.BookType = ORDER_TYPE_RL_VALUE
            _objCashOrderInfo.OrderType = ORDER_TYPE_RL_VALUE
            _objCashOrderInfo.OrderRetentionStatus = EOTODY_VALUE
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                objScript = modMDI.gobjUtilitySQLScript.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))
            Else
                ' Integer.Parse rejects decimal or blank quantities. The exception reaches the
                ' Catch, which shows its message and sends nothing.
                Dim intVolume As Integer = Integer.Parse(pstrVolume)
                If intVolume > 0 Then
                    Dim lngToken As Long
                    Dim iExchangeId As Integer

                    lngToken = CLng(pstrToken)
                    ' The token's own exchange is decided by the 500000 split: ZALVITRO's scrip codes
                    ' run from 500000, so 500000 is ZALVITRO and 499999 NSE.
                    If lngToken >= 500000 Then
                        iExchangeId = Constants.General.EX_ZALVITRO_VALUE
                    Else
                        iExchangeId = Constants.General.EX_NSE_VALUE
                    End If
                    ' When the user sells on the other exchange, the security is fetched on its
                    ' own exchange and then matched by ISIN on the chosen one. This is how a ZALVITRO
                    ' token can be sold on NSE.
                    If pstrExchangeId <> CStr(iExchangeId) Then
                        ' If the fetch on the token's own exchange returns Nothing, reading its
                        ' ISIN throws and the Catch shows the exception text. A failed ISIN match
                        ' instead leaves objScript Nothing, which shows Security Not found.
                        Dim _scripZalvitro As Utilities.SecurityBase
                        _scripZalvitro = modMDI.gobjUtilityScript.GetScript(iExchangeId, CLng(pstrToken), Integer.Parse(pstrMarketId))
                        objScript = CType(modMDI.gobjUtilityScript.GetScripWithISINforUsrStock(CInt(pstrExchangeId), MKT_EQUITY_VALUE, _scripZalvitro.ISIN), Utilities.SecurityBase)
                    Else
                        objScript = modMDI.gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))
                    End If


                Else
                    CommonDialog.MyMessage.Show("Net Available Quantity is 0.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If

            End If

            If Not objScript Is Nothing Then
                _objCashOrderInfo.Exchange = pstrExchangeId
                _objCashOrderInfo.Market = pstrMarketId
                _objCashOrderInfo.Token = CLng(pstrToken)
                _objCashOrderInfo.Delivery = True
                _objCashOrderInfo.SecurityInfo = objScript
                _objCashOrderInfo.Price = pstrPrice
                _objCashOrderInfo.Volume = pstrVolume
                _objCashOrderInfo.BuySellIndicator = SELL_VALUE

                _objCashOrderInfo.Symbol = _objCashOrderInfo.SecurityInfo.Symbol
                _objCashOrderInfo.Series = _objCashOrderInfo.SecurityInfo.Series
                ' Token is first set from the row and then overwritten by the security's Id. An
                ' order switched to the other exchange therefore carries the matched security's
                ' id, not the row's token.
                _objCashOrderInfo.Token = _objCashOrderInfo.SecurityInfo.Id

                SaveOrderCash(_objCashOrderInfo)
            Else
                CommonDialog.MyMessage.Show("Security Not found.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one order. The names and values arrays are paired by index, and
    ''' gblnSendOrderOverInteractiveIP picks the route: the interactive server or the regular one.
    ''' Either way, the reply goes to OrderResponseArrived through mobjMessageArrivedDelegate.
    ''' </summary>
    Private Sub SaveOrderCash(ByVal pobjScriptInfo As OrderEntry.CashOrderInfo)
        Dim blnFysys As Boolean = False
        If ValidateOrderCash() Then
            If Not blnFysys Then
                If gblnSendOrderOverInteractiveIP = True Then
                    modMDI.GetDataFromInteractiveServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesCash, GetValuesCash(pobjScriptInfo), False, mobjMessageArrivedDelegate, False, "")
                Else
                    modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesCash, GetValuesCash(pobjScriptInfo), False, mobjMessageArrivedDelegate, False, "")
                End If
            End If
        End If
    End Sub

    Public Function ValidateOrderCash() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Field names for an order request, in 44 slots (0 to 43). Each index must match the value
    ''' GetValuesCash puts at the same index. Slots 19, 20, 27 to 30 and 32 carry empty names, and
    ''' slots 39 to 43 are never set, so they stay Nothing.
    ''' </summary>
    Public Function GetNamesCash() As String()
        Dim pstrNameParameters(43) As String

        pstrNameParameters(0) = Constants.OrderBean.f_Token
        pstrNameParameters(1) = Constants.OrderBean.f_NseToken
        pstrNameParameters(2) = Constants.OrderBean.f_ZalvitroToken
        pstrNameParameters(3) = Constants.OrderBean.f_Destination
        pstrNameParameters(4) = Constants.OrderBean.f_Market
        pstrNameParameters(5) = Constants.OrderBean.f_Symbol
        pstrNameParameters(6) = Constants.OrderBean.f_Series
        pstrNameParameters(7) = Constants.OrderBean.f_Volume
        pstrNameParameters(8) = Constants.OrderBean.f_Price
        pstrNameParameters(9) = Constants.OrderBean.f_TriggerPrice
        pstrNameParameters(10) = Constants.OrderBean.f_DisclosedVolume
        pstrNameParameters(11) = Constants.UserBean.f_BackOfficeId   '//this takes broker id
        pstrNameParameters(12) = Constants.OrderBean.f_Field3
        pstrNameParameters(13) = Constants.OrderBean.f_BuySellIndicator
        pstrNameParameters(14) = Constants.OrderBean.f_AlphaChar
        pstrNameParameters(15) = Constants.OrderBean.f_ActualApproverId
        pstrNameParameters(16) = Constants.OrderBean.f_VolumeRemaining
        pstrNameParameters(17) = Constants.OrderBean.f_DisclosedVolumeRemaining
        pstrNameParameters(18) = Constants.OrderBean.f_AdminUsId
        pstrNameParameters(21) = Constants.OrderBean.f_Status
        pstrNameParameters(22) = Constants.OrderBean.f_ProClientIndicator
        pstrNameParameters(23) = Constants.OrderBean.f_ParticipantType
        pstrNameParameters(24) = Constants.OrderBean.f_IntuitionalClient
        pstrNameParameters(25) = Constants.OrderBean.f_GoodTillDate
        pstrNameParameters(31) = Constants.OrderBean.f_BookType
        pstrNameParameters(35) = Constants.OrderBean.f_BlockDeal
        pstrNameParameters(36) = Constants.OrderBean.f_Reason

        ' Slot 26 is the immediate-or-cancel flag; GetValuesCash sends "1" or "0" from
        ' ImmediateOrCancel.
        pstrNameParameters(26) = Constants.OrderConstants.PARAMORDERIOC
        pstrNameParameters(27) = ""
        pstrNameParameters(28) = ""
        pstrNameParameters(29) = ""
        pstrNameParameters(32) = ""
        pstrNameParameters(30) = ""
        pstrNameParameters(19) = ""
        pstrNameParameters(20) = ""

        pstrNameParameters(33) = Constants.OrderBean.f_Segment
        pstrNameParameters(34) = Constants.OrderBean.f_Group

        ' Slot 37 is named by f_ApproverRemarks, yet GetValuesCash fills it with ExcelFlag. Slot
        ' 38, named by f_SolicitorPeriod, carries the protection value.
        pstrNameParameters(37) = Constants.OrderBean.f_ApproverRemarks
        pstrNameParameters(38) = Constants.OrderBean.f_SolicitorPeriod

        Return pstrNameParameters
    End Function

    ''' <summary>
    ''' Turns a CashOrderInfo into the value array that matches GetNamesCash slot for slot. The
    ''' exchange decides several slots: the token lands in the NSE or ZALVITRO token slot with "-1"
    ''' in the other, and NSE gets retention id "0". Only ZALVITRO sends a group, and only ZALVITRO
    ''' equity regular-lot market orders get a protection value in slot 38.
    ''' </summary>
    Public Function GetValuesCash(ByVal mobjCashOrderInfo As OrderEntry.CashOrderInfo) As String()
        Dim pstrValueParameters(43) As String
        ' Slot 0 is the security's Id on every exchange.
        pstrValueParameters(0) = CStr(mobjCashOrderInfo.SecurityInfo.Id)
        ' Example: a ZALVITRO order whose security token is 500325 gives slot 1 "-1" and slot 2
        ' "500325"; an NSE order swaps the two.
        If mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE Then
            pstrValueParameters(1) = "-1"
            pstrValueParameters(2) = CStr(mobjCashOrderInfo.SecurityInfo.Token)
        Else
            pstrValueParameters(1) = CStr(mobjCashOrderInfo.SecurityInfo.Token)
            pstrValueParameters(2) = "-1"
        End If
        pstrValueParameters(3) = CStr(mobjCashOrderInfo.ExchangeID)
        pstrValueParameters(4) = CStr(mobjCashOrderInfo.MarketID)
        ' The side is set to sell whatever BuySellIndicator holds.
        pstrValueParameters(13) = SELL_VALUE
        pstrValueParameters(5) = mobjCashOrderInfo.Symbol
        pstrValueParameters(6) = mobjCashOrderInfo.Series
        pstrValueParameters(7) = mobjCashOrderInfo.Volume
        pstrValueParameters(16) = mobjCashOrderInfo.VolumeRemaining
        pstrValueParameters(10) = mobjCashOrderInfo.DisclosedVolume
        pstrValueParameters(17) = mobjCashOrderInfo.DisclosedVolumeRemaining
        pstrValueParameters(8) = mobjCashOrderInfo.Price
        pstrValueParameters(9) = mobjCashOrderInfo.TriggerPrice
        pstrValueParameters(11) = mobjCashOrderInfo.BackOfficeId
        If mobjCashOrderInfo.BlockDeal Then
            pstrValueParameters(35) = YESNO_Y
        Else
            pstrValueParameters(35) = YESNO_N
        End If

        ' Slot 11 was filled at 452 and is replaced here by "BROKER", so this block must stay
        ' after that line. InstitutionalClient is read only for ZALVITRO because of AndAlso.
        If mobjCashOrderInfo.ProClientIndicator OrElse (mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjCashOrderInfo.InstitutionalClient.ToUpper = OWN.ToUpper) Then
            pstrValueParameters(11) = "BROKER"
            pstrValueParameters(22) = "2" ''This is client Business
        Else
            ' Example: an NSE order with ProClientIndicator False lands here whatever
            ' InstitutionalClient holds, and the back-office id stays in slot 11.
            pstrValueParameters(22) = "1" ''This is personal Business
        End If

        pstrValueParameters(24) = mobjCashOrderInfo.InstitutionalClient
        pstrValueParameters(23) = mobjCashOrderInfo.ParticipantCode
        ' SendSellOrder sets Delivery True, so its orders send Y in slot 12.
        If mobjCashOrderInfo.Delivery Then
            pstrValueParameters(12) = CStr(YESNO_Y)
        Else
            pstrValueParameters(12) = CStr(YESNO_N)
        End If
        pstrValueParameters(14) = mobjCashOrderInfo.AlphaChar
        pstrValueParameters(15) = mobjCashOrderInfo.ActualApproverId
        pstrValueParameters(18) = mobjCashOrderInfo.AdminUsId
        If mobjCashOrderInfo.BatchOrder Then
            pstrValueParameters(21) = "1" 'Order is a Split order
        Else
            pstrValueParameters(21) = ""
        End If

        ' Slot 25 is named by f_GoodTillDate. NSE sends "0" there; other exchanges send the id
        ' GetRetentionTypeId gives for the upper-cased OrderRetentionStatus.
        If mobjCashOrderInfo.ExchangeID = EX_NSE_VALUE Then
            pstrValueParameters(25) = CStr(0)
        Else
            pstrValueParameters(25) = OrderEntry.CashOrderEntry.GetRetentionTypeId(mobjCashOrderInfo.OrderRetentionStatus.ToUpper)
        End If
        ' The reason always ends with "^", so an empty Reason sends just "^".
        pstrValueParameters(36) = mobjCashOrderInfo.Reason + "^"
        If mobjCashOrderInfo.ImmediateOrCancel Then
            pstrValueParameters(26) = "1"
        Else
            pstrValueParameters(26) = "0"
        End If
        pstrValueParameters(27) = ""
        pstrValueParameters(28) = ""
        pstrValueParameters(29) = ""
        pstrValueParameters(30) = ""
        pstrValueParameters(32) = ""
        pstrValueParameters(19) = ""
        pstrValueParameters(20) = ""
        ' Book type goes as the id GetBookTypeId gives for BookType, not as BookType itself.
        pstrValueParameters(31) = OrderEntry.CashOrderEntry.GetBookTypeId(mobjCashOrderInfo.BookType)

        pstrValueParameters(33) = mobjCashOrderInfo.SegmentValue
        If mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE Then
            ' ZALVITRO orders need the security to be a ZALVITROSecurity so its Group can be read. NSE sends
            ' an empty group.
            pstrValueParameters(34) = CType(mobjCashOrderInfo.SecurityInfo, Utilities.ZALVITROSecurity).Group
        Else
            pstrValueParameters(34) = ""
        End If
        pstrValueParameters(37) = mobjCashOrderInfo.ExcelFlag
        ' Only a ZALVITRO equity regular-lot order with a blank or zero price gets a protection value.
        ' The blank test runs first so CDec never sees an empty price.
        If mobjCashOrderInfo.ExchangeID = EX_ZALVITRO_VALUE AndAlso mobjCashOrderInfo.MarketID = MKT_EQUITY_VALUE AndAlso (mobjCashOrderInfo.Price.Trim.Length = 0 OrElse CDec(mobjCashOrderInfo.Price) = 0) AndAlso mobjCashOrderInfo.OrderType = ORDER_TYPE_RL_VALUE Then
            ' The protection value is chosen in this order: the trigger price if any; else the
            ' security's default percentage, when its default order settings are on and the value
            ' is a positive number; else the global default, when positive; else blank. Each is
            ' scaled by 10^8, so a trigger price of 2.5 gives 250000000, stored as text in the
            ' array.
            If Not String.IsNullOrWhiteSpace(mobjCashOrderInfo.TriggerPrice) Then
                pstrValueParameters(38) = CDbl(mobjCashOrderInfo.TriggerPrice) * (10 ^ 8)
            ElseIf mobjCashOrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(mobjCashOrderInfo.SecurityInfo.defaultProtPer) AndAlso CDbl(mobjCashOrderInfo.SecurityInfo.defaultProtPer) > 0 Then
                pstrValueParameters(38) = CDbl(mobjCashOrderInfo.SecurityInfo.defaultProtPer) * (10 ^ 8)
            ElseIf glngDefaultProtectionPercentage > 0 Then
                pstrValueParameters(38) = CDbl(glngDefaultProtectionPercentage) * (10 ^ 8)
            Else
                pstrValueParameters(38) = ""
            End If
        Else
            pstrValueParameters(38) = ""
        End If

        Return pstrValueParameters
    End Function

    ''' <summary>
    ''' Only a reply whose first field is not the success flag raises OrderSent. The indicator is
    ''' "1" when the upper-cased message holds BUY, otherwise "2".
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim _objRecordHelper As RecordSplitter.RecordHelper
        _objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
        If _objRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
            ' Example: a reply message "buy order rejected" raises "1", and "Sell rejected" raises
            ' "2". The match ignores case.
            If _objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then

                RaiseEvent OrderSent(_objRecordHelper.getField(0, 1), CStr(1))
            Else
                RaiseEvent OrderSent(_objRecordHelper.getField(0, 1), CStr(2))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart: it clears every area, series and legend, then adds the quantity
    ''' doughnut in Area1. Because of the clearing, CreateProfitChart and CreatelossChart must run
    ''' after it each time, or their rings are lost.
    ''' </summary>
    Private Sub CreateChart(ByVal Precord As RecordSplitter.RecordHelper)
        Try

            Chart1.BackColor = Color.FromArgb(1, 223, 233, 245)

            Chart1.ChartAreas.Clear()
            Chart1.Series.Clear()
            Chart1.Legends.Clear()

            CreateChartArea(0, "Area1", True)

            Chart1.Series.Add("Qty")
            Chart1.Series("Qty").ChartType = SeriesChartType.Doughnut
            Chart1.Series("Qty").ChartArea = "Area1"

            Chart1.Series("Qty")("CollectedThreshold") = cboThreshold.Text
            Chart1.Series("Qty")("CollectedLabel") = "Other"

            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True

            Chart1.Series("Qty")("DoughnutRadius") = "30"
            Chart1.Series("Qty").Palette = ChartColorPalette.EarthTones
            Chart1.Series("Qty").ToolTip = "Percent: #PERCENT"
            Chart1.Series("Qty")("CollectedLegendText") = "Other"
            ' With CollectedThresholdUsePercent True, the threshold is a percentage. With 1
            ' selected, slices under 1% of the ring merge into the white Other slice.
            Chart1.Series("Qty")("CollectedThresholdUsePercent") = "True"
            Chart1.Series("Qty")("CollectedColor") = "White"
            Chart1.Series("Qty")("CollectedToolTip") = "Percent: #PERCENT"

            Dim decValueArr(1) As Decimal
            Dim strPointLabel(1) As String
            mintTotalQty = 0


            ' With a totals row, the last row is left out: the arrays are sized to the row count
            ' less one, and the loop stops two short of the count. Example: rows of 30 and 70 plus
            ' a totals row give points 0.3 and 0.7, since this branch divides each quantity by
            ' 100, and a callout of "Net Available (100 )".
            If ctlInheritedList.IsTotalIncluded Then
                Array.Resize(decValueArr, ctlInheritedList.GetItemCount - 1)
                Array.Resize(strPointLabel, ctlInheritedList.GetItemCount - 1)

                For intCnt As Integer = 0 To ctlInheritedList.GetItemCount - 2
                    ' In this branch, a missing Net Available column leaves the slot at 0 with a
                    ' Nothing label; the branch without a totals row has no such check.
                    If ctlInheritedList.GetColumnIndex("Net Available") >= 0 Then
                        Dim _Qty As Decimal = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Net Available"))

                        mintTotalQty += _Qty

                        decValueArr(intCnt) = _Qty / 100
                        strPointLabel(intCnt) = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & _Qty & ")"
                    End If
                Next
            Else
                ' Without a totals row, every row is charted at its raw quantity.
                Array.Resize(decValueArr, ctlInheritedList.GetItemCount)
                Array.Resize(strPointLabel, ctlInheritedList.GetItemCount)

                For intCnt As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    Dim _Qty As Integer = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Net Available"))
                    mintTotalQty += _Qty

                    decValueArr(intCnt) = _Qty
                    strPointLabel(intCnt) = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & _Qty & ")"
                Next
            End If
            Chart1.Series("Qty").Points.DataBindXY(strPointLabel, decValueArr)
            Chart1.Annotations.Clear()
            ' Series index 0 leaves this callout unanchored; AddannotationCallout anchors only
            ' higher series.
            AddannotationCallout(0, 0, "Net Available" & " (" & mintTotalQty.ToString & " )")
        Catch ex As Exception
            Logger.WriteLog("Error in frmUserStocks CreateChart " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the profit doughnut, in a smaller area inside the quantity one, from rows with P/L
    ''' above zero. CreateChart must have run first, because this method sets properties on the Qty
    ''' series and on ChartAreas(0).
    ''' </summary>
    Private Sub CreateProfitChart()
        Try

            If ctlInheritedList.GetItemCount = 0 Then
                Exit Sub
            End If

            CreateChartArea(1, "PArea1", True)


            Chart1.Series.Add("Level1")
            Chart1.Series("Level1").Palette = ChartColorPalette.Pastel
            Chart1.Series("Level1").ChartType = SeriesChartType.Doughnut
            Chart1.Series("Level1").ChartArea = "PArea1"
            Chart1.Series("Level1")("CollectedThreshold") = cboThreshold.Text
            Chart1.Series("Level1")("CollectedLabel") = "Other"
            Chart1.ChartAreas(1).Area3DStyle.Enable3D = False
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            Chart1.Series("Level1")("DoughnutRadius") = "30"
            Chart1.Series("Level1")("CollectedLegendText") = "Other"
            Chart1.Series("Level1")("CollectedThresholdUsePercent") = "true"
            Chart1.Series("Level1").ToolTip = "Percent: #PERCENT"
            Chart1.Series("Level1")("CollectedSliceExploded") = "False"
            Chart1.Series("Qty")("CollectedSliceExploded") = "False"
            Chart1.Series("Level1")("CollectedColor") = "Green"
            Chart1.Series("Level1")("CollectedToolTip") = "Other"

            mdecProfit = 0.0
            Dim decValueArr(1) As Decimal
            Dim strPointLabel(1) As String
            Dim _DecRowValue As Decimal
            Dim intIndex As Integer = 0

            If ctlInheritedList.IsTotalIncluded Then
                Array.Resize(decValueArr, ctlInheritedList.GetItemCount - 1)
                Array.Resize(strPointLabel, ctlInheritedList.GetItemCount - 1)

                ' Positive values are packed to the front by intIndex, and the arrays keep their
                ' full size, so trailing slots stay 0 with Nothing labels. Example: P/L 50, -20
                ' and 30 plus a totals row give points 50, 30 and one empty slot, with mdecProfit
                ' 80.
                For intCnt As Integer = 0 To ctlInheritedList.GetItemCount - 2
                    _DecRowValue = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("P/L"))
                    If _DecRowValue > 0 Then
                        mdecProfit += _DecRowValue
                        decValueArr(intIndex) = _DecRowValue
                        strPointLabel(intIndex) = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & _DecRowValue & ")"
                        intIndex += 1
                    End If
                Next
            Else
                Array.Resize(decValueArr, ctlInheritedList.GetItemCount)
                Array.Resize(strPointLabel, ctlInheritedList.GetItemCount)

                For intCnt As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    _DecRowValue = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("P/L"))
                    If _DecRowValue > 0 Then
                        mdecProfit += _DecRowValue
                        decValueArr(intIndex) = _DecRowValue
                        strPointLabel(intIndex) = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & _DecRowValue & ")"
                        intIndex += 1
                    End If
                Next
            End If

            Chart1.Series("Level1").Points.DataBindXY(strPointLabel, decValueArr)
            ' Anchors the Profit callout to the first point of series 1 (Level1), so that series
            ' needs at least one point.
            AddannotationCallout(1, 0, "Profit")

        Catch ex As Exception
            Logger.WriteLog("Error in frmUserStocks CreateProfitChart " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Finishing a column resize or move reloads holdings through Find, which refetches, redraws
    ''' and sends OPENMBP for keys not yet opened.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Adds the loss doughnut, in the smallest and innermost area, from rows with P/L below zero,
    ''' in the same way as CreateProfitChart. It must follow CreateProfitChart, because it sets
    ''' ChartAreas(1), which only that method adds.
    ''' </summary>
    Private Sub CreatelossChart()
        Try
            If ctlInheritedList.GetItemCount = 0 Then
                Exit Sub
            End If
            CreateChartArea(2, "PArea2", True)


            Chart1.Series.Add("Level2")

            ' A legend named Level2 is added but disabled, so nothing is drawn for it.
            Dim rtnLegend As New Legend()
            rtnLegend.Alignment = StringAlignment.Center
            rtnLegend.BackColor = Color.Transparent
            rtnLegend.Docking = Docking.Bottom
            rtnLegend.Enabled = False
            rtnLegend.Font = New Font("Tahoma", 9.25, FontStyle.Bold)
            rtnLegend.IsTextAutoFit = False
            rtnLegend.Name = "Level2"
            Chart1.Legends.Add(rtnLegend)

            Chart1.Series("Level2").Palette = ChartColorPalette.Fire
            Chart1.Series("Level2").ChartType = SeriesChartType.Doughnut
            Chart1.Series("Level2").ChartArea = "PArea2"
            Chart1.Series("Level2")("CollectedThreshold") = cboThreshold.Text
            Chart1.Series("Level2")("CollectedLabel") = "Other"
            Chart1.ChartAreas(1).Area3DStyle.Enable3D = False
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            Chart1.Series("Level2")("DoughnutRadius") = "30"
            Chart1.Series("Level2")("CollectedLegendText") = "Other"
            Chart1.Series("Level2").IsVisibleInLegend = True
            Chart1.Series("Level2")("CollectedThresholdUsePercent") = "true"
            Chart1.Series("Level2").ToolTip = "Percent: #PERCENT"
            Chart1.Series("Level2")("CollectedSliceExploded") = "True"
            Chart1.Series("Level2")("CollectedColor") = "Green"
            Chart1.Series("Level2")("CollectedToolTip") = "Other"

            mdecLoss = 0.0
            Dim decValueArr(1) As Decimal
            Dim strPointLabel(1) As String
            Dim _DecRowValue As Decimal
            Dim intIndex As Integer = 0
            If ctlInheritedList.IsTotalIncluded Then
                Array.Resize(decValueArr, ctlInheritedList.GetItemCount - 1)
                Array.Resize(strPointLabel, ctlInheritedList.GetItemCount - 1)

                For intCnt As Integer = 0 To ctlInheritedList.GetItemCount - 2
                    _DecRowValue = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("P/L"))
                    ' Losses keep their negative sign in the points and in mdecLoss. Example: P/L
                    ' -20 and -60 give points -20 and -60 and an mdecLoss of -80.
                    If _DecRowValue < 0 Then

                        mdecLoss += _DecRowValue

                        decValueArr(intIndex) = _DecRowValue
                        strPointLabel(intIndex) = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & _DecRowValue & ")"
                        intIndex += 1

                    End If
                Next
            Else
                Array.Resize(decValueArr, ctlInheritedList.GetItemCount)
                Array.Resize(strPointLabel, ctlInheritedList.GetItemCount)

                For intCnt As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    _DecRowValue = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("P/L"))
                    If _DecRowValue < 0 Then

                        mdecLoss += _DecRowValue


                        decValueArr(intIndex) = _DecRowValue
                        strPointLabel(intIndex) = ctlInheritedList.GetItemAt(intCnt, ctlInheritedList.GetColumnIndex("Stock Name")) & " (" & _DecRowValue & ")"
                        intIndex += 1
                    End If
                Next
            End If

            Chart1.Series("Level2").Points.DataBindXY(strPointLabel, decValueArr)
            ' Series index 2 anchors the Loss callout to the first loss point, which must exist.
            AddannotationCallout(2, 0, "Loss")

        Catch ex As Exception
            Logger.WriteLog("Error in frmUserStocks CreatelossChart " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Places a square area inset by level: each level sits 15 units further in and is 30 units
    ''' smaller, in percent of the chart, which gives nested rings. Level 0 sits at (2,2) with size
    ''' 80, level 1 at (17,17) with size 50, and level 2 at (32,32) with size 20. The inner plot
    ''' fills the whole area.
    ''' </summary>
    Private Sub CreateChartArea(ByVal level As Integer, ByVal AreaName As String, ByVal ShowBorder As Boolean)

        Chart1.ChartAreas.Add(AreaName)
        Chart1.ChartAreas(AreaName).BackColor = Color.Transparent
        If ShowBorder Then
            Chart1.ChartAreas(AreaName).BorderWidth = 1
        Else
            Chart1.ChartAreas(AreaName).BorderWidth = 0
        End If

        Chart1.ChartAreas(AreaName).InnerPlotPosition.Auto = False
        Chart1.ChartAreas(AreaName).InnerPlotPosition.Height = 100.0F
        Chart1.ChartAreas(AreaName).InnerPlotPosition.Width = 100.0F
        Chart1.ChartAreas(AreaName).InnerPlotPosition.X = 0.0F
        Chart1.ChartAreas(AreaName).InnerPlotPosition.Y = 0.0F

        Chart1.ChartAreas(AreaName).Position.X = 2 + (level * 15)
        Chart1.ChartAreas(AreaName).Position.Y = 2 + (level * 15)
        Chart1.ChartAreas(AreaName).Position.Height = 80 - (level * 30)
        Chart1.ChartAreas(AreaName).Position.Width = 80 - (level * 30)
    End Sub

    ''' <summary>
    ''' Reloads holdings with the back-office and login values taken from ctlBackOffice.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ListMargin(True)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Unsubscribes every opened key before the form closes, while the key collections still
        ' hold them.
        SendCloseMessage() ' FOR CLOSE MBP
        Me.Close()
    End Sub

    ''' <summary>
    ''' Names for the three request fields; the symbol field's name is the literal Symbol.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(UserStock.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrNameParameters(UserStock.LoginId) = Constants.UserBean.f_LoginId
        mstrNameParameters(UserStock.Symbol) = "Symbol"
    End Sub

    Private Sub SetValueParametersFromControl()
        SetUserStockValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Blanks all six value slots first, so nothing from an earlier call lingers. It then sets the
    ''' back-office id, the login id and the trimmed symbol combo text; an empty combo sends an
    ''' empty symbol.
    ''' </summary>
    Private Sub SetUserStockValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        For intParamCount As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intParamCount) = ""
        Next
        mstrValueParameters(UserStock.BackOfficeId) = pstrBackOfficeId
        mstrValueParameters(UserStock.LoginId) = pstrLoginId
        mstrValueParameters(UserStock.Symbol) = cboExchange.Text.Trim()

    End Sub

    ''' <summary>
    ''' Lists holdings for a given back-office id from outside the form. A Nothing or blank id
    ''' becomes "" and is shown in ctlBackOffice. The values are set here before ListMargin(False),
    ''' so the control's sub-user values do not replace them.
    ''' </summary>
    Public Sub OpenDP(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlBackOffice.SetTxtBackOfficeId = pstrBackOfficeId
        SetUserStockValues(pstrBackOfficeId, pstrLoginId)
        ListMargin(False)
    End Sub

    ''' <summary>
    ''' Fetches holdings, fills the list, draws the charts and subscribes each row's token. Passing
    ''' False for pblnGetValuesFromControl keeps request values already set, as OpenDP does.
    ''' </summary>
    Public Sub ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True)

        Dim pintExchange As String
        Dim intTokenIndex As Integer

        Dim pstrResult As String = ""

        '------------------------------------------------------------------------'
        '   Get the file name (path) from the client id.
        '------------------------------------------------------------------------'
        Me.mstrFileName = Application.StartupPath & "\" & modMDI.gobjUtilityLoginDetails.UserId & "\UserStock" & ctlBackOffice.MyTextData & ".txt"
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The list is cleared before the request, so a failed fetch leaves it empty.
        ctlInheritedList.Items.Clear()

        Try
            SetNameParameters()

            If pblnGetValuesFromControl Then
                SetValueParametersFromControl()
            End If

            pstrResult = GetDataFromServer(URL_LIST_USER_STOCKS, mstrNameParameters, mstrValueParameters, False, Nothing, False, "")

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text)
        End Try

        Dim strKey As String = ""
        Dim objRecord As New RecordSplitter.RecordHelper(pstrResult)
        ' A header whose first field is above zero, or whose third field is blank, is treated as a
        ' message and shown. Otherwise the records fill the list, and charts are drawn only when
        ' the fifth header field is above zero.
        If (Convert.ToInt16(objRecord.getField(0, 0)) > 0 OrElse objRecord.getField(0, 2) = "") Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            ' SetMessage fills the list from the whole reply before the charts read it.
            ctlInheritedList.SetMessage(objRecord)
            If CInt(objRecord.getField(0, 4)) > 0 Then
                'chart method
                CreateChart(objRecord)
                ' The profit and loss rings are added only while the box is checked, in this order
                ' and after the quantity chart.
                If chkshowProfitLoss.Checked Then
                    CreateProfitChart()
                    CreatelossChart()
                End If
            End If

            If strKey <> "0|" Then

                Dim datstrVARDATE As Date
                Try

                    datstrVARDATE = CDate(strKey)
                    strKey = Format(datstrVARDATE, EXPIRY_DATE_FORMAT)

                Catch ex As Exception

                End Try

                lblHoldingsAsOn.Text = strKey

            Else

                CommonDialog.MyMessage.Show("Client does not Exist", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                lblHoldingsAsOn.Text = ""

            End If


        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Dim strToken As String
        pintExchange = EX_ZALVITRO_VALUE
        intTokenIndex = ctlInheritedList.GetColumnIndex("TOKEN")

        ' Every row is subscribed with ZALVITRO as the exchange.
        strToken = "0"
        ' SendOpenMsgForNewRecord skips blank tokens and keys already opened, so a reload without
        ' a close sends OPENMBP only for new tokens. The TOKEN column must exist, because its
        ' index is used unchecked.
        For iCnt As Integer = 0 To ctlInheritedList.Items.Count - 1
            strToken = ctlInheritedList.Items.Item(iCnt).SubItems.Item(intTokenIndex).Text
            strKey = ""
            strKey = strToken & "^" & pintExchange & "^" & MKT_EQUITY_VALUE
            SendOpenMsgForNewRecord(strKey)
        Next
        Me.ctlInheritedList.Focus()
        ' The first row gets focus and selection, so F6 and the Get methods have a row to read at
        ' once.
        If ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
        End If
    End Sub

    ''' <summary>
    ''' A key is "token^exchangeId^market", as the depth messages key their scrips; fewer than
    ''' three parts throws and is logged.
    ''' </summary>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String, Optional ByVal pstrNSEToken As String = "", Optional ByVal pstrZALVITROToken As String = "")
        Try
            Dim arrToken() As String = pstrKey.Split("^")
            Dim strToken As String = arrToken(0)
            Dim strExchangeId As String = arrToken(1)
            Dim strMarketId As String = arrToken(2)
            Dim strActualKey As String

            If strToken = "" Then
                Exit Sub
            End If

            ' The key is rebuilt from its first three parts, so anything after a third ^ is
            ' dropped; for example, T^E^M^X becomes T^E^M.
            strActualKey = strToken & "^" & strExchangeId & "^" & strMarketId

            If mobjTokenColl_For_OPENMBP Is Nothing Then
                mobjTokenColl_For_OPENMBP = New Collections.ArrayList
            End If

            If mobjTotalTokenColl Is Nothing Then
                mobjTotalTokenColl = New Collections.ArrayList
            End If

            ' The total collection records each key once, even when it was opened before; the
            ' close message is built from it.
            If Not mobjTotalTokenColl.Contains(strActualKey.Trim) Then
                mobjTotalTokenColl.Add(strActualKey.Trim)
            End If

            Dim sbrOpenString As New Text.StringBuilder
            If Not mobjTokenColl_For_OPENMBP.Contains(strActualKey.Trim) Then
                If Not String.IsNullOrWhiteSpace(strActualKey) Then
                    sbrOpenString.Append(strActualKey)
                    sbrOpenString.Append("~")
                End If
                If Not String.IsNullOrWhiteSpace(sbrOpenString.ToString()) Then
                    ' Sends one message per new key, shaped OPENMBP|<login user>|<login
                    ' key>|<key>~. The key goes into the opened set after the send.
                    Dim strMsg As String = "OPENMBP|" & modMDI.gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & sbrOpenString.ToString
                    SendMessagesOverSocket(strMsg)
                End If
                mobjTokenColl_For_OPENMBP.Add(strActualKey.Trim)
            End If
        Catch ex As Exception
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " & pstrKey)
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one CloseMBP for every key in mobjTotalTokenColl, joined as K1~K2~. It then drops both
    ''' key collections, so the next ListMargin reopens all keys and UpdateCMP ignores broadcasts in
    ''' between. An error before the reset leaves both collections as they were.
    ''' </summary>
    Public Sub SendCloseMessage()
        Try
            If Not mobjTotalTokenColl Is Nothing AndAlso mobjTotalTokenColl.Count > 0 Then
                Dim strToken As String
                Dim sbr As New StringBuilder

                For intRowIndex As Integer = 0 To mobjTotalTokenColl.Count - 1
                    strToken = mobjTotalTokenColl(intRowIndex)
                    If Not String.IsNullOrWhiteSpace(strToken) Then
                        ' Keys are only added by SendOpenMsgForNewRecord, which stores them in
                        ' three parts, and each is rebuilt the same way here.
                        Dim arrToken() As String = strToken.Split("^")
                        Dim strScripToken As String = arrToken(0)
                        Dim strExchangeId As String = arrToken(1)
                        Dim strMarketId As String = arrToken(2)

                        strToken = strScripToken & "^" & strExchangeId & "^" & strMarketId

                        If Not String.IsNullOrWhiteSpace(strToken) Then
                            sbr.Append(strToken)
                            sbr.Append("~")
                        End If
                    End If
                Next
                If Not String.IsNullOrWhiteSpace(sbr.ToString()) Then
                    Dim strMsg As String = "CloseMBP|" & modMDI.gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & sbr.ToString()
                    SendMessagesOverSocket(strMsg)
                End If
            End If
            mobjTokenColl_For_OPENMBP = Nothing
            mobjTotalTokenColl = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while sending CloseMBP message from NetPosition " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A depth message (code 60) of a key that ListMargin opened, Token^Exchange^Market (fields 4,
    ''' 2, 3), sets its holdings' CMP to the last price (field 8), their CURR. VALUE and P/L as
    ''' ReadFileAndSetValues computes them, and the totals row's P/L.
    ''' </summary>
    Public Sub UpdateCMP(ByVal pstrBroadCastMsg As String)
        Try
            Dim larrFields() As String = pstrBroadCastMsg.Split("|"c)
            ' The key test uses token, exchange and market, so a broadcast for the same token
            ' under another exchange id is ignored.
            If mobjTotalTokenColl Is Nothing OrElse Not mobjTotalTokenColl.Contains(larrFields(4) & "^" & larrFields(2) & "^" & larrFields(3)) Then Exit Sub
            ' The upper bound skips the totals row when there is one. Rows match on Token alone,
            ' so every user's row of one token updates. Example: a last price of 100, Net
            ' Available 10 and Bought Price 95 give CMP 100, CURR. VALUE 1000 and P/L 50.
            For intRowIndex As Integer = 0 To ctlInheritedList.GetItemCount - If(ctlInheritedList.IsTotalIncluded, 2, 1)
                If ctlInheritedList.GetItemAt(intRowIndex, ctlInheritedList.GetColumnIndex("Token")) = larrFields(4) Then
                    Dim _decQty As Decimal = CDec(ctlInheritedList.GetItemAt(intRowIndex, ctlInheritedList.GetColumnIndex("Net Available")))
                    ctlInheritedList.SetModifiedValueToRecord(larrFields(8), intRowIndex, ctlInheritedList.GetColumnIndex("CMP"), False, True)
                    ctlInheritedList.SetModifiedValueToRecord(CDec(larrFields(8)) * _decQty, intRowIndex, ctlInheritedList.GetColumnIndex("CURR. VALUE"), False, True)
                    ctlInheritedList.SetModifiedValueToRecord(CDec(larrFields(8)) * _decQty - CDec(ctlInheritedList.GetItemAt(intRowIndex, ctlInheritedList.GetColumnIndex("Bought Price"))) * _decQty, intRowIndex, ctlInheritedList.GetColumnIndex("P/L"), False, True)
                    ctlInheritedList.RefreshRow(intRowIndex)
                End If
            Next
            ' The totals row's P/L is recomputed after each accepted broadcast, even when no row
            ' matched.
            CalculateAndSetTotalofProfitLoss()
        Catch ex As Exception
            Logger.WriteLog("Error in frmUserStocks UpdateCMP " & ex.Message)
        End Try
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Return Nothing

    End Function

    ''' <summary>
    ''' Opens the floating order window with a market sell for the first checked row only, for its
    ''' full NET AVAILABLE quantity. It uses the back-office id from ctlBackOffice rather than the
    ''' row's user. Items(0) is read unchecked, so an empty list ends in the Catch with only a log
    ''' entry.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Try
            If ctlInheritedList.Items(0).Text <> "" Then

                If ctlInheritedList.CheckedItems.Count = 0 Then
                    CommonDialog.MyMessage.Show("Please select a Stock to Sell", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
            Else
                CommonDialog.MyMessage.Show("There is no Stock to Sell", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
            Dim strExchangeId As String
            Dim strToken As String
            Dim strVolume As String
            Dim strPrice As String
            Dim intTokenIndex, intPriceIndex, intVolIndex As Integer
            Dim lstOrder As ArrayList
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' cboExchange holds symbols: a holding is sold on ZALVITRO, under which the list subscribes it.
            strExchangeId = EX_ZALVITRO_VALUE
            intTokenIndex = ctlInheritedList.GetColumnIndex("TOKEN")
            intPriceIndex = ctlInheritedList.GetColumnIndex("CMP")
            intVolIndex = ctlInheritedList.GetColumnIndex("NET AVAILABLE")
            ' A price of 0 asks for a market order, as in GetSelectedRecords.
            strToken = ctlInheritedList.CheckedItems(0).SubItems(intTokenIndex).Text
            strPrice = CStr(0)
            strVolume = ctlInheritedList.CheckedItems(0).SubItems(intVolIndex).Text
            lstOrder = GetCurrentlySelectedScript(strToken, strExchangeId, MKT_EQUITY_VALUE, strVolume, ctlBackOffice.SubUserBackOfficeId, strPrice)
            ' The floating window is shared through modMDI. The first use creates it, makes it
            ' owned by the main MDI form and shows it before adding the order; later uses only add
            ' the order. Both paths suspend layout, and layout resumes below.
            If modMDI.gfrmFloatingOrder Is Nothing Then
                modMDI.gfrmFloatingOrder = New frmFloatingOrder()
                modMDI.gfrmFloatingOrder.SuspendLayout()
                modMDI.gfrmMDIMain.AddOwnedForm(modMDI.gfrmFloatingOrder)
                modMDI.gfrmFloatingOrder.Show()
                modMDI.gfrmFloatingOrder.Addorder(lstOrder)
            Else
                modMDI.gfrmFloatingOrder.SuspendLayout()
                modMDI.gfrmFloatingOrder.Addorder(lstOrder)

            End If
            modMDI.gfrmFloatingOrder.ResumeLayout()
            modMDI.gfrmFloatingOrder.Refresh()
        Catch ex As Exception
            Logger.WriteLog("frmUserStocks btnSquareOff_Click Exception = " & ex.Message)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Wraps the security in a one-item list holding a sell CashOrderInfo; when the security is not
    ''' found, it shows a message and returns an empty list. Unlike SendSellOrder, it sets LoginId
    ''' rather than UserId, looks up through ScriptDetails outside ZALRORO mode, and does no
    ''' quantity check.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrToken As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrVolume As String, ByVal pstrBackOfficeId As String, ByVal pstrPrice As String) As ArrayList
        Dim _objCashOrderInfo As New OrderEntry.CashOrderInfo
        Dim lst As New ArrayList, objscript As Utilities.SecurityBase
        _objCashOrderInfo.LoginId = pstrBackOfficeId
        _objCashOrderInfo.BackOfficeId = pstrBackOfficeId
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            objscript = modMDI.gobjUtilitySQLScript.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId))

        Else
            objscript = CType(modMDI.gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(pstrExchangeId), CLng(pstrToken), Integer.Parse(pstrMarketId)), Utilities.SecurityBase)


        End If
        If Not objscript Is Nothing Then
            _objCashOrderInfo.Exchange = pstrExchangeId
            _objCashOrderInfo.Market = pstrMarketId
            _objCashOrderInfo.Token = CLng(pstrToken)
            _objCashOrderInfo.Delivery = True
            _objCashOrderInfo.SecurityInfo = objscript

            _objCashOrderInfo.Price = pstrPrice
            _objCashOrderInfo.Volume = pstrVolume
            _objCashOrderInfo.BuySellIndicator = SELL_VALUE
            ' A holding's sell: the order window keeps its quantity and client.
            _objCashOrderInfo.DPOrder = True

            _objCashOrderInfo.Symbol = _objCashOrderInfo.SecurityInfo.Symbol
            _objCashOrderInfo.Series = _objCashOrderInfo.SecurityInfo.Series
            ' Token ends up as the security's Id, replacing the token passed in.
            _objCashOrderInfo.Token = _objCashOrderInfo.SecurityInfo.Id
            lst.Add(_objCashOrderInfo)
        Else
            CommonDialog.MyMessage.Show("Security Not found.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If

        Return lst
    End Function

    ''' <summary>
    ''' Posts every row, not just the checked ones, to DpSquareOff as one request of suffixed names.
    ''' Each row goes on ZALVITRO equity under ctlBackOffice's back-office id, and the list is
    ''' reloaded afterwards. A first reply field of "1" is shown as an error.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim myResponse As String
        Dim mystrSquareOff As String
        Dim strUserIdString As String = ""
        Dim dpid As String = "", cltidValue As String = ""
        Dim noOfRecords As Integer = 0
        Dim user_id As String = ""
        Dim arr() As String
        Dim CounterAsignBuy As Integer

        Try
            If ctlInheritedList.Items(0).Text = "" Then
                CommonDialog.MyMessage.Show("There is no Stock to SquareoffAll", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim MAX_ROWS As Integer
            ' Allows nine slots per row plus three spare, and the arrays hold MAX_ROWS + 1
            ' entries. Example: 2 rows give MAX_ROWS 21 and 22 entries, of which slots 0 to 18 are
            ' used.
            MAX_ROWS = ctlInheritedList.Items.Count * 9 + 3 ' number of row * no of parameters + 3 constant.

            Dim myarr(MAX_ROWS) As String
            Dim myarr1(MAX_ROWS) As String
            Dim _indxCount As Integer = 0
            If CommonDialog.MyMessage.Show("Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, Me.Text, _
                       CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = _
                       CommonDialog.CustomDialogResults.Yes Then
                For CounterAsignBuy = 0 To ctlInheritedList.Items.Count - 1
                    With ctlInheritedList

                        ' A row's slot is CounterAsignBuy + _indxCount. Each parameter bumps
                        ' _indxCount except OETransactionCode; the next row moves past that slot
                        ' through the loop counter's own step. Columns are matched by header text,
                        ' ignoring case, and a row with fewer matching columns takes fewer slots.
                        myarr(CounterAsignBuy + _indxCount) = "OEDestination" + CounterAsignBuy.ToString
                        ' Every row is sold on ZALVITRO, as the Sell button sells it.
                        myarr1(CounterAsignBuy + _indxCount) = EX_ZALVITRO_VALUE
                        _indxCount = _indxCount + 1

                        myarr(CounterAsignBuy + _indxCount) = "OEMarket" + CounterAsignBuy.ToString
                        myarr1(CounterAsignBuy + _indxCount) = MKT_EQUITY_VALUE
                        _indxCount = _indxCount + 1

                        myarr(CounterAsignBuy + _indxCount) = "OESegment" + CounterAsignBuy.ToString
                        myarr1(CounterAsignBuy + _indxCount) = SGT_EQUITY_VALUE
                        _indxCount = _indxCount + 1

                        myarr(CounterAsignBuy + _indxCount) = "Account" + CounterAsignBuy.ToString
                        myarr1(CounterAsignBuy + _indxCount) = ctlBackOffice.SubUserBackOfficeId
                        _indxCount = _indxCount + 1

                        For i As Byte = 0 To .Columns.Count - 1
                            If .Columns(i).Text.ToUpper = "Token".ToUpper Then
                                myarr(CounterAsignBuy + _indxCount) = "OEToken" + CounterAsignBuy.ToString
                                myarr1(CounterAsignBuy + _indxCount) = ctlInheritedList.Items(CounterAsignBuy).SubItems(i).Text
                                _indxCount = _indxCount + 1
                            End If
                            If .Columns(i).Text.ToUpper = "UserId".ToUpper Then
                                myarr(CounterAsignBuy + _indxCount) = "OEUSID" + CounterAsignBuy.ToString
                                myarr1(CounterAsignBuy + _indxCount) = ctlInheritedList.Items(CounterAsignBuy).SubItems(i).Text
                                _indxCount = _indxCount + 1

                            End If
                            If .Columns(i).Text.ToUpper = "Net Available".ToUpper Then
                                myarr(CounterAsignBuy + _indxCount) = "Qty" + CounterAsignBuy.ToString
                                myarr1(CounterAsignBuy + _indxCount) = ctlInheritedList.Items(CounterAsignBuy).SubItems(i).Text
                                _indxCount = _indxCount + 1
                            End If
                            If .Columns(i).Text.ToUpper = "Delv/Intra Day".ToUpper Then
                                myarr(CounterAsignBuy + _indxCount) = "INTRADELV" + CounterAsignBuy.ToString
                                ' A Delv/Intra Day column sends "Y", whatever its cell holds.
                                myarr1(CounterAsignBuy + _indxCount) = "Y"
                                _indxCount = _indxCount + 1
                            End If

                        Next
                        myarr(CounterAsignBuy + _indxCount) = "OETransactionCode" + CounterAsignBuy.ToString
                        myarr1(CounterAsignBuy + _indxCount) = "2000"
                        mystrSquareOff = dpid & "|" & cltidValue & "|" & user_id
                        strUserIdString = mystrSquareOff & "~" & strUserIdString
                        noOfRecords = noOfRecords + 1

                    End With
                Next
            End If
            ' After the loop, CounterAsignBuy equals the row count, so NUMBEROFRECORDS lands just
            ' past the last OETransactionCode. If the user answers No, the loop never runs, and
            ' the request still goes out with NUMBEROFRECORDS "0" in slot 0.
            myarr(CounterAsignBuy + _indxCount) = "NUMBEROFRECORDS"
            myarr1(CounterAsignBuy + _indxCount) = noOfRecords

            myResponse = GetDataFromServer("DpSquareOff", myarr, myarr1, False, Nothing, False, "")
            arr = myResponse.Split("|")
            If arr(0) = "1" Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                CommonDialog.MyMessage.Show(arr(1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If
            btnFind.PerformClick()
        Catch ex As Exception
            Logger.WriteLog("frmUserStocks btnSquareoffAll_Click Exception = " & ex.Message)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a temporary market watch named My Stocks from the holdings and closes this form once
    ''' it exists. Both request slots carry the sub-user login id. It goes on only when the first
    ''' header field is 0 and the third is above 1; other replies show a message and keep the form
    ''' open.
    ''' </summary>
    Private Sub OpenMarketWatch()

        Dim astrNameParameters(4) As String
        Dim astrValueParameters(4) As String

        Dim strMyResponse As String = ""
        Dim _objrecordhelper As RecordSplitter.RecordHelper

        Dim FormTag As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor

            astrNameParameters(0) = Constants.UserBean.f_BackOfficeId
            astrNameParameters(1) = Constants.UserBean.f_LoginId

            astrValueParameters(0) = ctlBackOffice.SubUserLoginId
            astrValueParameters(1) = ctlBackOffice.SubUserLoginId

            strMyResponse = GetDataFromServer(Constants.UserConstants.URL_LIST_USER_STOCKS, astrNameParameters, astrValueParameters, False, Nothing, False, "")

            FormTag = "frmUserStocks"
            _objrecordhelper = New RecordSplitter.RecordHelper(strMyResponse)
            If (Convert.ToInt16(_objrecordhelper.getField(0, 0)) = 0) Then
                If CInt(_objrecordhelper.getField(0, 2)) > 1 Then
                    Call PopulateScripColl(_objrecordhelper, FormTag)
                    If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                        mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                        mobjTempMW = New TemporaryMW("My Stocks", mobjSearchEventArg, "Default", False, False, True)
                        Me.Close()
                    Else
                        CommonDialog.MyMessage.Show("Invalid data ", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    End If
                Else
                    CommonDialog.MyMessage.Show("No data is available", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                End If
            Else
                CommonDialog.MyMessage.Show(_objrecordhelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If
            _objrecordhelper = Nothing
            astrNameParameters = Nothing
            astrValueParameters = Nothing

        Catch ex As Exception
            Logger.WriteLog("Error while creating My Stocks MW from MyMarket Watch " & ex.Message.ToString)

        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Rebuilds mobjScripColl from the reply. Record rows are read from 5 onwards, so a count of 3
    ''' reads rows 5, 6 and 7. For this form's own name, in any letter case, the exchange is
    ''' ZALVITRO and the token comes from the Token column; other forms take exchange, segment and
    ''' token through their key-map columns. Rows missing any of the three parts are skipped.
    ''' </summary>
    Private Sub PopulateScripColl(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrFormName As String)

        Dim intRecordCount As Integer, intColumnCount As Integer
        Dim intIndex As Integer
        Dim _objScript As IScript        ' Moved here to avoid multiple new declaration every time.
        Dim strExchange As String
        Dim strMarket As String
        Dim strSegment As String
        Dim strToken As String
        Dim strSecurityKey As String
        intRecordCount = CInt(pobjRecordHelper.getField(0, 2))
        intColumnCount = 5

        If Not mobjScripColl Is Nothing Then
            mobjScripColl.Clear()
            mobjScripColl = Nothing
        End If

        mobjScripColl = New Utilities.ScriptCollection

        Try
            For intIndex = 0 To intRecordCount - 1

                If Not UCase(pstrFormName) = "FRMUSERSTOCKS" Then
                    strExchange = pobjRecordHelper.getFieldByName(intColumnCount + intIndex, CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, pstrFormName), FormColumnMap).ActualColumnName, 1)
                    strExchange = modMDI.gobjUtilityEMS.GetExchangeId(strExchange)

                    strSegment = pobjRecordHelper.getFieldByName(intColumnCount + intIndex, CType(MyBase.GetValue(KeyMapConstants.MARKET, pstrFormName), FormColumnMap).ActualColumnName, 1)
                    strSegment = modMDI.gobjUtilityEMS.GetSegmentId(strSegment)

                    strMarket = CStr(modMDI.gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegment, ""))

                    strToken = pobjRecordHelper.getFieldByName(intColumnCount + intIndex, CType(MyBase.GetValue(KeyMapConstants.TOKEN, pstrFormName), FormColumnMap).ActualColumnName, 1)
                Else
                    ' For this form the exchange is fixed to ZALVITRO, and the token comes from the
                    ' Token column.
                    strExchange = EX_ZALVITRO_VALUE
                    strMarket = modMDI.gobjUtilityEMS.GetSegmentId(MKT_EQUITY)
                    strToken = pobjRecordHelper.getFieldByName(intColumnCount + intIndex, "Token", 1)
                End If

                If Not strExchange Is Nothing AndAlso strExchange <> "" AndAlso Not strMarket Is Nothing AndAlso strMarket <> "" AndAlso Not strToken Is Nothing AndAlso strToken <> "" Then

                    strSecurityKey = strToken & "^" & strExchange & "^" & strMarket
                    _objScript = modMDI.gobjUtilityScript.GetScript(CInt(strExchange), CLng(strToken), CInt(strMarket))
                    If Not _objScript Is Nothing Then
                        mobjScripColl.Add(_objScript)
                    Else
                        ' A token not found on ZALVITRO is tried once on NSE; if both fail it is
                        ' skipped.
                        _objScript = modMDI.gobjUtilityScript.GetScript(EX_NSE_VALUE, CLng(strToken), CInt(strMarket))
                        If Not _objScript Is Nothing Then
                            mobjScripColl.Add(_objScript)
                        End If
                    End If
                End If

            Next
            _objScript = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error in PopulateScripColl in MyMarket Watch for " & pstrFormName & ex.Message.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Only the Bought Price column is editable, and never on the totals row. Either check alone
    ''' can cancel the edit.
    ''' </summary>
    Private Sub ctlInheritedList_CellEditStarting(ByVal sender As Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles ctlInheritedList.CellEditStarting
        If ctlInheritedList.IsTotalIncluded AndAlso ctlInheritedList.GetItemCount - 1 = e.ListViewItem.Index Then
            e.Cancel = True
        End If
        If Not e.Column.Text = "Bought Price" Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A zero entry is ignored. Otherwise the cell and the record take the new bought price, and
    ''' P/L becomes CURR. VALUE minus price times Net Available, e.g. 1000 - 90 x 10 = 100; the
    ''' totals row follows.
    ''' </summary>
    Private Sub ctlInheritedList_CellEditFinishing(ByVal sender As Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles ctlInheritedList.CellEditFinishing
        If CDec(e.NewValue) <> 0 Then
            e.ListViewItem.SubItems(e.SubItemIndex).Text = CStr(e.NewValue)
            ctlInheritedList.SetModifiedValueToRecord(CStr(e.NewValue), e.ListViewItem.Index, e.SubItemIndex, False, True)

            Dim _decPL As Decimal = CDec(ctlInheritedList.GetItemAt(e.ListViewItem.Index, ctlInheritedList.GetColumnIndex("CURR. VALUE"))) - (CDec(e.NewValue) * CDec(ctlInheritedList.GetItemAt(e.ListViewItem.Index, ctlInheritedList.GetColumnIndex("Net Available"))))
            e.ListViewItem.SubItems(ctlInheritedList.GetColumnIndex("P/L")).Text = _decPL
            ctlInheritedList.SetModifiedValueToRecord(_decPL, e.ListViewItem.Index, ctlInheritedList.GetColumnIndex("P/L"), False, True)
            CalculateAndSetTotalofProfitLoss()
        End If

    End Sub

    ''' <summary>
    ''' Non-numeric entries are refused here, so CellEditFinishing can convert the value with CDec.
    ''' </summary>
    Private Sub ctlInheritedList_CellEditValidating(ByVal sender As Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles ctlInheritedList.CellEditValidating
        If Not IsNumeric(e.NewValue) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies bought prices saved in mstrFileName. The file holds records split by ~, each one
    ''' key|price, with the key made of token^user id, e.g. 500325^C100|95.5. Every record needs a
    ''' |, and keys must be unique: Substring with a -1 length and Hashtable.Add of a repeated key
    ''' both throw, and nothing here catches it. A matching row gets the price, and its P/L becomes
    ''' CURR. VALUE - price x Net Available; a price of 0 is skipped.
    ''' </summary>
    Public Sub ReadFileAndSetValues()

        If IO.File.Exists(mstrFileName) Then
            Dim arrAllRecords() As String = IO.File.ReadAllText(mstrFileName).Split("~")
            Dim objCollectionTokenVsPrice As Collections.Hashtable = New Collections.Hashtable
            For intCounter As Integer = 0 To arrAllRecords.Length - 1
                objCollectionTokenVsPrice.Add(arrAllRecords(intCounter).Substring(0, arrAllRecords(intCounter).IndexOf("|")), arrAllRecords(intCounter).Substring(arrAllRecords(intCounter).IndexOf("|") + 1))
            Next

            If ctlInheritedList.IsTotalIncluded Then
                For intCounter As Integer = 0 To ctlInheritedList.GetItemCount - 2
                    If objCollectionTokenVsPrice.ContainsKey(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("USerID")).ToString) Then
                        Dim strValue As String
                        Dim _DecPL As Decimal

                        strValue = objCollectionTokenVsPrice(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("USerID")).ToString)
                        If CDec(strValue) <> 0 Then
                            ctlInheritedList.SetModifiedValueToRecord(strValue, intCounter, ctlInheritedList.GetColumnIndex("Bought Price"), False, True)
                            _DecPL = CDec(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("CURR. VALUE"))) - (CDec(strValue) * CDec(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("Net Available"))))
                            ctlInheritedList.SetModifiedValueToRecord(_DecPL, intCounter, ctlInheritedList.GetColumnIndex("P/L"), False, True)

                        End If

                    End If
                Next
            Else
                For intCounter As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    If objCollectionTokenVsPrice.ContainsKey(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("USerID")).ToString) Then
                        Dim strValue As String
                        Dim _DecPL As Decimal

                        strValue = objCollectionTokenVsPrice(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("Token")).ToString & "^" & ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("USerID")).ToString)
                        If CDec(strValue) <> 0 Then
                            ctlInheritedList.SetModifiedValueToRecord(strValue, intCounter, ctlInheritedList.GetColumnIndex("Bought Price"), False, True)
                            _DecPL = CDec(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("CURR. VALUE"))) - (CDec(strValue) * CDec(ctlInheritedList.GetItemAt(intCounter, ctlInheritedList.GetColumnIndex("Net Available"))))
                            ctlInheritedList.SetModifiedValueToRecord(_DecPL, intCounter, ctlInheritedList.GetColumnIndex("P/L"), False, True)
                        End If
                    End If
                Next
            End If

        End If

        CalculateAndSetTotalofProfitLoss()


    End Sub

    Public Sub SaveToTextFile()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Sums every numeric P/L above the totals row and writes the sum into the totals row's P/L,
    ''' held in _decTotalVolume. Non-numeric cells are skipped, and a list without a totals row is
    ''' left untouched.
    ''' </summary>
    Private Sub CalculateAndSetTotalofProfitLoss()

        Dim _decTotalVolume As Decimal = 0.0

        If ctlInheritedList.IsTotalIncluded Then
            For intRowIndex As Integer = 0 To ctlInheritedList.GetItemCount - 2
                If IsNumeric(ctlInheritedList.GetItemAt(intRowIndex, ctlInheritedList.GetColumnIndex("P/L"))) Then
                    _decTotalVolume += CDec(ctlInheritedList.GetItemAt(intRowIndex, ctlInheritedList.GetColumnIndex("P/L")))
                End If
            Next
            ctlInheritedList.SetModifiedValueToRecord(_decTotalVolume, ctlInheritedList.GetItemCount - 1, ctlInheritedList.GetColumnIndex("P/L"), True, True)
            ctlInheritedList.RefreshRow(ctlInheritedList.GetItemCount - 1)
        End If


    End Sub

    ''' <summary>
    ''' Starts editing Bought Price on the selected row. Nothing happens with an empty list, with no
    ''' selection, or with the totals row selected.
    ''' </summary>
    Private Sub SetMenuItemBoughtPrice()

        If ctlInheritedList.GetItemCount = 0 OrElse ctlInheritedList.SelectedIndex < 0 Then
            Exit Sub
        End If

        If ctlInheritedList.TotalIncluded AndAlso ctlInheritedList.SelectedIndex = ctlInheritedList.GetItemCount - 1 Then
            Exit Sub
        End If

        ctlInheritedList.EditSubItem(ctlInheritedList.SelectedItem, ctlInheritedList.GetColumnIndex("Bought Price"))

    End Sub

    ''' <summary>
    ''' Pushes a new threshold into the charts already drawn, without redrawing them. More than one
    ''' series means the profit and loss rings exist, since CreateProfitChart and CreatelossChart
    ''' are called as a pair.
    ''' </summary>
    Private Sub cboThreshold_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If IsNumeric(cboThreshold.Text) Then
            If Chart1.Series.Count > 0 Then
                Chart1.Series("Qty")("CollectedThreshold") = cboThreshold.Text

                If Chart1.Series.Count > 1 Then
                    Chart1.Series("Level1")("CollectedThreshold") = cboThreshold.Text
                    Chart1.Series("Level2")("CollectedThreshold") = cboThreshold.Text
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Redraws all charts from the rows already listed, with no new fetch. Unchecking leaves only
    ''' the quantity ring, because CreateChart clears the rest. An empty list, or one holding only
    ''' the totals row, changes nothing.
    ''' </summary>
    Private Sub chkshowProfitLoss_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ctlInheritedList.GetItemCount = 0 OrElse (ctlInheritedList.GetItemCount = 1 AndAlso ctlInheritedList.IsTotalIncluded) Then
            Exit Sub
        End If

        CreateChart(Nothing)
        If chkshowProfitLoss.Checked Then
            CreateProfitChart()
            CreatelossChart()
        End If

    End Sub


    ''' <summary>
    ''' Sets the tooltip text by the element hit. A slice shows its share as value x 100 / the total
    ''' of its ring: 30 of a Qty total of 120 gives 25. For Level2, both the value and mdecLoss are
    ''' negative, so -20 of -80 also gives 25. Points with two Y values show Low and High instead.
    ''' </summary>
    Private Sub Chart1_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs)

        Select Case e.HitTestResult.ChartElementType

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.Axis
                e.Text = e.HitTestResult.Axis.Name

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.DataPoint

                Dim _dataPoint As DataPoint = CType(e.HitTestResult.Object, DataPoint)

                If _dataPoint.YValues.Length > 1 Then
                    e.Text = "Low :" + _dataPoint.YValues(0).ToString + " High :" + _dataPoint.YValues(1).ToString
                Else
                    If e.HitTestResult.Series.Name = "Qty" Then
                        e.Text = _dataPoint.AxisLabel.ToString + "(" + ((_dataPoint.YValues(0) * 100) / CType(mintTotalQty, Double)).ToString + " % )"

                    ElseIf e.HitTestResult.Series.Name = "Level1" Then
                        e.Text = _dataPoint.AxisLabel.ToString + "(" + ((_dataPoint.YValues(0) * 100) / mdecProfit).ToString + " % )"

                    ElseIf e.HitTestResult.Series.Name = "Level2" Then

                        e.Text = _dataPoint.AxisLabel.ToString + "(" + ((_dataPoint.YValues(0) * 100) / mdecLoss).ToString + " % )"
                    End If

                End If

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.Gridlines
                e.Text = "Grid Lines"

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.LegendItem
                Dim _LegendItem As LegendItem = CType(e.HitTestResult.Object, LegendItem)
                e.Text = _LegendItem.Name

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.PlottingArea
                e.Text = "Plotting Area"

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.StripLines
                e.Text = "Strip Lines"

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.TickMarks
                e.Text = "Tick Marks"

            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.Title
                e.Text = "Title"

        End Select
    End Sub

    ''' <summary>
    ''' Adds a fixed, unselectable light-yellow callout clipped to the series' chart area. It is
    ''' anchored to the given point only for series above index 0, so the quantity callout floats,
    ''' and the anchored point must exist.
    ''' </summary>
    Private Sub AddannotationCallout(ByVal pintSeriesIndex As Integer, ByVal pintDataPoint As Integer, ByVal pstrDisplayString As String)
        Dim _objannotationCallout As CalloutAnnotation = New CalloutAnnotation
        If pintSeriesIndex > 0 Then
            _objannotationCallout.AnchorDataPoint = Chart1.Series(pintSeriesIndex).Points(pintDataPoint)
        End If
        _objannotationCallout.Text = pstrDisplayString
        _objannotationCallout.BackColor = Color.FromArgb(255, 255, 128)
        _objannotationCallout.ClipToChartArea = Chart1.Series(pintSeriesIndex).ChartArea
        _objannotationCallout.AllowMoving = False
        _objannotationCallout.AllowAnchorMoving = False
        _objannotationCallout.AllowSelecting = False
        Chart1.Annotations.Add(_objannotationCallout)
    End Sub


    ''' <summary>
    ''' Switching the checkbox refills the symbol combo from the other exchange.
    ''' </summary>
    Private Sub chkZalvitroSymbol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZalvitroSymbol.CheckedChanged
        FillSymbolBasedOnExchange()
    End Sub

    ''' <summary>
    ''' Leaving the symbol combo moves focus to the Find button.
    ''' </summary>
    Private Sub cboExchange_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.LostFocus
        btnFind.Focus()
    End Sub

End Class
