' Converts order types between stored codes and the display names shown in the book type combo,
' and keeps the futures entry form in step when the exchange changes. Changing the exchange
' refills markets, book types and validities, and can reset their selections. It then builds an
' "exchange|market|side" key and copies any saved order preferences for that key into the order.
' SetOrderType later reads slot 28 of those preferences in Add mode, or the order's own stored
' data in Edit mode, to choose the displayed book type.
Imports Utilities.UtilitiesModule
Imports System.Windows.Forms
Imports Constants.MessageConstants
Imports Constants.General
Imports GUI
Imports Utilities
Imports System.Drawing.Drawing2D
Imports ContractSelector

Namespace OrderEntry
Partial Public Class BuySellFuturesControl : Inherits BuySellControlBase : Implements IBuySellControl

    ''' <summary>
    ''' Maps a stored order type code to its display name. A code with no match, such as a blank
    ''' string, is returned unchanged, so the caller always gets a value.
    ''' </summary>
    Private Shared Function GetOrderType(ByVal pstrOrderType As String) As String
        Select Case pstrOrderType
            Case Constants.General.ORDER_TYPE_LIMIT_VALUE
                Return Constants.General.ORDER_TYPE_LIMIT
            Case Constants.General.ORDER_TYPE_MKT_VALUE
                Return Constants.General.ORDER_TYPE_MKT
            Case Constants.General.RETEN_IOC_VALUE
                Return Constants.General.RETEN_IOC
            Case Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE
                Return Constants.General.ORDER_TYPE_STOPLOSS_CONV
            Case Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Return Constants.General.ORDER_TYPE_STOPLOSS_NONCONV
            Case Constants.General.ORDER_TYPE_RollOver_VALUE
                Return Constants.General.ORDER_TYPE_RollOver
            Case Constants.General.ORDER_TYPE_OCO_VALUE
                Return Constants.General.ORDER_TYPE_OCO
            Case Else
                Return pstrOrderType
        End Select
    End Function

    ''' <summary>
    ''' Reverse of GetOrderType, matched without regard to case after trimming the input. SL and SLM
    ''' both give "3". Unmatched text is returned as it was. A Nothing argument makes Trim throw,
    ''' and the Catch then returns Nothing.
    ''' </summary>
    Private Shared Function GetOrderTypeId(ByVal pstrOrderType As String) As String
        Dim lstrOrderTypeID As String
        Try

            Select Case pstrOrderType.Trim.ToUpper
                Case Constants.General.ORDER_TYPE_LIMIT.ToUpper
                    lstrOrderTypeID = Constants.General.ORDER_TYPE_LIMIT_VALUE
                Case Constants.General.ORDER_TYPE_MKT.ToUpper
                    lstrOrderTypeID = Constants.General.ORDER_TYPE_MKT_VALUE
                Case Constants.General.RETEN_IOC.ToUpper
                    lstrOrderTypeID = Constants.General.RETEN_IOC_VALUE
                Case Constants.General.ORDER_TYPE_STOPLOSS_CONV.ToUpper
                    lstrOrderTypeID = Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE
                Case Constants.General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
                    lstrOrderTypeID = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Case Constants.General.ORDER_TYPE_LIMIT.ToUpper
                    lstrOrderTypeID = "1"
                Case Constants.General.ORDER_TYPE_SL.ToUpper
                    lstrOrderTypeID = "3"
                Case Constants.General.ORDER_TYPE_SLM.ToUpper
                    lstrOrderTypeID = "3"
                Case Constants.General.ORDER_TYPE_RollOver.ToUpper
                    lstrOrderTypeID = Constants.General.ORDER_TYPE_RollOver_VALUE
                Case Constants.General.ORDER_TYPE_OCO.ToUpper
                    lstrOrderTypeID = Constants.General.ORDER_TYPE_OCO_VALUE
                Case Else
                    lstrOrderTypeID = pstrOrderType
            End Select

            Return lstrOrderTypeID
        Catch ex As Exception
            Return pstrOrderType
        End Try
    End Function

    ''' <summary>
    ''' Passes key presses on to ControlKeyDown, so this control's shortcuts are handled there.
    ''' </summary>
    Private Sub BuySellFuturesControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Me.ControlKeyDown(sender, e)

    End Sub
    ''' <summary>
    ''' The market list is refilled before anything reads cboMarket. The market handler and the
    ''' preference lookup below both depend on the new list.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        Me.DoubleBuffered = True

        Dim lintExchangeID As Integer
        Dim lintMarketID As Integer
        Dim lstrKey As String
        If Not (mobjBusinessLogic Is Nothing OrElse mobjBusinessLogic.EMS Is Nothing) Then
            If cboExchange.Text.Trim <> "" Then
                lintExchangeID = mobjBusinessLogic.EMS.GetExchangeId(CType(cboExchange, ComboBox))
            End If
            Me.PopulateMarkets("")
            If mobjOrderEntry.Mode <> MODES.Edit Then
                ' Outside Edit mode, the market handler is called directly only when a market is
                ' filled in and the combo is disabled.
                If Not (cboMarket.Text.Trim = "" OrElse cboMarket.Enabled = True) Then
                    cboMarket_SelectedIndexChanged(Nothing, Nothing)
                End If
            End If
            ' During initialisation the market is restored from the order. If that market is not
            ' in the new list, the first entry is selected instead.
            If lbInitialiseControls = True Then
                cboMarket.Text = mobjOrderEntry.Market
                If cboMarket.Text = "" Then
                    cboMarket.SelectedIndex = 0
                End If
            End If
        End If
        Me.VisibleInvisiblePanel(Me.cboExchange.Text.Trim, mobjOrderEntry.Market)
        Me.FillBookType(Me.cboExchange.Text.Trim, "")
        If lbInitialiseControls = True Then
            cboBookType.SelectedIndex = 0
        End If
        Me.FillValidityCombo(Me.cboExchange.Text.Trim, mobjOrderEntry.Market)
        ' Validity and instrument are reset only on first load of a new order, so an edited order
        ' keeps its values.
        If lbInitialiseControls = True AndAlso mobjOrderEntry.Mode <> MODES.Edit Then
            cboRetensionStatus.SelectedIndex = 0
            ctlContractSelector.SelectFirstInstrumentName()
        End If
        ' IDs are looked up again from the combo texts because the market may have changed above.
        ' For example, exchange ID 1 and market ID 2 on a buy give the key "1|2|" followed by
        ' BUY_VALUE. If either ID is zero or below, the key stays empty and no preferences are
        ' loaded.
        lintExchangeID = CInt(gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text))
        lintMarketID = CInt(gobjUtilityEMS.GetMarketId(Me.cboMarket.Text))
        lstrKey = ""
        If lintExchangeID > 0 AndAlso lintMarketID > 0 Then
            lstrKey = lintExchangeID & "|" & lintMarketID & "|"
            If mobjOrderEntry.BuySellIndicator = Constants.General.BUY Then
                lstrKey &= Constants.General.BUY_VALUE
            Else
                lstrKey &= Constants.General.SELL_VALUE
            End If
        End If
        If lstrKey.Trim <> "" Then
            ' Preferences are copied only when an entry exists for this key. Otherwise the order
            ' keeps the preference values it already had.
            If Not gstrOrdSettings(lstrKey) Is Nothing Then
                mobjOrderEntry.OrderPrefSettings.Copy(gstrOrdSettings.Item(lstrKey), mobjOrderEntry.OrderPrefSettings, 31)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Chooses the book type text from the mode and the exchange. Any path that leaves the text
    ''' empty, including an exception, ends as Limit in the Finally block.
    ''' </summary>
    Private Sub SetOrderType()
        Dim lstrBookType As String = String.Empty
        Dim lstrOrdType As String = ""

        ' In Add mode, slot 28 of the order preferences supplies the default order type when it is
        ' not blank.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(28).Trim) Then lstrOrdType = mobjOrderEntry.OrderPrefSettings(28).Trim()
        Try
            If mobjOrderEntry.Mode = MODES.Add Then
                If lstrOrdType.Trim <> "" Then
                    lstrBookType = lstrOrdType
                Else
                    lstrBookType = ORDER_TYPE_LIMIT
                End If
            ElseIf mobjOrderEntry.Mode = MODES.Edit Then
                If (gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_NSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_NCDEX_VALUE OrElse gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_MCX_VALUE) Then
                    ' The trigger price decides the type. For example, "105.5" gives SL, while ""
                    ' or "0" gives Limit. Non-numeric text makes CDbl throw, and the Finally block
                    ' then sets Limit.
                    If Me.mobjOrderEntry.TriggerPrice.Trim <> "" AndAlso CDbl(Me.mobjOrderEntry.TriggerPrice.Trim) <> 0 Then
                        lstrBookType = ORDER_TYPE_SL

                    Else
                        lstrBookType = ORDER_TYPE_LIMIT

                    End If
                ElseIf (gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE)) Then
                    ' For NMCE, ZALVITRO and USE the type comes from the order's stored type code.
                    lstrBookType = GetOrderType(Me.mobjOrderEntry.OrderType)

                    ' For markets other than SLB, an order stored with the OCO code is shown as
                    ' OCO.
                    If Me.mobjOrderEntry.MarketID <> MKT_SLB_VALUE Then
                        If Me.mobjOrderEntry.OrderType = ORDER_TYPE_OCO_VALUE Then
                            lstrBookType = ORDER_TYPE_OCO
                        End If
                    End If
                    ' On ZALVITRO an order stored as IOC is shown as SL.
                    If gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_ZALVITRO_VALUE Then
                        If lstrBookType = "IOC" Then
                            lstrBookType = ORDER_TYPE_SL
                        End If
                    End If
                    If lstrBookType = ORDER_TYPE_SL Then
                        lstrBookType = ORDER_TYPE_SL
                    End If
                    If lstrBookType = ORDER_TYPE_LIMIT Then
                        lstrBookType = ORDER_TYPE_LIMIT
                    End If
                ElseIf gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) = EX_DGCX_VALUE Then
                    ' A nonzero trigger price gives SL. Otherwise nothing earlier in this branch
                    ' has set lstrBookType, so it becomes Limit.
                    If Me.mobjOrderEntry.TriggerPrice.Trim <> "" AndAlso CDbl(Me.mobjOrderEntry.TriggerPrice.Trim) <> 0 Then
                        lstrBookType = ORDER_TYPE_SL
                    Else
                        If lstrBookType = "" Then
                            lstrBookType = ORDER_TYPE_LIMIT
                        Else
                            lstrBookType = lstrBookType
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Clearing the value on error hands the choice to the fallback in the Finally block.
            lstrBookType = ""
        Finally
            ' This runs on every path. An empty result, or an exchange or mode not handled above,
            ' is displayed as Limit.
            cboBookType.Text = lstrBookType
            If cboBookType.Text = "" Then
                cboBookType.Text = ORDER_TYPE_LIMIT
            End If
        End Try
    End Sub
End Class
End Namespace
