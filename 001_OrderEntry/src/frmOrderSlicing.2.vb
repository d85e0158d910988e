' Loads an order into the slicing form and keeps the exchange, market and scrip controls in step.
' CurrentKey takes the first order in the list and fills the exchange, market and price fields.
' The market ID then picks either the equity security panel or the derivatives contract panel, and
' sets mobjScrip from the order. The exchange handler resets the market, and the market handler
' then rebuilds the symbol, series or contract lists. SetCashValuesFromControl copies the form's
' state into a cash order entry with fixed regular-lot defaults.
Imports Constants
Imports GUI
Imports Infrastructure
Imports OrderEntry

Partial Public Class frmOrderSlicing
    Inherits cmpForm

#Region "Public Events And Methods"

#Region "Public Events"

    ''' <summary>
    ''' Shared by every instance of the form; when True, CurrentKey ticks retain-client and restores
    ''' BACKOFFICE_ID_OF_PREVIOUS_ORDER into the login control.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean = True
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Private Shared WithEvents DynamicMBPDataCollection As New Dictionary(Of String, PriceTypePrices)

#End Region


#Region " Public Methods "


    ''' <summary>
    ''' Null or empty input still leaves the form cleared and enabled, with the entry state set to 1
    ''' and retain-client applied. Only the first element of the list is read, and its exchange and
    ''' market names are turned into IDs.
    ''' </summary>
    Public Sub CurrentKey(ByVal pobjScripInfoHash As ArrayList)
        Try
            Dim objNewScripInfo As OrderEntry.OrderInfo
            Dim lstrExchangeID As String
            Dim lstrMarketID As String
            ' Clearing and enabling come first, so any later failure still leaves a blank,
            ' editable form.
            ClearControls()
            EnableDisableControls(True)

            If pobjScripInfoHash Is Nothing = False Then
                If pobjScripInfoHash.Count > 0 Then
                    objNewScripInfo = CType(pobjScripInfoHash.Item(0), OrderEntry.OrderInfo)
                    lstrExchangeID = modMDI.gobjUtilityEMS.GetExchangeId(objNewScripInfo.Exchange)
                    lstrMarketID = modMDI.gobjUtilityEMS.GetMarketId(objNewScripInfo.Market)


                    Me.cboExchange.Text = objNewScripInfo.Exchange
                    Me.cboMarket.Text = objNewScripInfo.Market
                    Me.txtPrice.Text = objNewScripInfo.Price
                    txtTriggerPrice.Text = objNewScripInfo.TriggerPrice

                    ' Only the market ID decides the cast, so an equity market with an order that
                    ' is not a CashOrderInfo throws to the outer handler. That path skips setting
                    ' the entry state and retain-client.
                    If lstrMarketID = Constants.General.MKT_EQUITY_VALUE Then


                        mobjScrip = CType(objNewScripInfo, CashOrderInfo).SecurityInfo

                        Me.ctlSymbol.Text = CType(objNewScripInfo, CashOrderInfo).Symbol
                        Me.ctlSeries.Text = CType(objNewScripInfo, CashOrderInfo).Series

                        Dim lstrTickSize As String = CType(objNewScripInfo, CashOrderInfo).SecurityInfo.TickSize

                        pnlSecuritySearch.Visible = True
                        pnlContractSearch.Visible = False
                    Else
                        ' This inner handler lets the token and the panel switch below still run
                        ' when the contract selector cannot be fully populated. An order that is no
                        ' derivatives order goes on to the outer handler, as a wrong equity one does.
                        Try
                            mobjScrip = CType(objNewScripInfo, DerivativesOrderInfo).ContractInfo
                            ctlContractSelector.SetExchangeMarket(lstrExchangeID, lstrMarketID, "")
                            ctlContractSelector.InstrumentName = CType(objNewScripInfo, DerivativesOrderInfo).InstrumentName
                            ctlContractSelector.Symbol = CType(objNewScripInfo, DerivativesOrderInfo).Symbol
                            ctlContractSelector.ExpiryDate = CType(objNewScripInfo, DerivativesOrderInfo).ExpiryDate
                            ' The strike price is held in hundredths: a stored 250000 is shown as
                            ' 2500.
                            ctlContractSelector.DisplayStrikePrice = CDbl(CType(objNewScripInfo, DerivativesOrderInfo).StrikePrice) / 100
                            ctlContractSelector.OptionType = CType(objNewScripInfo, DerivativesOrderInfo).OptionType

                        Catch ex As Exception When TypeOf objNewScripInfo Is DerivativesOrderInfo
                            Logger.WriteLog("Error while Populating Contracts in ManualQuote Entry." & ex.Message)
                        End Try

                        ' mobjScrip is set before any selector call, so the token comes from the
                        ' passed contract even when populating the selector failed.
                        mlngToken = mobjScrip.Id
                        pnlSecuritySearch.Visible = False
                        pnlContractSearch.Visible = True

                    End If


                End If
            End If
            ' Reached for null and empty input as well as for a loaded order.
            mintOrderEntryState = 1
            If RETAIN_CLIENT Then
                Me.chkRetainClient.Checked = True
                Me.ctlLoginBackOfficeID.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If
        Catch lobjException As Exception
            Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. " & lobjException.Message)
            Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. Stack Trace " & lobjException.StackTrace)
        End Try
    End Sub

