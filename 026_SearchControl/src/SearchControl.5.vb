' Clears a stale expiry when the symbol is emptied, switches the main search inputs on or off
' together, and drives the repo lookup cascade on the cash tab. The cascade runs from security
' type to repo symbol, settlement type, repo type, tenure, and then maturity dates. Each selection
' handler calls one Fill routine. That routine resolves exchange and market ids from the current
' combo text and asks mobjUtilityScript for the next level, keyed by every choice made so far. A
' Fill routine does nothing unless all earlier levels hold non-blank text, so the levels must be
' chosen in order.
Imports Constants
Imports Search
Imports Utilities.DateTimes.DateTimeUtils
Imports Utilities
Imports Infrastructure.Interfaces
Imports ExpiryDateControl.ExpiryDateControl

Partial Public Class SearchControl
    Inherits GUI.cmpUserControl

#Region "Class Variables"


#End Region

#Region "Events"

    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        ' Trim makes a symbol of only spaces count as empty; the expiry fields are reset only
        ' while the expiry panel is showing, so a hidden panel keeps its values.
        If txtSymbol.Text.Trim = "" Then
            If pnlExpiryDate.Visible = True Then
                cmbExpiryDate.Text = ""
                ctlExpiryDateControl.ExpiryDate = ""
            End If

        End If
    End Sub

#End Region
    ''' <summary>
    ''' Applies one state to the exchange, market, segment, back-office, symbol, series, strike, id,
    ''' instrument name, expiry and option-type inputs; the repo cascade lists are not changed here.
    ''' </summary>
    Public Sub EnableControls(ByVal enabled_state As Boolean)
        cmbExchanges.Enabled = enabled_state
        cmbMarket.Enabled = enabled_state
        cmbSegments.Enabled = enabled_state
        ctlBackOffice.Enabled = enabled_state
        txtSymbol.Enabled = enabled_state
        txtSeries.Enabled = enabled_state
        cboStrikePrice.Enabled = enabled_state
        txtId.Enabled = enabled_state
        txtInstrumentName.Enabled = enabled_state
        ctlExpiryDateControl.Enabled = enabled_state
        cmbOptionType.Enabled = enabled_state
    End Sub

