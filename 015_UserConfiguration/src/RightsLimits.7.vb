' Reacts to changes of the instrument-type combo and closes the control. A selection past the
' first entry locks the segment combo at its first entry, disables the manual contract buttons and
' fills the contract selector with symbols for that instrument type. The first entry re-enables
' segment and contract buttons and reloads instrument names for the chosen exchange and market.
' Both paths reload expiry dates only when the market index is above 1. CloseForm resets every
' control before handing control back to whichever owner is set.
Imports System.Windows.Forms
Imports Constants
Imports GUI
Imports Utilities.UtilitiesHelper

Partial Public Class RightsLimits
    Inherits cmpUserControl

#Region "Declarations"

    Public Enum Limit
        UserLevel
        UserGroupLevel
        DefaultLevel
    End Enum
    Public Enum ValidCombinationKeys
        User
        Exchange
        Segment
        Group
        ''' <summary>
        ''' With default numbering this member equals 4, the count of the keys listed before it.
        ''' </summary>
        No_Of_Keys_To_Check
    End Enum
#End Region
    Private Sub cboRLCommInstType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRLCommInstType.SelectedIndexChanged
        Dim istrInstSplit As String()
        ctlContractSelector.ShowInstrumentName = True
        If cboRLCommInstType.SelectedIndex > 0 Then
            cboRLSegment.SelectedIndex = 0
            cboRLSegment.Enabled = False
            ctlContractSelector.SetOptionType = Nothing
            If cboRLMarket.SelectedIndex > 1 Then
                ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim), "")
                ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), "")
            End If
            ' The contract is cleared before the selector is re-enabled, so a contract picked
            ' under the previous instrument type does not carry over.
            ClearContract(ctlContractSelector)
            ctlContractSelector.Enabled = True
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            ctlContractSelector.ShowInstrumentName = False
            If cboRLCommInstType.SelectedIndex > 0 Then
                If cboRLCommInstType.Text.ToUpper = General.SGT_FUTURES.ToUpper OrElse cboRLCommInstType.Text.ToUpper = General.SGT_OPTIONS.ToUpper Then
                    ' Futures and options pass only the first three characters of the combo text
                    ' as the segment code.
                    ctlContractSelector.PopulateSymbolSegwise(cboRLCommInstType.Text.Substring(0, 3))
                ElseIf cboRLCommInstType.Text.Trim.Contains("-") Then
                    istrInstSplit = cboRLCommInstType.Text.Trim.Split(CType("-", Char))
                    ' For text such as "A-OPTSTK" this passes "OPT". The part after the first
                    ' hyphen needs at least three characters, or Substring throws.
                    ctlContractSelector.PopulateSymbolSegwise(istrInstSplit(1).Substring(0, 3))
                Else
                    ctlContractSelector.PopulateSymbolSegwise(cboRLCommInstType.Text.ToUpper)
                End If
            End If
        Else
            ctlContractSelector.Enabled = True
            ctlContractSelector.ShowInstrumentName = True
            btnSelectContract.Enabled = True
            btnClearContract.Enabled = True
            ' The instrument list depends on the current exchange and market text, so those combos
            ' should hold valid entries first.
            ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim)), CInt(mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim)), 0)
            cboRLSegment.SelectedIndex = 0
            cboRLSegment.Enabled = True
            If cboRLMarket.SelectedIndex > 1 Then
                ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim), "")
                ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), "")
            End If
        End If
    End Sub

    Public Sub CloseForm()
        ResetControls(Me.Controls, True)
        If mobjCallingForm IsNot Nothing Then
            mobjGetControlParent.Close()
            ' Visibility is restored only when the caller's direct base type matches the form type
            ' name in General.
            If mobjCallingForm.GetType.BaseType.FullName = General.TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        ElseIf mobjListRightLimits IsNot Nothing Then
            mobjListRightLimits.ShowRightsLimits = False
        End If
    End Sub
End Class