#End Region


#End Region

#Region "Private Methods"



    ''' <summary>
    ''' Tick sizes are stored as scaled integers. Equity and non-currency derivatives divide by 100,
    ''' so 5 gives 0.05. Currency divides by 10,000,000, so 25000 gives 0.0025. mobjScrip must be a
    ''' SecurityBase for equity and a ContractBase otherwise; a wrong type throws here uncaught.
    ''' </summary>
    Private Function GetActualPriceTick(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Dim lintTicksize As Long
        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            lintTicksize = CType(mobjScrip, Utilities.SecurityBase).TickSize
            Return Double.Parse(lintTicksize.ToString()) / 100

        ElseIf pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then

            lintTicksize = CType(mobjScrip, Utilities.ContractBase).TickSize
            Return Double.Parse(lintTicksize.ToString()) / 10000000
        Else
            lintTicksize = CType(mobjScrip, Utilities.ContractBase).TickSize
            Return Double.Parse(lintTicksize.ToString()) / 100
        End If

    End Function

    ''' <summary>
    ''' Only direct children of the form whose exact type is cmpPanel are coloured; nested panels
    ''' and subclasses are passed over.
    ''' </summary>
    Private Sub ColorControls()

        For Each lentry As Control In Me.Controls
            If lentry.GetType() Is GetType(cmpPanel) Then
                Me.ColorPanels(CType(lentry, GUI.cmpPanel), Color.Green, Color.White)

            End If
        Next
    End Sub

    Private Sub ColorPanels(ByVal pobjPanel As GUI.cmpPanel, ByVal pobjBackColor As Color, ByVal pobjForeColor As Color)

        pobjPanel.SkipBackColorOverride = True
        pobjPanel.SkipForeColorOverride = True

        pobjPanel.BackColor = pobjBackColor
        pobjPanel.ForeColor = pobjForeColor

    End Sub


    Public Sub SetFocusToQuantity()
        txtQuantity.Focus()
    End Sub


    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        'Change the Market as per the change in Exchange
        modMDI.gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        ' The exchange text and ID kept here are later read by the market handler and by
        ' SetCashValuesFromControl.
        mstrExchangeString = Me.cboExchange.Text
        mintExchangeId = modMDI.gobjUtilityEMS.GetExchangeId(mstrExchangeString)
        ' Forcing the first market raises the market handler only when the index actually changes.
        ' The market ID is cleared, so the handler rebuilds the lists for the new exchange even
        ' when its first market is the one already chosen.
        mintMarketId = 0
        Me.cboMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Nothing is rebuilt when the chosen market's ID equals mintMarketId, so picking the same
    ''' market again is a no-op.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        mstrMarketString = Me.cboMarket.Text
        Dim lintNewMarketId As Integer = modMDI.gobjUtilityEMS.GetMarketId(mstrMarketString)
        If lintNewMarketId <> mintMarketId Then
            If lintNewMarketId = Constants.General.MKT_EQUITY_VALUE Then
                pnlSecuritySearch.Visible = True
                pnlContractSearch.Visible = False
                ' The distinct series list is fetched once and reused on later switches to equity.
                If mobjSeries Is Nothing OrElse mobjSeries.Length = 0 Then
                    mobjSeries = modMDI.gobjUtilityScript.GetDistinctSeries(False)
                End If
                ' ZALVITRO gets its own symbol list; every other exchange uses the NSE list.
                If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    ctlSymbol.Choices = modMDI.gobjZALVITRO_EQ_Symbols
                Else
                    ctlSymbol.Choices = modMDI.gobjNSE_EQ_Symbols
                End If
                ctlSeries.Choices = mobjSeries
                ' The first series is chosen by default after the list is replaced.
                ctlSeries.SelectedIndex = 0
            Else
                pnlSecuritySearch.Visible = False
                pnlContractSearch.Visible = True
                ' The contract selector takes the exchange and market IDs as strings, then
                ' defaults to its first instrument name.
                ctlContractSelector.SetExchangeMarket(CStr(mintExchangeId), CStr(lintNewMarketId), "")
                ctlContractSelector.SelectFirstInstrumentName()
            End If


            ' mintMarketId is updated only inside this branch, so it always names the market whose
            ' lists were last built.
            mintMarketId = modMDI.gobjUtilityEMS.GetMarketId(cboMarket)
        End If
    End Sub

    ''' <summary>
    ''' These four panels are always enabled or disabled together.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        pnlStaticControls.Enabled = pblnEnable
        pnQuotelDetails.Enabled = pblnEnable
        pnlScripSelector.Enabled = pblnEnable
        pnlScheme.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' The symbol, series and contract controls all reload the scrip through PopulateScrip when
    ''' they lose focus.
    ''' </summary>
    Private Sub ctlSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlSymbol.LostFocus
        PopulateScrip()
    End Sub

    Private Sub ctlSeries_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSeries.LostFocus
        PopulateScrip()
    End Sub

    Private Sub ctlContractSelector_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlContractSelector.LostFocus
        PopulateScrip()
    End Sub

    ''' <summary>
    ''' Symbol, series, quantity and the pro-client flag come from form fields, not from the
    ''' controls. The price comes from the caller rather than from txtPrice.
    ''' </summary>
    Private Sub SetCashValuesFromControl(ByRef pobjCashOrderEntry As CashOrderEntry, ByVal pstrPrice As String)
        pobjCashOrderEntry.Exchange = mstrExchangeString
        pobjCashOrderEntry.Market = mstrMarketString
        pobjCashOrderEntry.Symbol = mstrSymbol
        pobjCashOrderEntry.Series = mstrSeries
        pobjCashOrderEntry.Price = pstrPrice
        pobjCashOrderEntry.Volume = mlngQuantityToSlice
        pobjCashOrderEntry.ProClientIndicator = mblnProClient

        'on quote entry screen validity will not be taken
        pobjCashOrderEntry.OrderRetentionStatus = General.EOSESS
        pobjCashOrderEntry.InstitutionalClient = ""
        pobjCashOrderEntry.ParticipantCode = ""
        pobjCashOrderEntry.Delivery = False
        ' Back office and user IDs come from the login control, while the approver is always the
        ' logged-in user.
        pobjCashOrderEntry.BackOfficeId = ctlLoginBackOfficeID.SubUserBackOfficeId
        pobjCashOrderEntry.UserId = ctlLoginBackOfficeID.SubSelectedUserID
        pobjCashOrderEntry.ActualApproverId = modMDI.gobjUtilityLoginDetails.UserId
        pobjCashOrderEntry.AdminUsId = ""
        pobjCashOrderEntry.BatchOrder = False
        pobjCashOrderEntry.ImmediateOrCancel = False
        ' Order type and book type are both set to regular lot, with IOC and batch turned off.
        pobjCashOrderEntry.OrderType = General.ORDER_TYPE_RL
        pobjCashOrderEntry.BookType = General.ORDER_TYPE_RL

    End Sub

#End Region

End Class
