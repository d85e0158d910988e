' Collects a multi-leg order from the leg controls in pnlBase and sends it as two index-aligned
' arrays: field names from GetNamesContract and values from GetValuesContract. The submit handler
' checks the leg count and the contract, picks an add or edit request by the button caption, then
' closes the form. Both builders size their arrays from the control count and read legs at control
' index 5 minus the loop number. The leg at index 4 fills the unsuffixed header slots, and each
' further visible leg fills a 16-slot block from slot 44. PlaceOrder stores the order info that
' the Modify path reads.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Timers
Imports CommonDialog
Imports GUI.Utility
Imports GUI
Imports Utilities
Imports Infrastructure
Imports OrderEntry
Imports Constants
Imports GetDataForStocks
Imports KeyMaps
Imports System.Media
Imports HTTPRequestHelper
Imports UserConfiguration

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region "Private Variables"

    ''' <summary>
    ''' Compared against the Constants.General EX_* values; it chooses which optional header names
    ''' GetNamesContract emits and gates the protection-percentage branch in GetValuesContract.
    ''' </summary>
    Private mintExchangeId As String
    ''' <summary>
    ''' Set by PlaceOrder; GetValuesContract reads its OrderId and RowState only when the submit
    ''' caption is Modify, so PlaceOrder must have run before a modify is sent.
    ''' </summary>
    Private mobjDerOrderInfo As DerivativesOrderInfo
    ''' <summary>
    ''' Handed to GetDataFromServer with each add or edit request as the callback for the server's
    ''' response.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

#End Region

#Region "Validate Other Contract Values"

    ''' <summary>
    ''' Accepts every input: returns True without reading the contract or the percentage and leaves
    ''' pstrError as it was.
    ''' </summary>
    Public Function validateForProtPercentage(ByVal ContractInfo As ContractBase, ByVal plngProtper As Double, ByRef pstrError As String) As Boolean
        Return True
    End Function

#End Region

#Region "Events"

#Region "Submit Click"

    ''' <summary>
    ''' Sends the whole multi-leg order in one request, then tears the form down; nothing is sent
    ''' when too few legs are present or contract validation fails.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' The panel holds one control besides the legs, so more than two controls means at least
        ' two legs have been added.
        If pnlBase.Controls.Count <= 2 Then
            MyMessage.Show("Minimum Two Leg Required.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            btnAddLeg.Focus()
            Exit Sub
        End If
        ' Validation runs before any array is built, so a form that fails ValidateOrderContract
        ' never reaches GetNamesContract or GetValuesContract.
        If ValidateOrderContract() = False Then
            Exit Sub
        End If
        ' The button caption is the only switch between editing an existing spread order and
        ' adding a new one; both requests use the same builders, and GetNamesContract adds the Id
        ' and RowState names on the same caption test.
        If btnSubmit.Text = "Modify" Then
            GetDataFromServer("EditSpreadOrder", GetNamesContract, GetValuesContract, False, mobjMessageArrivedDelegate, False, "")
        Else
            GetDataFromServer("AddMultiLegOrder", GetNamesContract, GetValuesContract, False, mobjMessageArrivedDelegate, False, "")
        End If

        ' These steps run right after GetDataFromServer returns, with no check of its outcome, and
        ' Close comes last.
        SetRetainClient()
        SendCloseMessage()
        ResetControl()
        Me.Close()
    End Sub

#End Region
#End Region

#Region "Place Order for Login"

    ''' <summary>
    ''' Builds the field-name array that pairs slot by slot with GetValuesContract: slots 0 to 41
    ''' name the order header and the leg at control index 4, and each further visible leg gets 16
    ''' names suffixed with its loop number.
    ''' </summary>
    Public Function GetNamesContract() As String()
        Dim intCount As Integer = 0
        ' Upper bound is 46 plus 16 per control beyond the second; with 4 controls it is 78,
        ' covering the header and two leg blocks at 44-59 and 60-75. Slots never assigned, such as
        ' 42 and 43, stay Nothing.
        Dim arrCntrlNames(46 + 16 * (pnlBase.Controls.Count - 2)) As String
        arrCntrlNames(0) = Constants.OrderBean.f_Destination
        arrCntrlNames(1) = Constants.OrderBean.f_Market
        arrCntrlNames(2) = Constants.OrderBean.f_Token
        arrCntrlNames(3) = Constants.OrderBean.f_NseToken
        arrCntrlNames(4) = Constants.OrderBean.f_Symbol
        arrCntrlNames(5) = Constants.OrderBean.f_Name
        arrCntrlNames(6) = Constants.OrderBean.f_InstrumentType
        arrCntrlNames(7) = Constants.OrderBean.f_ExpiryDate
        arrCntrlNames(8) = Constants.OrderBean.f_StrikePrice
        arrCntrlNames(9) = Constants.OrderBean.f_OptionType
        arrCntrlNames(10) = Constants.OrderBean.f_Volume
        arrCntrlNames(11) = Constants.OrderBean.f_Price
        arrCntrlNames(12) = Constants.OrderBean.f_TriggerPrice
        arrCntrlNames(13) = Constants.OrderBean.f_VolumeRemaining
        arrCntrlNames(14) = Constants.OrderBean.f_BuySellIndicator
        arrCntrlNames(15) = Constants.OrderBean.f_DisclosedVolume
        arrCntrlNames(16) = Constants.OrderBean.f_SolicitorPeriod
        arrCntrlNames(17) = Constants.UserBean.f_BackOfficeId
        arrCntrlNames(18) = Constants.OrderBean.f_Reason
        ' NSE sends only the good-till-date and IOC names; the second group of exchanges also
        ' names slot 19 GTC. Any other exchange leaves slots 19, 20 and 36 as Nothing.
        If mintExchangeId = Constants.General.EX_NSE_VALUE Then
            arrCntrlNames(36) = Constants.OrderBean.f_GoodTillDate
            arrCntrlNames(20) = Constants.OrderConstants.PARAMORDERIOC
        ElseIf mintExchangeId = Constants.General.EX_NCDEX_VALUE OrElse mintExchangeId = Constants.General.EX_NMCE_VALUE OrElse mintExchangeId = Constants.General.EX_DGCX_VALUE OrElse mintExchangeId = Constants.General.EX_MCX_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_USE_VALUE Then
            arrCntrlNames(36) = Constants.OrderBean.f_GoodTillDate
            arrCntrlNames(19) = Constants.OrderConstants.PARAMORDERGTC
            arrCntrlNames(20) = Constants.OrderConstants.PARAMORDERIOC
        End If
        arrCntrlNames(23) = Constants.OrderBean.f_ProClientIndicator
        arrCntrlNames(24) = Constants.OrderBean.f_Settlor
        ' These four exchanges get the institutional-client and Field1 names; MCX and DGCX get the
        ' same two plus Remarks at slot 33.
        If mintExchangeId = Constants.General.EX_NMCE_VALUE OrElse mintExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse mintExchangeId = Constants.General.EX_NSE_VALUE OrElse mintExchangeId = Constants.General.EX_USE_VALUE Then
            arrCntrlNames(31) = Constants.OrderBean.f_IntuitionalClient
            arrCntrlNames(30) = Constants.OrderBean.f_Field1
        ElseIf mintExchangeId = Constants.General.EX_MCX_VALUE OrElse mintExchangeId = Constants.General.EX_DGCX_VALUE Then
            arrCntrlNames(31) = Constants.OrderBean.f_IntuitionalClient
            arrCntrlNames(30) = Constants.OrderBean.f_Field1
            arrCntrlNames(33) = Constants.OrderBean.f_Remarks
        End If
        ' Empty names are placeholders that keep later slots at fixed positions; slot 29 is
        ' replaced by the RowState name below when modifying.
        arrCntrlNames(25) = ""
        arrCntrlNames(26) = ""
        arrCntrlNames(27) = Constants.OrderBean.f_OrderNumber
        arrCntrlNames(29) = ""
        arrCntrlNames(28) = ""
        arrCntrlNames(32) = ""
        arrCntrlNames(35) = Constants.OrderBean.f_ApproverRemarks
        arrCntrlNames(16) = Constants.OrderBean.f_SolicitorPeriod
        arrCntrlNames(34) = Constants.OrderBean.f_Series
        arrCntrlNames(37) = "AON"
        arrCntrlNames(38) = Constants.OrderBean.f_Field3
        arrCntrlNames(39) = "TotalMultiLegOrders"
        arrCntrlNames(40) = Constants.OrderBean.f_SpreadToken
        ' Modify adds the order Id and RowState names, matching the values GetValuesContract takes
        ' from mobjDerOrderInfo in the same case.
        If btnSubmit.Text = "Modify" Then
            arrCntrlNames(41) = Constants.OrderBean.f_Id
            arrCntrlNames(29) = Constants.OrderBean.f_RowState
        End If
        Dim intLegCount As Integer
        intCount = 0
        ' Starts at 2 because loop 1, the leg at control index 4, is described by the unsuffixed
        ' header names above.
        Dim intFirstLegId As Integer = 2
        Dim intLastLegId As Integer = pnlBase.Controls.Count - 1

        For intLegCount = intFirstLegId To intLastLegId
            Dim objMultilegOrdContrl As MultiLegOrderEntryControl
            Dim intTempCount As Integer = 5
            intTempCount = intTempCount - intLegCount
            ' Control index is 5 minus the loop number, so loop 2 reads index 3 and loop 3 reads
            ' index 2. GetValuesContract uses the same formula, which keeps each name block
            ' aligned with its leg's values.
            objMultilegOrdContrl = CType(pnlBase.Controls.Item(intTempCount), MultiLegOrderEntryControl)
            ' Hidden legs are skipped without using a block, so blocks stay contiguous while
            ' suffixes may have gaps; GetValuesContract skips the same legs.
            If objMultilegOrdContrl.Visible = True Then
                ' The first visible leg moves the offset to 43, so its block begins at slot 44,
                ' past the header range.
                If (intCount = 0) Then
                    intCount = 43
                End If
                arrCntrlNames(1 + intCount) = Constants.OrderBean.f_Market & intLegCount.ToString
                arrCntrlNames(2 + intCount) = Constants.OrderBean.f_Token & intLegCount.ToString
                arrCntrlNames(3 + intCount) = Constants.OrderBean.f_NseToken & intLegCount.ToString
                arrCntrlNames(4 + intCount) = Constants.OrderBean.f_Symbol & intLegCount.ToString
                arrCntrlNames(5 + intCount) = Constants.OrderBean.f_Name & intLegCount.ToString
                arrCntrlNames(6 + intCount) = Constants.OrderBean.f_InstrumentType & intLegCount.ToString
                arrCntrlNames(7 + intCount) = Constants.OrderBean.f_ExpiryDate & intLegCount.ToString
                arrCntrlNames(8 + intCount) = Constants.OrderBean.f_StrikePrice & intLegCount.ToString
                arrCntrlNames(9 + intCount) = Constants.OrderBean.f_OptionType & intLegCount.ToString
                arrCntrlNames(10 + intCount) = Constants.OrderBean.f_Volume & intLegCount.ToString
                arrCntrlNames(11 + intCount) = Constants.OrderBean.f_Price & intLegCount.ToString
                arrCntrlNames(12 + intCount) = Constants.OrderBean.f_TriggerPrice & intLegCount.ToString
                arrCntrlNames(13 + intCount) = Constants.OrderBean.f_VolumeRemaining & intLegCount.ToString
                arrCntrlNames(14 + intCount) = Constants.OrderBean.f_BuySellIndicator & intLegCount.ToString
                arrCntrlNames(15 + intCount) = Constants.OrderBean.f_DisclosedVolume & intLegCount.ToString
                arrCntrlNames(16 + intCount) = Constants.OrderBean.f_SolicitorPeriod & intLegCount.ToString
                ' Each leg block is 16 slots wide: offsets 43 then 59 give blocks 44-59 and 60-75.
                intCount = 16 + intCount
            End If
        Next intLegCount
        Return arrCntrlNames
    End Function

    ''' <summary>
    ''' Stores the order info for a later modify. Shows the brokerage button only for a normal user
    ''' with no sub-users outside the admin menu. Any exception is logged and not rethrown.
    ''' </summary>
    Public Sub PlaceOrder(ByVal pobjDerOrderInfo As DerivativesOrderInfo)
        Try
            mobjDerOrderInfo = pobjDerOrderInfo
            If gobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso Not gobjBusinessLogic.LoginDetails.HasSubUsers AndAlso Not gblnIsAdminMenu Then
                btnBrokerage.Visible = True
                ' Invoked as a plain call with Nothing for sender and event arguments rather than
                ' from an event.
                EnableBtnBrokerage(Nothing, Nothing)
            Else
                btnBrokerage.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in PlaceOrder of frmMultilegOrderEntryPanel " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the value array that matches GetNamesContract: the leg at control index 4 fills header
    ''' slots 0 to 16, each other visible leg fills a 16-slot block from 44, and the order-wide
    ''' settings are written after the loop.
    ''' </summary>
    Public Function GetValuesContract() As String()
        ' Sized with the same formula as GetNamesContract, so both arrays have equal length.
        Dim arrCntrlValues(46 + 16 * (pnlBase.Controls.Count - 2)) As String
        Try
            Dim arrSize As Integer = 0
            Dim intVisibleLegCount As Integer = 0
            Dim intFirstLegId As Integer = 1
            Dim intLastLegId As Integer = pnlBase.Controls.Count - 1
            ' Starts at 1, one lower than GetNamesContract, because loop 1 reads the header leg at
            ' control index 4; later loop numbers reach the same controls in both methods.
            For intLegCount As Integer = intFirstLegId To intLastLegId
                Dim objMultilegOrdContrl As MultiLegOrderEntryControl
                Dim intTempCount As Integer = 5
                intTempCount = intTempCount - intLegCount
                objMultilegOrdContrl = CType(pnlBase.Controls.Item(intTempCount), MultiLegOrderEntryControl)
                ' Control.Update repaints any invalidated area of the leg before it is read;
                ' hidden legs are updated too.
                objMultilegOrdContrl.Update()
                ' Only visible legs are sent and counted; the count goes to slot 39, named
                ' TotalMultiLegOrders.
                If objMultilegOrdContrl.Visible = True Then
                    intVisibleLegCount = intVisibleLegCount + 1
                    ' Equity legs are read as SecurityBase and send blank instrument, expiry,
                    ' strike and option fields; legs in every other market are read as
                    ' ContractBase.
                    If objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_EQUITY_VALUE Then

                        Dim objOrderScriptDetail As Utilities.SecurityBase = objMultilegOrdContrl.ScriptDetail
                        ' Index 4 is the header leg: it writes the exchange id at slot 0 and the
                        ' unsuffixed slots. Any other index writes into the running leg block.
                        If intTempCount = 4 Then
                            arrCntrlValues(0) = objOrderScriptDetail.ExchangeId
                            arrCntrlValues(2) = objOrderScriptDetail.Id
                            arrCntrlValues(3) = objOrderScriptDetail.Token
                            arrCntrlValues(1) = objOrderScriptDetail.MarketId
                            arrCntrlValues(6) = ""
                            arrCntrlValues(4) = objOrderScriptDetail.Symbol
                            arrCntrlValues(7) = ""
                            arrCntrlValues(8) = ""
                            arrCntrlValues(9) = ""
                            arrCntrlValues(10) = objMultilegOrdContrl.txtqty.Text
                            arrCntrlValues(15) = objMultilegOrdContrl.txtRQty.Text
                            arrCntrlValues(11) = objMultilegOrdContrl.txtrate.Text
                            ' BUY is sent as 1 and any other side as 2.
                            If objMultilegOrdContrl.BuySell = "BUY" Then
                                arrCntrlValues(14) = 1
                            Else
                                arrCntrlValues(14) = 2
                            End If
                            arrCntrlValues(5) = objOrderScriptDetail.Name
                            arrCntrlValues(12) = ""
                            ' Protection applies only on ZALVITRO for derivative or currency legs
                            ' with a positive rate. CDec throws on non-numeric rate text, which
                            ' ends filling through the outer Catch.
                            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE) AndAlso CDec(objMultilegOrdContrl.txtrate.Text) > 0 Then
                                ' The contract's own default wins when its order settings are
                                ' enabled and its percentage is numeric and positive; otherwise
                                ' the global default is used if positive. Either value is scaled
                                ' by 100000000, so 2.5 becomes 250000000.
                                If objOrderScriptDetail.IsDefaultOrdSettings AndAlso IsNumeric(objOrderScriptDetail.defaultProtPer) AndAlso CDbl(objOrderScriptDetail.defaultProtPer) > 0 Then
                                    arrCntrlValues(36) = CDbl(objOrderScriptDetail.defaultProtPer) * 100000000
                                ElseIf glngDefaultProtectionPercentage > 0 Then
                                    arrCntrlValues(36) = glngDefaultProtectionPercentage * 100000000
                                Else
                                    arrCntrlValues(16) = ""
                                End If
                            Else
                                arrCntrlValues(16) = True
                            End If
                        Else
                            ' Uses the same 43 start and 16-slot stride as GetNamesContract, so
                            ' each block lines up with its suffixed names.
                            If arrSize = 0 Then
                                arrSize = 43
                            End If
                            arrCntrlValues(2 + arrSize) = objOrderScriptDetail.Id
                            arrCntrlValues(3 + arrSize) = objOrderScriptDetail.Token
                            arrCntrlValues(1 + arrSize) = objOrderScriptDetail.MarketId
                            arrCntrlValues(6 + arrSize) = ""
                            arrCntrlValues(4 + arrSize) = objOrderScriptDetail.Symbol
                            arrCntrlValues(7 + arrSize) = ""
                            arrCntrlValues(8 + arrSize) = ""
                            arrCntrlValues(9 + arrSize) = ""
                            arrCntrlValues(10 + arrSize) = objMultilegOrdContrl.txtqty.Text
                            arrCntrlValues(15 + arrSize) = objMultilegOrdContrl.txtRQty.Text
                            arrCntrlValues(11 + arrSize) = objMultilegOrdContrl.txtrate.Text
                            If objMultilegOrdContrl.BuySell = "BUY" Then
                                arrCntrlValues(14 + arrSize) = 1
                            Else
                                arrCntrlValues(14 + arrSize) = 2
                            End If
                            arrCntrlValues(5 + arrSize) = objOrderScriptDetail.Name
                            arrCntrlValues(12 + arrSize) = ""
                            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE) AndAlso CDec(objMultilegOrdContrl.txtrate.Text) > 0 Then
                                If objOrderScriptDetail.IsDefaultOrdSettings AndAlso IsNumeric(objOrderScriptDetail.defaultProtPer) AndAlso CDbl(objOrderScriptDetail.defaultProtPer) > 0 Then
                                    arrCntrlValues(16 + arrSize) = CDbl(objOrderScriptDetail.defaultProtPer) * 100000000
                                ElseIf glngDefaultProtectionPercentage > 0 Then
                                    arrCntrlValues(16 + arrSize) = glngDefaultProtectionPercentage * 100000000
                                Else
                                    arrCntrlValues(16 + arrSize) = ""
                                End If
                            Else
                                arrCntrlValues(16 + arrSize) = ""
                            End If
                            arrSize = 16 + arrSize
                        End If
                    Else
                        ' Non-equity legs are read as ContractBase, which supplies the second set
                        ' of fields used below (NCNSPNCNID1, NCNSPNCNID2, Symbol1, Symbol2,
                        ' Token2, ExpiryDate2).
                        Dim objOrderScriptDetail As Utilities.ContractBase = objMultilegOrdContrl.ScriptDetail
                        If intTempCount = 4 Then
                            arrCntrlValues(0) = objOrderScriptDetail.ExchangeId

                            ' For market ids 200 and 400 the header leg's own Id goes to slot 40,
                            ' the SpreadToken name. When modifying, the stored order's id and row
                            ' state fill slots 41 and 29.
                            If objOrderScriptDetail.MarketId = 200 OrElse objOrderScriptDetail.MarketId = 400 Then
                                arrCntrlValues(40) = objOrderScriptDetail.Id
                                If btnSubmit.Text = "Modify" Then
                                    arrCntrlValues(41) = mobjDerOrderInfo.OrderId
                                    arrCntrlValues(29) = mobjDerOrderInfo.RowState
                                End If
                            End If

                            ' For market 200 and 400, the header leg sends NCNSPNCNID2 and Symbol2
                            ' instead of Id and Symbol; other legs of those markets send
                            ' NCNSPNCNID1 and Symbol1.
                            arrCntrlValues(2) = IIf(objOrderScriptDetail.MarketId = 200 OrElse objOrderScriptDetail.MarketId = 400, objOrderScriptDetail.NCNSPNCNID2, objOrderScriptDetail.Id)
                            ' For the header leg, contract ids above 50000000 take Token2 and
                            ' ExpiryDate2; an id of 40000000 sends Token and ExpiryDate.
                            If objOrderScriptDetail.Id > 50000000 Then
                                arrCntrlValues(3) = objOrderScriptDetail.Token2
                            Else
                                arrCntrlValues(3) = objOrderScriptDetail.Token 'NseToken
                            End If
                            ' Market 200 is sent as the derivative market id and 400 as the
                            ' currency market id; other ids pass through unchanged. The protection
                            ' test below reads ScriptDetail.MarketId itself, not this remapped
                            ' value.
                            If objOrderScriptDetail.MarketId = 200 Then
                                arrCntrlValues(1) = Constants.General.MKT_DERIVATIVE_VALUE
                            ElseIf objOrderScriptDetail.MarketId = 400 Then
                                arrCntrlValues(1) = Constants.General.MKT_CURRENCY_VALUE
                            Else
                                arrCntrlValues(1) = objOrderScriptDetail.MarketId
                            End If
                            arrCntrlValues(6) = objOrderScriptDetail.InstrumentName
                            arrCntrlValues(4) = IIf(objOrderScriptDetail.MarketId = 200 OrElse objOrderScriptDetail.MarketId = 400, objOrderScriptDetail.Symbol2, objOrderScriptDetail.Symbol)
                            If objOrderScriptDetail.Id > 50000000 Then
                                arrCntrlValues(7) = objOrderScriptDetail.ExpiryDate2
                            Else
                                arrCntrlValues(7) = objOrderScriptDetail.ExpiryDate
                            End If
                            arrCntrlValues(8) = objOrderScriptDetail.StrikePrice
                            arrCntrlValues(9) = objOrderScriptDetail.OptionType
                            arrCntrlValues(10) = objMultilegOrdContrl.txtqty.Text
                            arrCntrlValues(15) = objMultilegOrdContrl.txtRQty.Text
                            arrCntrlValues(11) = objMultilegOrdContrl.txtrate.Text
                            If objMultilegOrdContrl.BuySell = "BUY" Then
                                arrCntrlValues(14) = 1
                            Else
                                arrCntrlValues(14) = 2
                            End If
                            arrCntrlValues(5) = objOrderScriptDetail.Name
                            arrCntrlValues(12) = ""
                            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE) AndAlso CDec(objMultilegOrdContrl.txtrate.Text) > 0 Then
                                If objOrderScriptDetail.IsDefaultOrdSettings AndAlso IsNumeric(objOrderScriptDetail.defaultProtPer) AndAlso CDbl(objOrderScriptDetail.defaultProtPer) > 0 Then
                                    arrCntrlValues(16) = CDbl(objOrderScriptDetail.defaultProtPer) * 100000000
                                ElseIf glngDefaultProtectionPercentage > 0 Then
                                    arrCntrlValues(16) = glngDefaultProtectionPercentage * 100000000
                                Else
                                    arrCntrlValues(16) = ""
                                End If
                            Else
                                ' Outside the protection case, slot 16 of the header leg gets
                                ' True, which Option Strict Off stores as the string "True".
                                arrCntrlValues(16) = True
                            End If
                        Else
                            If arrSize = 0 Then
                                arrSize = 43
                            End If
                            arrCntrlValues(2 + arrSize) = IIf(objOrderScriptDetail.MarketId = 200 OrElse objOrderScriptDetail.MarketId = 400, objOrderScriptDetail.NCNSPNCNID1, objOrderScriptDetail.Id)
                            ' Non-header legs always send Token and ExpiryDate; they have no
                            ' id-based choice.
                            arrCntrlValues(3 + arrSize) = objOrderScriptDetail.Token
                            If objOrderScriptDetail.MarketId = 200 Then
                                arrCntrlValues(1 + arrSize) = Constants.General.MKT_DERIVATIVE_VALUE
                            ElseIf objOrderScriptDetail.MarketId = 400 Then
                                arrCntrlValues(1 + arrSize) = Constants.General.MKT_CURRENCY_VALUE
                            Else
                                arrCntrlValues(1 + arrSize) = objOrderScriptDetail.MarketId
                            End If
                            arrCntrlValues(6 + arrSize) = objOrderScriptDetail.InstrumentName
                            arrCntrlValues(4 + arrSize) = IIf(objOrderScriptDetail.MarketId = 200 OrElse objOrderScriptDetail.MarketId = 400, objOrderScriptDetail.Symbol1, objOrderScriptDetail.Symbol)
                            arrCntrlValues(7 + arrSize) = objOrderScriptDetail.ExpiryDate
                            arrCntrlValues(8 + arrSize) = objOrderScriptDetail.StrikePrice
                            arrCntrlValues(9 + arrSize) = objOrderScriptDetail.OptionType
                            arrCntrlValues(10 + arrSize) = objMultilegOrdContrl.txtqty.Text
                            arrCntrlValues(15 + arrSize) = objMultilegOrdContrl.txtRQty.Text
                            arrCntrlValues(11 + arrSize) = objMultilegOrdContrl.txtrate.Text
                            If objMultilegOrdContrl.BuySell = "BUY" Then
                                arrCntrlValues(14 + arrSize) = 1
                            Else
                                arrCntrlValues(14 + arrSize) = 2
                            End If
                            arrCntrlValues(5 + arrSize) = objOrderScriptDetail.Name
                            arrCntrlValues(12 + arrSize) = ""
                            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse objMultilegOrdContrl.ScriptDetail.MarketId = Constants.General.MKT_CURRENCY_VALUE) AndAlso CDec(objMultilegOrdContrl.txtrate.Text) > 0 Then
                                If objOrderScriptDetail.IsDefaultOrdSettings AndAlso IsNumeric(objOrderScriptDetail.defaultProtPer) AndAlso CDbl(objOrderScriptDetail.defaultProtPer) > 0 Then
                                    arrCntrlValues(16 + arrSize) = CDbl(objOrderScriptDetail.defaultProtPer) * 100000000
                                ElseIf glngDefaultProtectionPercentage > 0 Then
                                    arrCntrlValues(16 + arrSize) = glngDefaultProtectionPercentage * 100000000
                                Else
                                    arrCntrlValues(16 + arrSize) = ""
                                End If
                            Else
                                arrCntrlValues(16 + arrSize) = ""
                            End If
                            arrSize = 16 + arrSize
                        End If
                    End If
                End If
            Next
            ' These order-wide fields are set after the leg loop, so they replace anything the
            ' loop left in the same slots; good till date and slot 13 are always empty.
            arrCntrlValues(36) = "" 'good till date
            arrCntrlValues(13) = ""
            ' A PRO order sends pro/client flag 2, back office id BROKER and PRO in the
            ' institutional-client slot. Any other choice sends flag 1 and the client type in slot
            ' 28.
            If cboProClient.Text = Constants.General.PRO Then
                arrCntrlValues(23) = "2"
                arrCntrlValues(17) = "BROKER"
                arrCntrlValues(31) = "PRO"
            Else
                arrCntrlValues(23) = "1"
                arrCntrlValues(28) = cboClientType.Text.Trim
                ' When the control's text equals its sub-user detail, the sub-user's back office
                ' id is sent; otherwise the text itself is sent.
                If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                    arrCntrlValues(17) = ctlbackofficeid.SubUserBackOfficeId
                Else
                    arrCntrlValues(17) = ctlbackofficeid.MyTextData
                End If
            End If
            ' Slot 20, named IOC only for NSE and the second exchange group, is always 1; slot 30,
            ' Field1, is always "0".
            arrCntrlValues(20) = 1
            arrCntrlValues(30) = "0"
            arrCntrlValues(19) = ""
            arrCntrlValues(32) = ""
            arrCntrlValues(27) = ""
            arrCntrlValues(18) = "" 'Reason
            arrCntrlValues(33) = ""
            arrCntrlValues(39) = intVisibleLegCount
            ' All-or-none and the CNC product type are each sent as the YESNO Y or N constant; the
            ' CNC flag goes in the slot named Field3.
            If chkAON.Checked = True Then
                arrCntrlValues(37) = Constants.General.YESNO_Y
            Else
                arrCntrlValues(37) = Constants.General.YESNO_N
            End If
            If cboProductType.Text = Constants.General.PRODUCT_TYPE_CNC Then
                arrCntrlValues(38) = Constants.General.YESNO_Y
            Else
                arrCntrlValues(38) = Constants.General.YESNO_N
            End If
        Catch ex As Exception
            ' The error is logged and not rethrown, so the caller still receives and sends
            ' whatever the array holds at this point.
            Logger.WriteLog("Multileg OrderEntry GetValuesDerivative" & ex.Message)
        End Try
        Return arrCntrlValues
    End Function


#End Region

End Class
