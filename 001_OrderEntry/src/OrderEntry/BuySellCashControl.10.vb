' Resolves which security an order-entry control refers to from what the user types, either a
' symbol plus series or a scrip code, and keeps the order object's token, symbol and security info
' in step with it. Symbol edits run UpdateOnSymbolChange, series edits run PopulateCurrentToken,
' and leaving the scrip-code box runs UpdateOnScripCodeChange. Each picks the SQL-backed or the
' other script lookup by the gblnZALROROAll/gblnZALROROSelf flags, and the equity or EGR market.
' Each writes back into the other boxes, so one edit can cascade through their change events.
' Handlers act only once lbInitialiseControls is set, and lookups only once mblnLoadingComplete is
' set; other members fill the pro/client, validity and product-type combos and shape price
' selection and reason input.
Imports Constants

Namespace OrderEntry
Partial Public Class BuySellCashControl
   Inherits BuySellControlBase
   Implements IBuySellControl

#Region "Members"
#End Region

#Region "Variables"

#End Region

#Region "Controls"
#End Region

#Region "Private Methods"


    ''' <summary>
    ''' Recomputes the token from the current exchange, symbol and series box. The symbol comes from
    ''' txtSymbol on ZALVITRO and from txtSymbolNse on any other exchange. A match stores its Id as
    ''' both mintToken and the order's Token, together with the security info. Exceptions are only
    ''' logged, so a failed lookup leaves the previous state in place.
    ''' </summary>
    Private Sub PopulateCurrentToken()
        If mblnLoadingComplete Then
            Dim intExchangeID As Integer
            Dim strMktType, strSeries As String
            intExchangeID = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox).Text)

            Try
                ' CheckParameters sees the raw series box text, not the forced "EQ". An empty box
                ' therefore stops the lookup even on ZALVITRO; for example ("RELX", "") returns
                ' False and nothing changes.
                If CheckParameters(intExchangeID, CType(IIf(intExchangeID = Constants.General.EX_ZALVITRO_VALUE, CType(Me.txtSymbol, ComboBox).Text, CType(Me.txtSymbolNse, ComboBox).Text), [String]), CType(txtSeries, TextBox).Text) Then
                    Dim objScripBase As Utilities.SecurityBase
                    strSeries = CType(txtSeries, TextBox).Text
                    ' For ZALVITRO the series box holds the group, not a series, so ZALVITRO equity lookups
                    ' always use "EQ".
                    If intExchangeID = Constants.General.EX_ZALVITRO_VALUE Then strSeries = "EQ"
                    strMktType = Constants.General.MKT_EQUITY_VALUE
                    ' A non-equity order market switches to EGR with an empty series, which also
                    ' overrides the ZALVITRO "EQ" above.
                    If Not mobjOrderEntry Is Nothing Then
                        If mobjOrderEntry.MarketID = Constants.General.MKT_EQUITY_VALUE Then
                            strMktType = Constants.General.MKT_EQUITY_VALUE
                        Else
                            strMktType = Constants.General.MKT_EGR_VALUE
                            strSeries = ""
                        End If
                    End If

                    ' Either flag routes to the SQL script utility; otherwise gobjUtilityScript is
                    ' used. Both receive the same market, symbol and series.
                    If gblnZALROROAll OrElse gblnZALROROSelf Then
                        objScripBase = gobjUtilitySQLScript.GetScript(intExchangeID, CInt(strMktType), CStr(IIf(intExchangeID = Constants.General.EX_ZALVITRO_VALUE, CType(Me.txtSymbol, ComboBox).Text, CType(Me.txtSymbolNse, ComboBox).Text)), strSeries)
                    Else
                        objScripBase = gobjUtilityScript.GetScript(intExchangeID, CInt(strMktType), CStr(IIf(intExchangeID = Constants.General.EX_ZALVITRO_VALUE, CType(Me.txtSymbol, ComboBox).Text, CType(Me.txtSymbolNse, ComboBox).Text)), strSeries)

                    End If
                    If Not objScripBase Is Nothing Then
                        mintToken = CInt(objScripBase.Id)
                        mobjOrderEntry.Token = objScripBase.Id
                        mobjOrderEntry.SecurityInfo = objScripBase
                    Else
                        ' On no match only the token is zeroed; SecurityInfo and Symbol keep
                        ' whatever they held before.
                        mintToken = 0
                        mobjOrderEntry.Token = 0

                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("BuySellCashControl : populate :Error in Current Token" + ex.Message)
                Infrastructure.Logger.WriteLog("BuySellCashControl : populate :Error in Current Token" + ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Full refresh after a symbol change. It resolves the security, copies its Id, Symbol and info
    ''' into the order, and resets the order price. It then refills the series and scrip-code boxes,
    ''' optionally sends the open message, and seeds the price box for limit and SL orders. In Mode
    ''' 2 only the parameter check runs and no lookup or update follows.
    ''' </summary>
    Private Sub UpdateOnSymbolChange()
        If mblnLoadingComplete Then
            Dim objScripBase As Utilities.SecurityBase
            Dim strSeries As String
            Dim lintExchangeId As Integer

            lintExchangeId = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox).Text)
            Try
                    strSeries = "EQ"
                    ' Mode 2 checks the stored series instead of "EQ". A Nothing or blank stored
                    ' series fails CheckParameters, or throws inside it and is logged.
                    If mobjOrderEntry.Mode = 2 Then strSeries = mobjOrderEntry.Series
                    If CheckParameters(lintExchangeId, CType(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, CStr(CType(Me.txtSymbol, ComboBox).Text), CStr(CType(Me.txtSymbolNse, ComboBox).Text)), [String]), CStr(strSeries)) Then
                        If mobjOrderEntry.Mode <> 2 Then
                            ' The SQL path always asks for the equity market, while the other path
                            ' follows the order's MarketID.
                            If gblnZALROROAll OrElse gblnZALROROSelf Then
                                objScripBase = gobjUtilitySQLScript.GetScript(lintExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), CStr(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, CStr(CType(Me.txtSymbol, ComboBox).Text), CStr(CType(Me.txtSymbolNse, ComboBox).Text))), CStr(strSeries))
                            Else
                                If mobjOrderEntry.MarketID = Constants.General.MKT_EQUITY_VALUE Then
                                    objScripBase = gobjUtilityScript.GetScript(lintExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), CStr(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, CStr(CType(Me.txtSymbol, ComboBox).Text), CStr(CType(Me.txtSymbolNse, ComboBox).Text))), CStr(strSeries))
                                Else
                                    objScripBase = gobjUtilityScript.GetScript(lintExchangeId, CInt(Constants.General.MKT_EGR_VALUE), CStr(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, CStr(CType(Me.txtSymbol, ComboBox).Text), CStr(CType(Me.txtSymbolNse, ComboBox).Text))), CStr(strSeries))
                                End If
                            End If
                            ' For non-ZALVITRO exchanges with no match, the lookup is retried with an
                            ' empty series. This lets a symbol resolve even when its series
                            ' differs from the one tried.
                            If lintExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso objScripBase Is Nothing Then
                                If gblnZALROROAll OrElse gblnZALROROSelf Then
                                    ' Only txtSymbolNse is read here, because this retry branch
                                    ' never runs for ZALVITRO.
                                    objScripBase = gobjUtilitySQLScript.GetScript(lintExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), CType(Me.txtSymbolNse, ComboBox).Text, "")
                                Else

                                    If mobjOrderEntry.MarketID = Constants.General.MKT_EQUITY_VALUE Then
                                        objScripBase = gobjUtilityScript.GetScript(lintExchangeId, CInt(Constants.General.MKT_EQUITY_VALUE), CType(Me.txtSymbolNse, ComboBox).Text, "")
                                    Else
                                        'Checked if present in Manual SCRIPCODE File, even if its not in Ninja file ,
                                        'Could have scrip info present is Manually added files. Added on 03/Aug/2007
                                        objScripBase = gobjUtilityScript.GetScript(lintExchangeId, CInt(Constants.General.MKT_EGR_VALUE), CType(Me.txtSymbolNse, ComboBox).Text, "")
                                    End If
                                End If
                            ElseIf mobjOrderEntry.SecurityInfo Is Nothing AndAlso mobjOrderEntry.Exchange <> "" AndAlso mobjOrderEntry.Market <> "" AndAlso mobjOrderEntry.Token > 0 Then
                                ' This runs only for ZALVITRO, or when a match was already found. It
                                ' refills a missing SecurityInfo from the stored exchange, token
                                ' and market.
                                mobjOrderEntry.SecurityInfo = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)), mobjOrderEntry.Token, Integer.Parse(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)))
                            End If

                            If Not objScripBase Is Nothing Then
                                mintToken = CInt(objScripBase.Id)
                                mobjOrderEntry.Symbol = objScripBase.Symbol
                                mobjOrderEntry.SecurityInfo = objScripBase
                                mobjOrderEntry.Token = objScripBase.Id
                                ' Price is set to "0.00" before the price seeding further down.
                                ' The last fallback there therefore only reuses
                                ' mobjOrderEntry.Price if something in between makes it positive.
                                mobjOrderEntry.Price = "0.00"
                                ' Writing the series box raises txtSeries_TextChanged, so
                                ' PopulateCurrentToken runs again with the new group or series.
                                ' ZALVITRO shows the group in this box, cast by MarketID; any other
                                ' object type throws and is only logged.
                                If lintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                                    If mobjOrderEntry.MarketID = Constants.General.MKT_EQUITY_VALUE Then
                                        CType(txtSeries, TextBox).Text = CType(objScripBase, Utilities.ZALVITROSecurity).Group
                                    Else
                                        CType(txtSeries, TextBox).Text = CType(objScripBase, Utilities.BSEEGR).Group
                                    End If
                                Else
                                    CType(txtSeries, TextBox).Text = objScripBase.Series
                                End If
                                ' The scrip-code TextChanged handler is empty, so this write does
                                ' not trigger a token lookup; that lookup runs only when the box
                                ' loses focus.
                                CType(txtScripCode, TextBox).Text = CStr(objScripBase.Token)

                                ' Runs after Token and SecurityInfo are set, so it works on the
                                ' newly resolved security.
                                mobjOrderEntry.SetScriptInfoDetails()

                                If Not glbSymDisableInOrdEntry Then
                                    SendOpenMessage(True)
                                End If

                                ' Only LIMIT and SL book types get a seeded price. Both sides are
                                ' trimmed and compared upper-cased, so "limit " also matches.
                                If CType(cboBookType, ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper OrElse CType(cboBookType, ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper Then
                                    Dim dblPrice As Double = 0.0
                                    ' A buy takes the ask and a sell takes the bid, each fetched
                                    ' by token, exchange id and market id. A zero or negative
                                    ' quote leaves dblPrice at 0; for example a buy with an ask of
                                    ' 101.5 gives 101.5.
                                    If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                        If gfrmMDIMain.GetAskPriceFromHash(CStr(mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                            dblPrice = gfrmMDIMain.GetAskPriceFromHash(CStr(mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                                        End If
                                    Else
                                        If gfrmMDIMain.GetBidPriceFromHash(CStr(mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                            dblPrice = gfrmMDIMain.GetBidPriceFromHash(CStr(mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                                        End If
                                    End If

                                    ' Order of precedence: a numeric, non-zero defaultPrice
                                    ' flagged by IsDefaultOrdSettings wins, then a positive quote,
                                    ' then a positive order price, then "0.00". A defaultPrice of
                                    ' "0" falls through to the quote.
                                    If (Not mobjOrderEntry.SecurityInfo Is Nothing) AndAlso (Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice)) AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                        CType(txtPrice, TextBox).Text = mobjOrderEntry.SecurityInfo.defaultPrice
                                    ElseIf dblPrice > 0 Then
                                        CType(txtPrice, TextBox).Text = CStr(dblPrice)
                                    Else
                                        If IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0 Then
                                            CType(txtPrice, TextBox).Text = CStr(mobjOrderEntry.Price)
                                        Else
                                            CType(txtPrice, TextBox).Text = "0.00"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
            
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("BuySellCashControl : UpdateOnSymChange :Error in Current Token" + ex.Message)
                Infrastructure.Logger.WriteLog("BuySellCashControl : UpdateOnSymChange :Error in Current Token" + ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Gate used before any symbol lookup. It accepts only a positive exchange id with a symbol and
    ''' series that are non-blank after trimming; (1, "  ", "EQ") and (0, "X", "EQ") both return
    ''' False. A Nothing argument makes Trim throw, which both callers catch and log.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String) As Boolean
        If pintExchangeId <= 0 Then Return False
        If pstrSymbol.Trim.Length = 0 OrElse pstrSeries.Trim.Length = 0 Then Return False
        Return True
    End Function

#End Region

#Region "Event Handlers"


    ''' <summary>
    ''' One handler covers text and selection changes of txtSymbol and text changes of txtSymbolNse.
    ''' Nothing runs until lbInitialiseControls is True.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged, txtSymbol.SelectedIndexChanged, txtSymbolNse.TextChanged
        If lbInitialiseControls = True Then UpdateOnSymbolChange()
    End Sub

    ''' <summary>
    ''' Also fires when UpdateOnSymbolChange or UpdateOnScripCodeChange write the series box, which
    ''' makes PopulateCurrentToken recompute the token with the new series or group.
    ''' </summary>
    Private Sub txtSeries_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.TextChanged
        If lbInitialiseControls = True Then PopulateCurrentToken()
    End Sub

#End Region

#Region "User Type & Validity Changes"

    ''' <summary>
    ''' Copies the login id into the back-office control through its SetTxtBackOfficeId property.
    ''' </summary>
    Private Sub IVRSUserChanged(ByVal pstrUserLoginID As String)
        ctlBackOfficeId.SetTxtBackOfficeId = pstrUserLoginID
    End Sub

    ''' <summary>
    ''' A sub-user whose detail is "BROKER" leaves the pro/client choice untouched.
    ''' </summary>
    Private Sub ctlBackOfficeId_BackOfficeLostFocus() Handles ctlBackOfficeId.BackOfficeLostFocus
        If Not ctlBackOfficeId.SubUserDetail = "BROKER" Then
            ' Institutional clients get INSTITUTION only off ZALVITRO. On ZALVITRO, or when not
            ' institutional, CLIENT is chosen only if the sub-user detail is non-empty; otherwise
            ' the choice stays as it is.
            If LoginBackOfficeIdControl.User.mobjInstClient.Contains(ctlBackOfficeId.SubUserBackOfficeId) Then
                If mobjBusinessLogic.EMS.GetExchangeId(CType(cboExchange, ComboBox).Text) <> Constants.General.EX_ZALVITRO_VALUE Then
                    CType(cboProClient, ComboBox).Text = Constants.General.INSTITUTION
                ElseIf ctlBackOfficeId.SubUserDetail <> "" Then
                    CType(cboProClient, ComboBox).Text = Constants.General.CLIENT
                End If
            ElseIf ctlBackOfficeId.SubUserDetail <> "" Then
                CType(cboProClient, ComboBox).Text = Constants.General.CLIENT
            End If
        End If
    End Sub

    ''' <summary>
    ''' While IVRS is configured, any enable is undone at once, so the control stays disabled.
    ''' Setting Enabled to False raises this event again, but with Enabled False the condition
    ''' fails, so it does not loop.
    ''' </summary>
    Private Sub ctlBackOfficeId_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBackOfficeId.EnabledChanged
        If gblnIVRS_Configured AndAlso ctlBackOfficeId.Enabled = True Then
            ctlBackOfficeId.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Typed pipe, tilde, caret and comma keys are swallowed by marking the key press handled.
    ''' </summary>
    Private Sub txtUserReason_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserReason.KeyPress
        If e.KeyChar = "|" OrElse e.KeyChar = "~" OrElse e.KeyChar = "^" OrElse e.KeyChar = "," Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Market Status Changes"
    ''' <summary>
    ''' Same lbInitialiseControls gate as the other symbol handlers.
    ''' </summary>
    Private Sub txtSymbolNse_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbolNse.SelectedIndexChanged
        If lbInitialiseControls Then UpdateOnSymbolChange()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from empty. PRO appears only when gblnProOrders is set, CLIENT always
    ''' appears, and INSTITUTION appears only with DefaultInstitutionalOrders off ZALVITRO. For
    ''' example, ZALVITRO with pro orders enabled gives PRO and CLIENT.
    ''' </summary>
    Private Sub FillProCliCombo()
        CType(cboProClient, ComboBox).Items.Clear()

        If gblnProOrders Then
            CType(cboProClient, ComboBox).Items.Add(Constants.General.PRO)
        End If

        CType(cboProClient, ComboBox).Items.Add(Constants.General.CLIENT)

        If DefaultInstitutionalOrders Then
            If mobjBusinessLogic.EMS.GetExchangeId(CType(cboExchange, ComboBox).Text) <> Constants.General.EX_ZALVITRO_VALUE Then
                CType(cboProClient, ComboBox).Items.Add(Constants.General.INSTITUTION)
            End If
        End If

    End Sub

#End Region

#Region "IOC Validity Changes"
    ''' <summary>
    ''' Clearing first lets this run again after an exchange change without duplicating items.
    ''' ZALVITRO is detected by comparing the combo text with the exchange name case-insensitively,
    ''' not by resolving the exchange id.
    ''' </summary>
    Private Sub FillValidityCombo()

        ' Good-for-day comes first, end-of-session only for ZALVITRO, and IOC last.
        CType(cboOrderRetentionStatus, ComboBox).Items.Clear()
        CType(cboOrderRetentionStatus, ComboBox).Items.Add(Constants.General.GOOD_FOR_DAY)

        If CType(cboExchange, ComboBox).Text.ToUpper = Constants.General.EX_ZALVITRO.ToUpper Then
            CType(cboOrderRetentionStatus, ComboBox).Items.Add(Constants.General.RETEN_EOSSES)
        End If

        CType(cboOrderRetentionStatus, ComboBox).Items.Add(Constants.General.RETEN_IOC)

    End Sub

#End Region

#Region "CNC Changes"
    ''' <summary>
    ''' Intraday is offered to administrators and to users with sub-users unconditionally. Employees
    ''' and other users without sub-users get it only when gblnSpeculative is set. CNC is added
    ''' unless the order's market is EGR, so an employee without speculative trading on EGR gets an
    ''' empty list. UserType is converted with CDbl before each comparison.
    ''' </summary>
    Private Sub FillProductTypeCombo()
        CType(cboProdType, ComboBox).Items.Clear()

        If CDbl(mobjBusinessLogic.LoginDetails.UserType) <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso CDbl(mobjBusinessLogic.LoginDetails.UserType) <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso mobjBusinessLogic.LoginDetails.HasSubUsers = False Then
            If gblnSpeculative = True Then
                CType(cboProdType, ComboBox).Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
            End If
        ElseIf CDbl(mobjBusinessLogic.LoginDetails.UserType) = Constants.UserBean.USER_TYPE_EMPLOYEE Then
            If gblnSpeculative = True Then
                CType(cboProdType, ComboBox).Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
            End If
        Else
            CType(cboProdType, ComboBox).Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
        End If
        If mobjOrderEntry.Market <> Constants.General.MKT_EGR Then
            CType(cboProdType, ComboBox).Items.Add(Constants.General.PRODUCT_TYPE_CNC)
        End If

    End Sub
#End Region

#Region "NRO Volume Changes"

    ''' <summary>
    ''' Choosing IOC clears and disables the disclosed volume and trigger price boxes. Picking
    ''' another validity does not re-enable them in this handler.
    ''' </summary>
    Private Sub cboOrderRetentionStatus_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrderRetentionStatus.SelectedValueChanged
        Me.DoubleBuffered = True

        If CType(cboOrderRetentionStatus, ComboBox).Text = Constants.General.RETEN_IOC Then
            CType(txtDisclosedVolume, TextBox).Text = ""
            txtDisclosedVolume.Enabled = False
            CType(txtTriggerPrice, TextBox).Text = ""
            txtTriggerPrice.Enabled = False
        End If

    End Sub

#End Region

#Region "Dynamic Disable Changes"

    ''' <summary>
    ''' The token lookup runs only when the box loses focus, not on each keystroke.
    ''' </summary>
    Private Sub txtScripCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScripCode.LostFocus
        UpdateOnScripCodeChange()
    End Sub

    Private Sub txtScripCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScripCode.TextChanged

    End Sub

#End Region

    ''' <summary>
    ''' Resolves the security from the scrip code box by token and copies its Id and Symbol into the
    ''' order. It needs a positive exchange id and a box value above zero, so "0" does nothing.
    ''' Non-numeric text such as "abc" makes CDbl throw, which is logged, and state is left
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateOnScripCodeChange()

        If mblnLoadingComplete Then
            Dim lintExchangeId As Integer
            Dim lintTempExID As Integer
            lintExchangeId = gobjUtilityEMS.GetExchangeId(CStr(CType(cboExchange, ComboBox).Text))
            lintTempExID = lintExchangeId
            Dim objScripBase As Utilities.SecurityBase

            Try
                If lintExchangeId > 0 AndAlso CDbl(CType(txtScripCode, TextBox).Text) > 0 Then
                    ' The SQL path always asks for equity. The other path picks equity or EGR from
                    ' the order's Market string rather than MarketID.
                    If gblnZALROROAll OrElse gblnZALROROSelf Then
                        objScripBase = gobjUtilitySQLScript.GetScriptByToken(lintExchangeId, CLng(CType(txtScripCode, TextBox).Text), CInt(Constants.General.MKT_EQUITY_VALUE))
                    Else
                        If mobjOrderEntry.Market = Constants.General.MKT_EQUITY Then
                            objScripBase = gobjUtilityScript.GetScriptByToken(lintExchangeId, CLng(CType(txtScripCode, TextBox).Text), CInt(Constants.General.MKT_EQUITY_VALUE), False)
                        Else
                            objScripBase = gobjUtilityScript.GetScriptByToken(lintExchangeId, CLng(CType(txtScripCode, TextBox).Text), CInt(Constants.General.MKT_EGR_VALUE), False)
                        End If
                    End If
                    If Not objScripBase Is Nothing Then
                        mintToken = CInt(objScripBase.Id)
                        mobjOrderEntry.Token = objScripBase.Id
                        mobjOrderEntry.Symbol = objScripBase.Symbol

                        ' Only ZALVITRO and NSE refill the symbol and series. Setting the symbol text
                        ' re-enters UpdateOnSymbolChange, which looks the security up again by
                        ' symbol and resets the price. Setting the series re-enters
                        ' PopulateCurrentToken.
                        If lintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            CType(txtSymbol, ComboBox).Text = objScripBase.Symbol
                            'OHL Issue Fix # ZALVITRO Group name changes
                            If TypeOf objScripBase Is Utilities.BSEEGR Then
                                CType(txtSeries, TextBox).Text = CType(objScripBase, Utilities.BSEEGR).Group
                            Else
                                CType(txtSeries, TextBox).Text = CType(objScripBase, Utilities.ZALVITROSecurity).Group
                            End If
                        ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE Then
                            CType(txtSymbolNse, ComboBox).Text = objScripBase.Symbol
                            CType(txtSeries, TextBox).Text = objScripBase.Series
                        End If
                        ' The box is rewritten with the resolved token's own text, so the shown
                        ' code matches the security that was found.
                        CType(txtScripCode, TextBox).Text = CStr(objScripBase.Token)
                    Else

                        ' On no match the token is zeroed and the box cleared, so an unknown code
                        ' is wiped when the user leaves the field; SecurityInfo and Symbol are
                        ' kept.
                        mintToken = 0
                        mobjOrderEntry.Token = 0
                        CType(txtScripCode, TextBox).Text = ""
                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("BuySellCashControl : UpdateOnscrpcodeChange :Error in Current Token" + ex.Message)
                Infrastructure.Logger.WriteLog("BuySellCashControl : UpdateOnscrpcodeChange :Error in Current Token" + ex.StackTrace)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Preselects the trailing decimal digits so the user can overtype them. The digit count comes
    ''' from OrderPrefSettings(20). For "123.45" with a count of 2, the selection starts at 4 and
    ''' covers "45". The whole text is selected when the box is blank, the count is 0, or the count
    ''' or DecimalLocator exceeds the text length. With a count above 0 but no SecurityInfo, the
    ''' selection is left as it is.
    ''' </summary>
    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus
        Dim intDecimalCharactersCount As Integer = 0
        Dim intTotalLength As Integer

        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(20).Trim) Then
            intDecimalCharactersCount = CInt(mobjOrderEntry.OrderPrefSettings(20).Trim)
        End If
        If Not String.IsNullOrEmpty(CType(txtPrice, TextBox).Text.Trim) Then
            If intDecimalCharactersCount > 0 Then
                intTotalLength = CType(txtPrice, TextBox).Text.Length
                If intTotalLength > 0 AndAlso Not mobjOrderEntry.SecurityInfo Is Nothing Then

                    If intDecimalCharactersCount > intTotalLength OrElse mobjOrderEntry.SecurityInfo.DecimalLocator > intTotalLength Then
                        CType(txtPrice, TextBox).SelectAll()
                    Else
                        If CType(txtPrice, TextBox).Text.Length > intDecimalCharactersCount Then
                            CType(txtPrice, TextBox).Select(CType(txtPrice, TextBox).Text.Length - intDecimalCharactersCount, intDecimalCharactersCount)
                        Else
                            CType(txtPrice, TextBox).SelectAll()
                        End If
                    End If
                End If
            Else
                CType(txtPrice, TextBox).SelectAll()
            End If

        Else
            CType(txtPrice, TextBox).SelectAll()
        End If
    End Sub


    ''' <summary>
    ''' Becoming visible reruns the symbol lookup so the shown box's text drives the security;
    ''' hiding does nothing.
    ''' </summary>
    Private Sub txtSymbolNse_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbolNse.VisibleChanged
        If lbInitialiseControls AndAlso CType(txtSymbolNse, ComboBox).Visible Then
            UpdateOnSymbolChange()
        End If
    End Sub
    ''' <summary>
    ''' Same as the handler above, for the ZALVITRO symbol box.
    ''' </summary>
    Private Sub txtSymbol_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.VisibleChanged
        If lbInitialiseControls AndAlso CType(txtSymbol, ComboBox).Visible Then
            UpdateOnSymbolChange()
        End If
    End Sub
End Class
End Namespace
