' Builds the list of order retention (validity) choices that a futures buy/sell control offers,
' based on the chosen exchange, market and book type. The exchange and market names are first
' converted to IDs through the shared utility object. A series of rule blocks then adds entries in
' a fixed order, and the NSE block at the end replaces whatever the earlier blocks built. The book
' type combo has to be set before this runs. A class-level initialisation flag and the order entry
' mode decide whether the first entry is selected.
#Region " Imports "

Imports System.Drawing
Imports System.IO.StringWriter
Imports GUI
'
#End Region

#Region "Namespace"

Namespace OrderEntry

    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

#Region " Class level variables "
#Region "Status of Control Properties "

#End Region
#End Region
#Region " Form events "

#End Region

#Region " Controls "
#End Region

#Region " Methods"

#Region " Fill Combos "

#Region " FillValidityCombo() "
        ''' <summary>
        ''' The rule blocks run one after another, so an exchange can collect entries from several
        ''' of them. Example: DGCX, non-currency market, SL book gives GFD, GTC, EOSSES, COL, GTD.
        ''' </summary>
        Private Sub FillValidityCombo(ByVal pstrExchange As String, ByVal pstrMarket As String)


            ' Clearing first makes each call start from an empty list, so repeated calls do not
            ' stack duplicate entries.
            cboRetensionStatus.Items.Clear()
            Dim lstrExchangeID As String
            Dim lstrMarketID As String

            ' Every comparison below uses these IDs, and USE is resolved the same way through
            ' GetExchangeId.
            lstrExchangeID = gobjUtilityEMS.GetExchangeId(pstrExchange)
            lstrMarketID = gobjUtilityEMS.GetMarketId(pstrMarket)

            If lstrExchangeID = Constants.General.EX_MCX_VALUE OrElse lstrExchangeID = Constants.General.EX_DGCX_VALUE Then
                cboRetensionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
                cboRetensionStatus.Items.Add(Constants.General.GOOD_TILL_CANCEL)
                cboRetensionStatus.Items.Add(Constants.General.RETEN_EOSSES)
                ' This reads the book type combo's current text, so IOC is left out only if the SL
                ' or SL-M book type is already chosen.
                If cboBookType.Text <> Constants.General.ORDER_TYPE_SL AndAlso cboBookType.Text <> Constants.General.ORDER_TYPE_SLM Then
                    cboRetensionStatus.Items.Add(Constants.General.RETEN_IOC)
                End If
                If lstrExchangeID = Constants.General.EX_DGCX_VALUE Then
                    cboRetensionStatus.Items.Add(Constants.General.CANCEL_ON_LOGOUT)
                End If
            End If

            ' NCDEX also falls into the GTD branch below, giving GFD, GTC, PARAMORDERIOC, GTD.
            If lstrExchangeID = Constants.General.EX_NCDEX_VALUE Then
                cboRetensionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
                cboRetensionStatus.Items.Add(Constants.General.GOOD_TILL_CANCEL)
                cboRetensionStatus.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
            End If

            ' Any exchange outside NMCE, ZALVITRO and USE gets GTD here. That includes an unrecognised
            ' one, whose list is then GTD alone. Example: MCX, non-currency market, non-SL book
            ' gives GFD, GTC, EOSSES, IOC, GTD.
            If lstrExchangeID = Constants.General.EX_NMCE_VALUE OrElse lstrExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse lstrExchangeID = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                cboRetensionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
                cboRetensionStatus.Items.Add(Constants.OrderConstants.PARAMORDERIOC)

            Else
                cboRetensionStatus.Items.Add(Constants.General.RETENTION_GTD)
            End If

            ' The Contains check stops GTC from being added a second time for MCX and DGCX, which
            ' already have it.
            If lstrExchangeID <> Constants.General.EX_NCDEX_VALUE AndAlso Not cboRetensionStatus.Items.Contains(Constants.General.GOOD_TILL_CANCEL) Then

                ' This adds GTC only for a currency market on an exchange other than NCDEX, ZALVITRO or
                ' USE, when GTC is not already listed.
                If Not (lstrExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse lstrExchangeID = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) _
                        OrElse lstrMarketID <> Constants.General.MKT_CURRENCY_VALUE) Then
                    cboRetensionStatus.Items.Add(Constants.General.GOOD_TILL_CANCEL)
                End If

            End If

            ' GTDays needs a currency market and an exchange other than ZALVITRO or USE.
            If Not (lstrExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse lstrExchangeID = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) _
                    OrElse lstrMarketID <> Constants.General.MKT_CURRENCY_VALUE) Then
                cboRetensionStatus.Items.Add(Constants.General.GOOD_TILL_DAYS)
            End If

            ' For NSE, everything built above is discarded. A market other than currency,
            ' commodities or derivative leaves the list empty, and the Count check below then
            ' skips the selection.
            If lstrExchangeID = Constants.General.EX_NSE_VALUE Then
                cboRetensionStatus.Items.Clear()

                If lstrMarketID = Constants.General.MKT_CURRENCY_VALUE Then

                    cboRetensionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboRetensionStatus.Items.Add(Constants.OrderConstants.PARAMORDERIOC)

                ElseIf lstrMarketID = Constants.General.MKT_COMMODITIES_VALUE Then

                    cboRetensionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboRetensionStatus.Items.Add(Constants.OrderConstants.PARAMORDERIOC)

                ElseIf lstrMarketID = Constants.General.MKT_DERIVATIVE_VALUE Then
                    cboRetensionStatus.Items.Add(Constants.General.GOOD_FOR_DAY)
                    cboRetensionStatus.Items.Add(Constants.OrderConstants.PARAMORDERIOC)

                End If
            End If

            ' The first entry is selected only while controls are being initialised and the mode
            ' is not 2. Otherwise this method selects nothing, so the earlier Clear leaves the
            ' combo with no selection.
            If lbInitialiseControls AndAlso cboRetensionStatus.Items.Count > 0 AndAlso mobjOrderEntry.Mode <> 2 Then

                cboRetensionStatus.SelectedIndex = 0
            End If

        End Sub
#End Region

#End Region

#End Region

    End Class
End Namespace
#End Region
