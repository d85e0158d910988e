' Drives the cash order entry form by exposing the order object and business logic and by building
' a token^exchange^market key from the current selection. PopulateControls is the main entry. A
' full populate fills and trims the exchange list and picks an exchange. It then sets
' lbInitialiseControls around filling the book type, validity, pro/cli, product and DMA broker
' combos, and finishes in SetValuesToControl. A price-and-quantity-only populate skips all combo
' filling and just applies the IVRS and exchange-lock rules before SetValuesToControl.
Imports System.Windows.Forms
Imports Utilities
Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Member Variables "

#End Region

#Region " Event Handlers "
#End Region

#Region " Methods and Routines In Use "

    ''' <summary>
    ''' The value is shared by every instance of the control, and each assignment raises
    ''' IVRS_UserChanged, even when the new value equals the old one.
    ''' </summary>
    Public Shared Property IVRS_UserLoginId() As String
        Get
            Return lstrIVRS_UserLoginId
        End Get
        Set(ByVal value As String)
            lstrIVRS_UserLoginId = value
            RaiseEvent IVRS_UserChanged(value)
        End Set
    End Property
    ''' <summary>
    ''' The key is rebuilt and cached in mstrCurrentKey on every read. Any MarketID other than
    ''' MKT_EQUITY_VALUE yields MKT_EGR_VALUE, and the equity market is used when no order object
    ''' exists yet. For example, token 22 maps to "22^&lt;exchange id of cboExchange.Text&gt;^"
    ''' followed by the market value.
    ''' </summary>
    Public ReadOnly Property CurrentKey() As String
        Get
            If Not mobjOrderEntry Is Nothing Then
                If mobjOrderEntry.MarketID = MKT_EQUITY_VALUE Then
                    mstrCurrentKey = mintToken & "^" & modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & MKT_EQUITY_VALUE
                Else
                    mstrCurrentKey = mintToken & "^" & modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & MKT_EGR_VALUE
                End If
            Else
                mstrCurrentKey = mintToken & "^" & modMDI.gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & MKT_EQUITY_VALUE
            End If
            Return mstrCurrentKey
        End Get
    End Property

    ''' <summary>
    ''' Requires OrderInfo to have been set first, since it writes straight to the existing order
    ''' object.
    ''' </summary>
    Public Sub ForcefullySetOrderModeToEdit()
        mobjOrderEntry.Mode = MODES.Edit
    End Sub

#Region " IBuySellControl Functions "

    ''' <summary>
    ''' Only price, volume and side are copied; every other field of the current order is left as it
    ''' was.
    ''' </summary>
    Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)
        Me.mobjOrderEntry.Price = pobjOrderInfo.Price
        Me.mobjOrderEntry.Volume = pobjOrderInfo.Volume
        Me.mobjOrderEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator
    End Sub
    ''' <summary>
    ''' Book type is written only when it differs from ORDER_TYPE_LIMIT, so an already-limit combo
    ''' is not reassigned.
    ''' </summary>
    Private Sub SetRemainingControls()
        txtDisclosedVolume.Text = ""
        txtTriggerPrice.Text = ""
        txtUserReason.Text = ""
        If Not cboBookType.Text = ORDER_TYPE_LIMIT Then
            cboBookType.Text = ORDER_TYPE_LIMIT
        End If
    End Sub
    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As Utilities.BusinessLogic)
            ' Passing Nothing falls back to the global business logic instead of clearing the
            ' field.
            If value Is Nothing Then
                mobjBusinessLogic = modMDI.gobjBusinessLogic
            Else
                mobjBusinessLogic = value
            End If
            ' User id and the institutional default come from the chosen instance's login details,
            ' and an existing order is given the same instance so both read one object.
            mlngUserId = mobjBusinessLogic.LoginDetails.UserId
            DefaultInstitutionalOrders = mobjBusinessLogic.LoginDetails.InstitutionalClient
            If Not Me.mobjOrderEntry Is Nothing Then
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter wraps the value in a new CashOrderEntry, so the getter returns that wrapper
    ''' rather than the object that was assigned.
    ''' </summary>
    Public Property OrderInfo() As CashOrderInfo
        Get
            Return mobjOrderEntry
        End Get
        Set(ByVal value As CashOrderInfo)
            mobjOrderEntry = New CashOrderEntry(value)
        End Set
    End Property