#Region "POS Tab"
#Region "Cash Tab Repo Related Code"

    ' Each choice fills the next list of the repo cascade.
    Private Sub OnCboSecurityTypeSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With no Handles clause, these cascade handlers run only once attached through
        ' AddHandler.
        FillSmartSearchControl()
    End Sub

    Private Sub OnTxtRepoSymbolSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        FillSettlementType()
    End Sub

    Private Sub OnCboSettlementTypeSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        FillRepoTypeBasedOnSymbol()
    End Sub

    Private Sub OnCboRepoTypeSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        FillRepoTenure()
    End Sub

    Private Sub OnCboRepoTenureSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        FillExpiryDates()
    End Sub


    Private Sub FillSmartSearchControl()

        Dim lstrExchangeID As String
        Dim lstrMarketId As String
        lstrExchangeID = mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
        lstrMarketId = mobjUtilityEMS.GetMarketId(cmbMarket.Text)
        ' Clearing the symbol first means a changed security type never leaves a symbol from the
        ' old list selected.
        txtRepoSymbol.Text = ""
        If Not String.IsNullOrEmpty(cboSecurityType.Text) AndAlso cboSecurityType.Text.Trim().Length > 0 Then
            ' Both ids must be numeric and above zero; for example an exchange id of "0" skips the
            ' lookup, leaving the previous choices in place with an empty symbol.
            If (lstrExchangeID.Trim.Length > 0 AndAlso IsNumeric(lstrExchangeID) AndAlso CDbl(lstrExchangeID) > 0) AndAlso (lstrMarketId.Trim.Length > 0 AndAlso IsNumeric(lstrMarketId) AndAlso CDbl(lstrMarketId) > 0) Then
                txtRepoSymbol.Choices = mobjUtilityScript.GetScriptRepoSymbols(CInt(lstrExchangeID), CInt(lstrMarketId), cboSecurityType.Text.Trim)
            End If
        Else
            If (lstrExchangeID.Trim.Length > 0 AndAlso IsNumeric(lstrExchangeID) AndAlso CDbl(lstrExchangeID) > 0) AndAlso (lstrMarketId.Trim.Length > 0 AndAlso IsNumeric(lstrMarketId) AndAlso CDbl(lstrMarketId) > 0) Then
                txtRepoSymbol.Choices = mobjUtilityScript.GetScriptRepoSymbols(CInt(lstrExchangeID), CInt(lstrMarketId))
            End If
        End If

    End Sub


    Private Sub FillSettlementType()
        If Not mobjUtilityEMS Is Nothing Then
            Dim lstrExchangeID As String
            Dim lstrMarketId As String
            lstrExchangeID = mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
            lstrMarketId = mobjUtilityEMS.GetMarketId(cmbMarket.Text)

            ' Settlement types depend on both security type and symbol; if either is blank,
            ' SetSettlementType is not reassigned.
            If cboSecurityType.Text.Trim.Length > 0 AndAlso txtRepoSymbol.Text.Trim.Length > 0 Then
                SetSettlementType = mobjUtilityScript.GetRepoSettlementType(CInt(lstrExchangeID), CInt(lstrMarketId), cboSecurityType.Text.Trim, txtRepoSymbol.Text.Trim)
            End If
        End If
    End Sub


    Private Sub FillRepoTypeBasedOnSymbol()
        If Not mobjUtilityEMS Is Nothing Then
            Dim lstrExchangeID As String
            Dim lstrMarketId As String
            lstrExchangeID = mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
            lstrMarketId = mobjUtilityEMS.GetMarketId(cmbMarket.Text)

            ' The transferable list is keyed by the three choices above it; for example a blank
            ' settlement type leaves SetTransferable unassigned even when type and symbol are set.
            If cboSecurityType.Text.Trim.Length > 0 AndAlso txtRepoSymbol.Text.Trim.Length > 0 AndAlso cboSettlementType.Text.Trim.Length > 0 Then
                SetTransferable = mobjUtilityScript.GetRepoTransferable(CInt(lstrExchangeID), CInt(lstrMarketId), cboSecurityType.Text.Trim, txtRepoSymbol.Text.Trim, cboSettlementType.Text.Trim)
            End If
        End If
    End Sub


    Private Sub FillRepoTenure()
        If Not mobjUtilityEMS Is Nothing Then
            Dim lstrExchangeID As String
            Dim lstrMarketId As String
            lstrExchangeID = mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
            lstrMarketId = mobjUtilityEMS.GetMarketId(cmbMarket.Text)

            ' Tenures need all four earlier choices, passed in cascade order after the two ids.
            If cboSecurityType.Text.Trim.Length > 0 AndAlso txtRepoSymbol.Text.Trim.Length > 0 AndAlso cboSettlementType.Text.Trim.Length > 0 AndAlso cboRepoType.Text.Trim.Length > 0 Then
                SetRepoTenure = mobjUtilityScript.GetRepoTenure(CInt(lstrExchangeID), CInt(lstrMarketId), cboSecurityType.Text.Trim, txtRepoSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim)
            End If
        End If
    End Sub

    Private Sub FillExpiryDates()
        If Not mobjUtilityEMS Is Nothing Then
            Dim lstrExchangeID As String
            Dim lstrMarketId As String
            lstrExchangeID = mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
            lstrMarketId = mobjUtilityEMS.GetMarketId(cmbMarket.Text)

            ' Final level: maturity dates are fetched only when all five cascade choices are
            ' non-blank, and each is passed trimmed.
            If cboSecurityType.Text.Trim.Length > 0 AndAlso txtRepoSymbol.Text.Trim.Length > 0 AndAlso cboSettlementType.Text.Trim.Length > 0 AndAlso cboRepoType.Text.Trim.Length > 0 AndAlso cboRepoTenure.Text.Trim.Length > 0 Then
                SetMaturityDates = mobjUtilityScript.GetRepoExpiryDates(CInt(lstrExchangeID), CInt(lstrMarketId), cboSecurityType.Text.Trim, txtRepoSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim, cboRepoTenure.Text.Trim)
            End If
        End If
    End Sub

#End Region


#End Region

End Class