#End Region

    Private Sub PopulateExchange()
        ' When no business logic is available, or it has no EMS, the exchange combo is left
        ' untouched.
        If mobjBusinessLogic Is Nothing Then mobjBusinessLogic = modMDI.gobjBusinessLogic
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.EMS Is Nothing Then
                mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
                ' After filling, four specific exchanges are removed by their display string, each
                ' only if it is present.
                If Me.cboExchange.Items.Contains(modMDI.gobjUtilityEMS.GetExchangeString(EX_NCDEX_VALUE)) Then _
                    Me.cboExchange.Items.Remove(modMDI.gobjUtilityEMS.GetExchangeString(EX_NCDEX_VALUE))
                If Me.cboExchange.Items.Contains(modMDI.gobjUtilityEMS.GetExchangeString(EX_NMCE_VALUE)) Then _
                    Me.cboExchange.Items.Remove(modMDI.gobjUtilityEMS.GetExchangeString(EX_NMCE_VALUE))
                If Me.cboExchange.Items.Contains(modMDI.gobjUtilityEMS.GetExchangeString(EX_MCX_VALUE)) Then _
                    Me.cboExchange.Items.Remove(modMDI.gobjUtilityEMS.GetExchangeString(EX_MCX_VALUE))
                If Me.cboExchange.Items.Contains(modMDI.gobjUtilityEMS.GetExchangeString(EX_DGCX_VALUE)) Then _
                    Me.cboExchange.Items.Remove(modMDI.gobjUtilityEMS.GetExchangeString(EX_DGCX_VALUE))
            End If
        End If
    End Sub

    Private Function PopulateOrderEntrObjWithStaticData() As Boolean
        Try
            Dim objScriptInfo As Utilities.SecurityBase
            ' The script source depends on the ZALRORO flags: the SQL script utility when either
            ' flag is set, otherwise the business logic's script details.
            If modMDI.gblnZALROROSelf OrElse _
            modMDI.gblnZALROROAll Then
                objScriptInfo = modMDI.gobjUtilitySQLScript.GetScript( _
                                    gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), _
                                    mobjOrderEntry.Token, _
                                    gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))

            Else
                objScriptInfo = modMDI.gobjBusinessLogic.ScriptDetails.GetScript( _
                                    gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), _
                                    mobjOrderEntry.Token, _
                                    gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))

            End If
            ' Assigned even when the lookup found nothing, which clears any earlier security info
            ' before False is returned.
            mobjOrderEntry.SecurityInfo = objScriptInfo
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                mobjOrderEntry.Symbol = mobjOrderEntry.SecurityInfo.Symbol
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub PopulateControls(ByVal pblnAddOrderEntry As Boolean, Optional ByVal pbnUpdateOnlyPrcNQty As Boolean = False)
        If Not pbnUpdateOnlyPrcNQty Then
            PopulateExchange()
            lbInitialiseControls = False

            ' The configured default exchange is used only for a new order that has no exchange of
            ' its own.
            If pblnAddOrderEntry AndAlso ALWAYS_USE_DEFAULT_EXCHANGE AndAlso DEFAULT_EXCHANGE.Length > 0 Then
                If mobjOrderEntry.Exchange = "" Then
                    cboExchange.Text = DEFAULT_EXCHANGE
                Else
                    cboExchange.Text = mobjOrderEntry.Exchange
                End If
            Else
                cboExchange.Text = mobjOrderEntry.Exchange
            End If

            ' Bulk and DP orders are excluded here but are locked anyway at the end of this
            ' branch, so in practice the combo ends up disabled in all three cases.
            If modMDI.glbSymDisableInOrdEntry AndAlso Not mobjOrderEntry.UsedForBulkOrders AndAlso Not mobjOrderEntry.DPOrder Then
                cboExchange.Enabled = False
            End If

            ' The flag stays True after this point for new orders; in edit mode it is reset to
            ' False once the values are set.
            lbInitialiseControls = True
            ' In edit mode the order's own book type is passed in; otherwise an empty string is
            ' passed.
            If Not mobjOrderEntry Is Nothing AndAlso mobjOrderEntry.Mode = MODES.Edit Then
                FillBookType(mobjOrderEntry.BookType)
            Else
                FillBookType("")
            End If
            FillValidityCombo()
            FillProCliCombo()
            FillProductTypeCombo()
            If Not mobjBusinessLogic Is Nothing Then
                If Not mobjBusinessLogic.LoginDetails Is Nothing Then
                    ctlBackOfficeId.LoginDetails = mobjBusinessLogic.LoginDetails
                    If LoginBackOfficeIdControl.BackOffice.IS_DMA Then

                        If Not mobjBusinessLogic.LoginDetails.DMA_Brokers Is Nothing AndAlso _
                        mobjBusinessLogic.LoginDetails.DMA_Brokers.Length > 0 Then

                            ' Brokers are added only on the first populate; later calls just clear
                            ' the selection, so the list is never duplicated.
                            If cboDMABrokers.Items.Count = 0 Then
                                cboDMABrokers.Items.AddRange(mobjBusinessLogic.LoginDetails.DMA_Brokers)
                            Else
                                cboDMABrokers.SelectedIndex = -1
                            End If
                        End If
                    End If
                End If
            End If


            SetValuesToControl(pblnAddOrderEntry)


            If mobjOrderEntry.Mode = MODES.Edit Then
                lbInitialiseControls = False
            End If
            If mobjOrderEntry.UsedForBulkOrders Then
                cboExchange.Enabled = False
            End If
            If mobjOrderEntry.DPOrder Then
                cboExchange.Enabled = False
            End If
        Else
            ' When IVRS is configured, only the price-and-quantity path forces the back-office id
            ' to the shared IVRS login and locks that control.
            If gblnIVRS_Configured Then
                ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                ctlBackOfficeId.Enabled = False
            End If
            If modMDI.glbSymDisableInOrdEntry AndAlso Not mobjOrderEntry.UsedForBulkOrders AndAlso Not mobjOrderEntry.DPOrder Then
                cboExchange.Enabled = False
            End If
            SetValuesToControl(pblnAddOrderEntry)
        End If
    End Sub

#End Region
End Class
End Namespace
