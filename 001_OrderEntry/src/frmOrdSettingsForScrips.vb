' Lets the user keep per-scrip default order values (disclosed quantity, quantity, price and
' protection percent) and shows the stored entries in lvwSearchedContracts. On load the exchange
' and market combos are filled and displayDetails copies the stored hashtable into the list;
' picking a row loads its values back into the editor and locks the scrip controls until Add or
' Edit unlocks them. Save runs ValidateValues, which resolves the scrip or contract for the chosen
' market, checks the default fields, then writes through saveNDisplayForEQ or
' saveNDisplayForContract and refreshes the matching list row. Storage and lookup calls pick their
' backend from gblnZALROROSelf and gblnZALROROAll: when either is set, DefaultOrderSettings and
' gobjUtilitySQLScript are used, otherwise DefaultOrderSettingsSqlite with
' gobjBusinessLogic.ScriptDetails or gobjUtilityScript. List rows are keyed by the string
' Id^ExchangeId^MarketId, held in a zero-width first column.
#Region " Imports "

Imports Constants.General
Imports Utilities
Imports CommonDialog

#End Region

''' <summary>
''' Form state lives partly in the controls and partly in mobjSripDtls; the mstr fields are written
''' only by SetValuesFromControl and, for mstrSeries, by the load handler's default series.
''' </summary>
Public Class frmOrdSettingsForScrips
    Inherits GUI.cmpForm
#Region "Constants Variables and Enumeration"

    ''' <summary>
    ''' Series put into both txtSeries and mstrSeries on load when the contract panel is not
    ''' showing.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"

#End Region

#Region "Variables"

    '-------------------------------------------------------------------' 
    Private mstrExchange As String = ""
    ''' <summary>
    ''' Together with mstrExchange above, these fields hold a snapshot taken by
    ''' SetValuesFromControl: for equity the symbol and series with every contract field blanked,
    ''' otherwise the contract selector's values.
    ''' </summary>
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    ''' <summary>
    ''' Numeric expiry from GetLongExpiryDateForScript; set to 0 for equity, and left at its
    ''' previous value when the selector's expiry text is blank.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    ''' <summary>
    ''' Hashtable of stored settings keyed by the Id^ExchangeId^MarketId token, each value a
    ''' structOrdValues. It is reassigned from the chosen store's mobjScripWiseOrdSett on every
    ''' displayDetails call and read by row selection and delete.
    ''' </summary>
    Private mobjSripDtls As Hashtable
    '-------------------------------------------------------------------' 
#End Region

#Region "Form Events"

    ''' <summary>
    ''' Unlocks only the four default value boxes; the scrip controls stay locked from row
    ''' selection, so a save after Edit targets the scrip already shown.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Call enableDisableValues(True)
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Both panels start hidden, so whichever one shows after PopulateControls was switched on
    ''' while the combos were filled; cboMarket_SelectedIndexChanged is the handler in this form
    ''' that sets them. The default exchange is applied only while its combo is enabled, the four
    ''' value boxes get a numeric key filter, and displayDetails builds the list last so its
    ''' first-row selection fills the editor.
    ''' </summary>
    Private Sub frmOrdSettingsForScrips_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '-------------------------------------------------------------------'
        pnlSeries.Visible = False
        pnlContract.Visible = False
        '-------------------------------------------------------------------'
        Call PopulateControls()
        '-------------------------------------------------------------------'
        If pnlContract.Visible Then
            ' A visible contract panel means a non-equity market is selected, so the selector
            ' starts on its first instrument; otherwise the equity editor gets the default series
            ' and focus goes to the exchange combo.
            ctlContractSelector.SelectFirstInstrumentName()
        Else
            txtSeries.Text = mstrDefaultSeries
            mstrSeries = mstrDefaultSeries
            cboExchange.Select()
        End If
        '-------------------------------------------------------------------'
        If cboExchange.Enabled Then cboExchange.Text = gstrDefaultExchange
        '-------------------------------------------------------------------'
        AddHandler txtDefaultDQ.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultPrc.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtPer.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        '-------------------------------------------------------------------'
        displayDetails()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the stored hashtable. FillListViewHeaders clears it first, so
    ''' calling this again after a delete does not duplicate rows.
    ''' </summary>
    Private Sub displayDetails()
        Try

            Dim pobjOrdValues As DefaultOrderSettings.structOrdValues
            'TO GET DATA
            FillListViewHeaders()

            ' The store is picked by the same flags used for saving and deleting, so the list
            ' shows what those calls wrote.
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                mobjSripDtls = DefaultOrderSettings.mobjScripWiseOrdSett
            Else
                mobjSripDtls = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett
            End If

            ' Index of the row just appended; each row's first column is the hashtable token and
            ' the remaining SubItems follow the column order set in FillListViewHeaders.
            Dim i As Int16

            ' A Nothing or empty hashtable leaves only the headers, and no row gets selected.
            If Not mobjSripDtls Is Nothing AndAlso mobjSripDtls.Count > 0 Then
                For Each pobjOrdValues In mobjSripDtls.Values
                    lvwSearchedContracts.Items.Add(pobjOrdValues.token)
                    i = CShort(lvwSearchedContracts.Items.Count - 1)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.symbol)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.series)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.scripname)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.instName)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.dispexpdt)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.DQ)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.QTY)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.PRICE)
                    lvwSearchedContracts.Items(i).SubItems.Add(pobjOrdValues.PROTPER)
                Next
                ' Selecting a row raises lvwSearchedContracts_SelectedIndexChanged, which loads
                ' that entry into the editor and locks the controls. Hashtable enumeration does
                ' not follow insertion order, so the first row is not necessarily the oldest
                ' entry. Any exception here ends the fill quietly and keeps the rows added so far.
                lvwSearchedContracts.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filling is skipped when gobjBusinessLogic or its EMS is Nothing, which leaves the combo
    ''' empty.
    ''' </summary>
    Private Sub PopulateExchange()
        If gobjBusinessLogic IsNot Nothing AndAlso _
            gobjBusinessLogic.EMS IsNot Nothing Then
            gobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)

        End If

    End Sub

    ''' <summary>
    ''' Same guard as PopulateExchange; without EMS the market combo stays empty.
    ''' </summary>
    Private Sub PopulateMarket()
        If gobjBusinessLogic IsNot Nothing AndAlso _
           gobjBusinessLogic.EMS IsNot Nothing Then
            gobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        End If
    End Sub

    ''' <summary>
    ''' Fills exchange before market; both calls quietly do nothing when gobjBusinessLogic.EMS is
    ''' missing.
    ''' </summary>
    Private Sub PopulateControls()
        PopulateExchange()
        PopulateMarket()

    End Sub

    ''' <summary>
    ''' Puts a stored entry's scrip back into the editor. The key is split on '^': for "500^1^2" the
    ''' token is "500", the exchange "1" and the market "2". Equity entries are looked up by the
    ''' struct's symbol and series; other markets are looked up by exchange, token and market. The
    ''' combos and the symbol or contract controls are then set from the object that was found.
    ''' </summary>
    Private Sub fillScripControls(ByVal pstrKey As String, ByVal pobjOrdValues As DefaultOrderSettings.structOrdValues)
        Dim pstrsplitarray() As String
        Dim pstrExch, pstrMarket, pstrToken As String
        ' Any failure, such as a key with fewer than three parts or a part CInt cannot convert, is
        ' caught and ignored, leaving the editor partly filled.
        Try
            pstrsplitarray = pstrKey.Split("^"c)
            pstrToken = pstrsplitarray(0)
            pstrExch = pstrsplitarray(1)
            pstrMarket = pstrsplitarray(2)
            ' Equity scrips are resolved by symbol and series rather than by the token.
            If pstrMarket = MKT_EQUITY_VALUE Then
                Dim pobjSecurity As SecurityBase

                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    pobjSecurity = CType(gobjUtilitySQLScript.GetScript(CInt(pstrExch), CInt(pstrMarket), pobjOrdValues.symbol, pobjOrdValues.series), SecurityBase)
                Else
                    pobjSecurity = CType(gobjBusinessLogic.ScriptDetails.GetScript(CInt(pstrExch), CInt(pstrMarket), pobjOrdValues.symbol, pobjOrdValues.series), SecurityBase)
                End If

                ' When no scrip is found, the editor keeps what it showed before; the contract
                ' branch below does the same.
                If pobjSecurity IsNot Nothing Then
                    cboExchange.Text = gobjBusinessLogic.EMS.GetExchangeString(pstrExch)
                    cboMarket.Text = gobjBusinessLogic.EMS.GetMarketString(pstrMarket)
                    txtCompanyName.Text = pobjSecurity.CompanyName
                    txtSymbol.Text = pobjSecurity.Symbol
                    txtSeries.Text = pobjSecurity.Series
                End If

            Else
                Dim pobjContract As ContractBase
                If gblnZALROROSelf OrElse gblnZALROROAll Then
                    ' Contracts are found by token, the first part of the key.
                    pobjContract = CType(gobjUtilitySQLScript.GetScript(CInt(pstrExch), CInt(pstrToken), CInt(pstrMarket)), ContractBase)
                Else
                    pobjContract = CType(gobjUtilityScript.GetScript(CInt(pstrExch), CInt(pstrToken), CInt(pstrMarket)), ContractBase)
                End If

                If pobjContract IsNot Nothing Then
                    cboExchange.Text = gobjBusinessLogic.EMS.GetExchangeString(pstrExch)
                    cboMarket.Text = gobjBusinessLogic.EMS.GetMarketString(pstrMarket)
                    ' These are the same assignments as in SetContractInterface, except that
                    ' SetOptionType is not set.
                    ctlContractSelector.InstrumentName = pobjContract.InstrumentName
                    ctlContractSelector.Symbol = pobjContract.Symbol
                    ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
                    ctlContractSelector.DisplayStrikePrice = CStr(pobjContract.DisplayStrikePrice)
                    ctlContractSelector.OptionType = pobjContract.OptionType
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Save path: resolves what the editor names, runs validateValuesFields, then saves. Equity
    ''' calls ValidateScript before GetScript and reports "Invalid symbol" or "Symbol does not
    ''' exist"; derivative, currency, commodity and SLB markets go through the contract helpers and
    ''' report contract errors. A market matching none of these, or equity with both flags off and
    ''' no ScriptDetails, does nothing and shows no message.
    ''' </summary>
    Private Sub ValidateValues()
        ' Result of the script or contract check; every branch that leaves it False ends with an
        ' error message and moves focus.
        Dim blnResult As Boolean = False

        If cboMarket.Text.Trim.ToUpper = MKT_EQUITY.ToUpper Then
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                blnResult = gobjUtilitySQLScript.ValidateScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CType(MKT_EQUITY_VALUE, Integer), Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text)

                ' An empty symbol fails here even if ValidateScript accepted it.
                If blnResult AndAlso txtSymbol.Text.Trim.Length > 0 Then
                    Dim objSecurity As SecurityBase
                    objSecurity = CType(gobjUtilitySQLScript.GetScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), _
                          CType(MKT_EQUITY_VALUE, Integer), txtSymbol.Text, txtSeries.Text), SecurityBase)

                    If objSecurity IsNot Nothing Then
                        If validateValuesFields(objSecurity) = True Then
                            saveNDisplayForEQ(objSecurity)
                        End If
                    Else
                        MyMessage.Show("Symbol does not exist", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                        txtSymbol.Select()
                    End If
                Else
                    MyMessage.Show("Invalid symbol", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    txtSymbol.Select()
                End If
            ElseIf gobjBusinessLogic IsNot Nothing AndAlso gobjBusinessLogic.ScriptDetails IsNot Nothing Then
                blnResult = gobjBusinessLogic.ScriptDetails.ValidateScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CType(MKT_EQUITY_VALUE, Integer), Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text, Nothing)

                If blnResult AndAlso txtSymbol.Text.Trim.Length > 0 Then
                    Dim objSecurity As SecurityBase
                    objSecurity = CType(gobjBusinessLogic.ScriptDetails.GetScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), _
                          CType(MKT_EQUITY_VALUE, Integer), txtSymbol.Text, txtSeries.Text), SecurityBase)

                    If objSecurity IsNot Nothing Then
                        If validateValuesFields(objSecurity) = True Then
                            saveNDisplayForEQ(objSecurity)
                        End If
                    Else
                        MyMessage.Show("Symbol does not exist", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                        txtSymbol.Select()
                    End If
                Else
                    MyMessage.Show("Invalid symbol", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    txtSymbol.Select()
                End If
            End If

        ElseIf cboMarket.Text.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_CURRENCY.ToUpper Or _
           cboMarket.Text.Trim.ToUpper = MKT_COMMODITIES.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_SLB.ToUpper Then
            ' Exchange and market ids come from the combo texts; the contract selector supplies
            ' the rest of the contract identity.
            If gobjBusinessLogic IsNot Nothing Then
                blnResult = ValidateContractBasedOnExchangeNMarket(ctlContractSelector, CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)))
                If blnResult Then
                    ' Reached only after the contract check above passes; a Nothing result still
                    ' reports "Contract does not exist".
                    Dim objContract As ContractBase = GetContractBasedOnExchange(ctlContractSelector, CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)))


                    If objContract IsNot Nothing Then
                        If validateValuesFields(objContract) = True Then
                            saveNDisplayForContract(objContract)
                        End If
                    Else
                        MyMessage.Show("Contract does not exist", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                        cboExchange.Select()
                    End If
                Else
                    MyMessage.Show("Invalid Contract", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    cboExchange.Select()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks the four default boxes for the scrip about to be saved and shows the first failure.
    ''' At least one box must hold text. Each filled box is then checked in the order price,
    ''' quantity, disclosed quantity, and a helper result other than "Success" counts as out of
    ''' range. Empty boxes are skipped, so a save with only a price entered checks nothing else.
    ''' </summary>
    Private Function validateValuesFields(ByVal pobjIScrip As IScript) As Boolean
        If txtDefaultDQ.Text.Trim.Length = 0 AndAlso txtDefaultQty.Text.Trim.Length = 0 AndAlso txtDefaultPrc.Text.Trim.Length = 0 AndAlso txtDefaultProtPer.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter atleast one Default value ", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtDefaultDQ.Select()
            Return False
        Else
            'validate price
            If (txtDefaultPrc.Text.Trim.Length > 0) Then
                ' The price text goes to ValidatePrice with fixed limits, and only the exact
                ' string "Success" passes.
                Dim strMessage As String = Utilities.UtilityValidateChar.ValidatePrice(txtDefaultPrc.Text, 9999999999.0, 0, 4, False)
                If strMessage <> "Success" Then
                    MyMessage.Show("Default Price Out of Range.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    cboExchange.Focus()
                    Return False
                End If
            End If
            'validate qty
            If (txtDefaultQty.Text.Trim.Length > 0) Then
                ' Quantity and DQ use the same ValidateVolume helper with different third and
                ' fifth arguments, so the values each accepts can differ.
                Dim strMessage As String = Utilities.UtilityValidateChar.ValidateVolume(txtDefaultQty.Text, 9999999999, 1, 0, False)
                If strMessage <> "Success" Then
                    MyMessage.Show("Default Quantity Out of Range.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    cboExchange.Focus()
                    Return False
                End If
            End If
            '------------------------------------------------------------------------------------------------------------------------------'
            If (txtDefaultDQ.Text.Trim.Length > 0) Then
                ' This result is trimmed before the compare, unlike the price and quantity
                ' results.
                Dim strMessage As String = Utilities.UtilityValidateChar.ValidateVolume(txtDefaultDQ.Text, 9999999999, 0, 0, True)
                If strMessage.Trim <> "Success" Then
                    MyMessage.Show("Default Disclosed Quantity Out of Range.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    Return False
                End If
                'validate Disclosed Qty
                If gobjUtilityEMS.GetMarketId(cboMarket.Text) = MKT_EQUITY_VALUE Then
                    ' Equity DQ must be a whole multiple of the scrip's board lot. With
                    ' BoardLotQuantity 100, a DQ of 250 leaves 50 and is rejected, while 200
                    ' passes.
                    If CDbl(txtDefaultDQ.Text) Mod pobjIScrip.BoardLotQuantity <> 0 Then
                        MyMessage.Show("Please enter a valid Disclosed Qty which is multiple of " & pobjIScrip.BoardLotQuantity, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                        Return False
                    End If
                Else
                    Dim lngLotsizeFromDPR As Integer
                    ' For MCX, and for ZALVITRO commodities, no lot multiple check is made on DQ.
                    If cboExchange.Text = EX_MCX OrElse _
                                        (cboExchange.Text = EX_ZALVITRO AndAlso _
                                        gobjUtilityEMS.GetMarketId(cboMarket.Text) = MKT_COMMODITIES_VALUE) Then
                    ElseIf cboExchange.Text = EX_NSE AndAlso (gobjUtilityEMS.GetMarketId(cboMarket.Text) = MKT_COMMODITIES_VALUE OrElse _
                                        gobjUtilityEMS.GetMarketId(cboMarket.Text) = MKT_CURRENCY_VALUE) Then
                        ' NSE commodity and currency use a lot of 1, so any whole DQ passes; 2.5
                        ' Mod 1 leaves 0.5 and would be rejected.
                        lngLotsizeFromDPR = 1
                        If CDbl(txtDefaultDQ.Text) Mod lngLotsizeFromDPR <> 0 Then
                            MyMessage.Show("Please enter a valid Disclosed Qty which is multiple of " & lngLotsizeFromDPR, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                            Return False
                        End If
                    Else
                        ' All other non-equity cases use the contract's board lot; with a lot of
                        ' 50, 150 passes and 120 is rejected because it leaves 20.
                        If CDbl(txtDefaultDQ.Text) Mod CType(pobjIScrip, ContractBase).BoardLotQuantity <> 0 Then
                            MyMessage.Show("Please enter a valid Disclosed Qty which is multiple of " & CType(pobjIScrip, ContractBase).BoardLotQuantity, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                            Return False
                        End If
                    End If
                End If
                ' This runs only when a DQ and a quantity are entered. A non-empty result from
                ' ValidateDQ rejects the DQ against the quantity.
                If txtDefaultQty.Text.Trim.Length > 0 AndAlso OrderEntry.CashOrderEntry.ValidateDQ(CLng(txtDefaultQty.Text), CLng(txtDefaultDQ.Text)) <> "" Then
                    MyMessage.Show("DQ should be minimum 10% ", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    Return False
                End If


            End If
            ' Reached when every filled box passed; an empty DQ skips all DQ checks, including
            ' ValidateDQ.
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the equity defaults to the store picked by the flags, opening its table first when
    ''' mblnIsTblExists is False, then mirrors the entry in the list. The row key is
    ''' Id^ExchangeId^MarketId, the same shape that fillScripControls splits.
    ''' </summary>
    Private Sub saveNDisplayForEQ(ByVal lobjSecurity As SecurityBase)
        Dim i, j As Int16
        Dim blnIsDefaultvalueExists As Boolean = False
        Dim strKey As String = lobjSecurity.Id & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
        ' An empty list may have no columns yet, so the headers are rebuilt before any row is
        ' added; clearing an empty list loses nothing.
        If lvwSearchedContracts.Items.Count = 0 Then
            FillListViewHeaders()
        End If
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not DefaultOrderSettings.mblnIsTblExists Then DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            DefaultOrderSettings.saveOrderSettings(gobjUserScreenFieldsConn, lobjSecurity, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        Else
            If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            DefaultOrderSettingsSqlite.saveOrderSettings(gobjSQLLiteUserScreenFieldsCon, lobjSecurity, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        End If
        ' Linear search on the hidden first column. Only the first match is removed and the fresh
        ' row is appended at the end, so an edited entry moves to the bottom of the list.
        If lvwSearchedContracts.Items.Count > 0 Then
            For i = 0 To lvwSearchedContracts.Items.Count - 1
                If lvwSearchedContracts.Items(i).SubItems(0).Text = strKey Then
                    blnIsDefaultvalueExists = True
                    j = i
                    Exit For
                End If
            Next
        End If
        If blnIsDefaultvalueExists = True Then
            lvwSearchedContracts.Items.RemoveAt(j)
        End If
        lvwSearchedContracts.Items.Add(strKey)
        i = CShort(lvwSearchedContracts.Items.Count - 1)
        lvwSearchedContracts.Items(i).SubItems.Add(lobjSecurity.Symbol)
        lvwSearchedContracts.Items(i).SubItems.Add(lobjSecurity.Series)
        lvwSearchedContracts.Items(i).SubItems.Add(lobjSecurity.Name)
        ' Instrument name and expiry stay blank for equity so the value columns keep their
        ' positions.
        lvwSearchedContracts.Items(i).SubItems.Add("")
        lvwSearchedContracts.Items(i).SubItems.Add("")
        lvwSearchedContracts.Items(i).SubItems.Add(txtDefaultDQ.Text)
        lvwSearchedContracts.Items(i).SubItems.Add(txtDefaultQty.Text)
        lvwSearchedContracts.Items(i).SubItems.Add(txtDefaultPrc.Text)
        lvwSearchedContracts.Items(i).SubItems.Add(txtDefaultProtPer.Text)
    End Sub

    ''' <summary>
    ''' Contract counterpart of saveNDisplayForEQ. It saves before rebuilding the headers, leaves
    ''' Series and Name blank, fills Instrument Name and Expiry Date, and wraps the list changes in
    ''' BeginUpdate and EndUpdate. Exceptions are swallowed, so if the save call throws, the list is
    ''' left unchanged and no message is shown.
    ''' </summary>
    Private Sub saveNDisplayForContract(ByVal lobjContract As ContractBase)
        Try
            Dim i, j As Int16
            Dim blnIsDefaultvalueExists As Boolean = False
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                If Not DefaultOrderSettings.mblnIsTblExists Then DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                DefaultOrderSettings.saveOrderSettings(gobjUserScreenFieldsConn, lobjContract, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            Else
                If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                DefaultOrderSettingsSqlite.saveOrderSettings(gobjSQLLiteUserScreenFieldsCon, lobjContract, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            End If

            If lvwSearchedContracts.Items.Count = 0 Then
                FillListViewHeaders()
            End If

            lvwSearchedContracts.BeginUpdate()
            ' The row is added as a prepared ListViewItem whose Text is the key, which gives it
            ' the same first column as the equity path.
            Dim lvwObject As New ListViewItem

            Dim strkey As String = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            blnIsDefaultvalueExists = False
            If lvwSearchedContracts.Items.Count > 0 Then
                For i = 0 To lvwSearchedContracts.Items.Count - 1
                    If lvwSearchedContracts.Items(i).SubItems(0).Text = strkey Then
                        blnIsDefaultvalueExists = True
                        j = i
                        Exit For
                    End If
                Next
            End If
            If blnIsDefaultvalueExists = True Then
                lvwSearchedContracts.Items.RemoveAt(j)
            End If
            lvwObject.Text = strkey
            lvwSearchedContracts.Items.Add(lvwObject)
            ' After the removal above, j is reused as the new row's index.
            j = CShort(lvwSearchedContracts.Items.Count - 1)
            lvwSearchedContracts.Items(j).SubItems.Add(lobjContract.Symbol)
            lvwSearchedContracts.Items(j).SubItems.Add("")
            lvwSearchedContracts.Items(j).SubItems.Add("")
            lvwSearchedContracts.Items(j).SubItems.Add(lobjContract.InstrumentName)
            lvwSearchedContracts.Items(j).SubItems.Add(lobjContract.DisplayExpiryDate)
            lvwSearchedContracts.Items(j).SubItems.Add(txtDefaultDQ.Text)
            lvwSearchedContracts.Items(j).SubItems.Add(txtDefaultQty.Text)
            lvwSearchedContracts.Items(j).SubItems.Add(txtDefaultPrc.Text)
            lvwSearchedContracts.Items(j).SubItems.Add(txtDefaultProtPer.Text)
            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Switches the editor between the equity panels (symbol, company name, series) and the
    ''' contract selector, then loads lookup data for the chosen exchange and market. The ids stay 0
    ''' when a combo is blank or EMS is missing. Any market text other than equity, including text
    ''' that matches no known market, leaves the contract panel showing.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lngExchange, lngMarket As Int32

        Dim blnIsScriptPanelVisible As Boolean = False

        '----------------------------------------------------------------------------------------'
        If gobjBusinessLogic IsNot Nothing AndAlso _
           gobjBusinessLogic.EMS IsNot Nothing Then
            '------------------------------------------------------------------------------------'
            If cboExchange.Text.Trim <> "" Then lngExchange = gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
            If cboMarket.Text.Trim <> "" Then lngMarket = gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
            '------------------------------------------------------------------------------------'
        End If

        If cboMarket.Text.Trim.ToUpper = MKT_EQUITY.ToUpper Then
            ' Only equity shows the symbol panels, and pnlSeries is re-enabled here.
            blnIsScriptPanelVisible = True
            pnlSeries.Enabled = True
        ElseIf cboMarket.Text.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_CURRENCY.ToUpper Or _
                    cboMarket.Text.Trim.ToUpper = MKT_COMMODITIES.ToUpper OrElse cboMarket.Text.Trim.ToUpper = MKT_SLB.ToUpper Then
            blnIsScriptPanelVisible = False
        End If

        If blnIsScriptPanelVisible Then
            pnlSymbol.Visible = True
            pnlCompanyName.Visible = True
            pnlSeries.Visible = blnIsScriptPanelVisible
            pnlContract.Visible = Not blnIsScriptPanelVisible
        Else
            pnlSymbol.Visible = False
            pnlCompanyName.Visible = False
            pnlSeries.Visible = False
            pnlContract.Visible = True
        End If

        If gblnZALROROAll OrElse gblnZALROROSelf Then
            ' Symbol choices load for both panel types. For contracts, the selector gets its
            ' exchange, market and expiry list, and then its first instrument is selected.
            txtSymbol.Choices = gobjUtilitySQLScript.GetScriptSymbols(lngExchange, lngMarket, "", "", False, False)
            If Not blnIsScriptPanelVisible Then
                ctlContractSelector.SetExchangeMarket(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), "")
                ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(lngExchange, gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.SelectFirstInstrumentName()
            Else
                txtCompanyName.Choices = gobjUtilitySQLScript.GetScriptCompanyName(lngExchange, lngMarket, "")
            End If

        ElseIf gobjBusinessLogic IsNot Nothing AndAlso gobjBusinessLogic.ScriptDetails IsNot Nothing Then
            ' ScriptDetails path. SLB selects the first instrument before asking for expiry dates,
            ' because that query uses the selector's InstrumentName and the first symbol choice.
            ' Other contract markets fetch every expiry date for the exchange and market first and
            ' select the instrument afterwards.
            txtSymbol.Choices = gobjBusinessLogic.ScriptDetails.GetScriptSymbols(lngExchange, lngMarket, "", "", False, False, "", "")

            If Not blnIsScriptPanelVisible Then
                ctlContractSelector.SetExchangeMarket(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), "")
                If cboMarket.Text.Trim.ToUpper = MKT_SLB.ToUpper Then
                    ctlContractSelector.SelectFirstInstrumentName()
                    ctlContractSelector.ExpiryDates = gobjBusinessLogic.ScriptDetails.GetExpiryDates(lngExchange, lngMarket, txtSymbol.Choices.GetValue(0), ctlContractSelector.InstrumentName, False, False)
                Else
                    ctlContractSelector.ExpiryDates = gobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(lngExchange, gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                    ctlContractSelector.SelectFirstInstrumentName()
                End If

            Else
                txtCompanyName.Choices = gobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lngExchange, lngMarket, "")
            End If
        End If



    End Sub

    ''' <summary>
    ''' Clears symbol and company choices left from the old exchange and lets EMS.OnExchangesChanged
    ''' refresh the market combo. When a market is set but its combo is disabled, the market handler
    ''' is called directly so the panels and choices still match the new exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged

        txtSymbol.Choices = Nothing
        txtCompanyName.Choices = Nothing
        Dim lngExchangeId As Int32
        If gobjBusinessLogic IsNot Nothing AndAlso _
           gobjBusinessLogic.EMS IsNot Nothing Then

            If cboExchange.Text.Trim <> "" Then lngExchangeId = CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange))

            gobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)

            If cboMarket.Text.Trim <> "" AndAlso Not cboMarket.Enabled Then Call cboMarket_SelectedIndexChanged(Nothing, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Copies the current selection into the mstr fields. Equity takes symbol and series and blanks
    ''' every contract field; otherwise the contract selector supplies symbol, instrument, expiry,
    ''' strike and option type. The expiry text is turned into mlngExpiryDate by the backend picked
    ''' by the flags.
    ''' </summary>
    Private Sub SetValuesFromControl()
        mstrExchange = cboExchange.Text
        mstrMarket = cboMarket.Text
        If mstrMarket.Trim.ToUpper = MKT_EQUITY.ToUpper Then
            mstrSymbol = txtSymbol.Text
            mstrSeries = txtSeries.Text
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrSeries = ""
            mstrInstrumentName = ctlContractSelector.InstrumentName
            mstrExpiryDate = ctlContractSelector.ExpiryDate
            If mstrExpiryDate.Trim <> "" Then
                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    mlngExpiryDate = CLng(gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, gobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
                Else
                    mlngExpiryDate = CLng(gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, gobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
                End If
            End If


            mstrStrikePrice = ctlContractSelector.DisplayStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If
    End Sub
    ''' <summary>
    ''' Loads a contract's fields into the selector and returns at once for Nothing; option type is
    ''' written to both OptionType and SetOptionType.
    ''' </summary>
    Private Sub SetContractInterface(ByVal pobjContract As ContractBase)
        If pobjContract Is Nothing Then Exit Sub

        ctlContractSelector.InstrumentName = pobjContract.InstrumentName
        ctlContractSelector.Symbol = pobjContract.Symbol
        ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
        ctlContractSelector.DisplayStrikePrice = CStr(pobjContract.DisplayStrikePrice)
        ctlContractSelector.OptionType = pobjContract.OptionType
        ctlContractSelector.SetOptionType = pobjContract.OptionType

    End Sub
    ''' <summary>
    ''' Validation, messages and saving all happen in ValidateValues; the button itself changes no
    ''' other state.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call ValidateValues()

    End Sub

    ''' <summary>
    ''' Clear removes both rows and columns, so each rebuild starts from an empty list and the ten
    ''' columns are added exactly once. The Token column has width 0, which hides it while keeping
    ''' it readable as SubItems(0); selection, save and delete all use that value as the key. Errors
    ''' here are swallowed.
    ''' </summary>
    Private Sub FillListViewHeaders()
        Try
            lvwSearchedContracts.BeginUpdate()
            lvwSearchedContracts.Clear()
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True

                .Columns.Add("Token", 0, HorizontalAlignment.Right)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 100, HorizontalAlignment.Left)
                .Columns.Add("Name", 100, HorizontalAlignment.Center)
                .Columns.Add("Instrument Name", 100, HorizontalAlignment.Left)
                .Columns.Add("Expiry Date", 100, HorizontalAlignment.Left)
                .Columns.Add("Default DQ", 100, HorizontalAlignment.Right)
                .Columns.Add("Default QTY", 100, HorizontalAlignment.Right)
                .Columns.Add("Default Price", 100, HorizontalAlignment.Right)
                .Columns.Add("Default Prot. %", 100, HorizontalAlignment.Right)

            End With
            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Loads the selected row's stored values into the editor and puts the form in view mode: both
    ''' control groups locked, Edit enabled and Save disabled. The row's hidden token is looked up
    ''' in mobjSripDtls, and a token missing from that hashtable changes nothing.
    ''' </summary>
    Private Sub lvwSearchedContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.SelectedIndexChanged
        If lvwSearchedContracts.SelectedItems.Count > 0 AndAlso Not mobjSripDtls Is Nothing Then
            Dim pstrToken As String
            Dim pobjStructOrdValues As DefaultOrderSettings.structOrdValues
            Try
                '----------------------------------------------------------------------------------'
                pstrToken = lvwSearchedContracts.SelectedItems(0).SubItems(0).Text

                If mobjSripDtls.ContainsKey(pstrToken) Then
                    pobjStructOrdValues = CType(mobjSripDtls(pstrToken), DefaultOrderSettings.structOrdValues)
                    txtDefaultDQ.Text = pobjStructOrdValues.DQ
                    txtDefaultQty.Text = pobjStructOrdValues.QTY
                    txtDefaultPrc.Text = pobjStructOrdValues.PRICE
                    txtDefaultProtPer.Text = pobjStructOrdValues.PROTPER
                    ' The scrip lookup splits the struct's own token, which must have three
                    ' '^'-separated parts.
                    fillScripControls(pobjStructOrdValues.token, pobjStructOrdValues)
                    btnEdit.Enabled = True
                    btnSave.Enabled = False
                    Call enableDisableValues(False)
                    Call enabledisablescripctls(False)
                End If
                '----------------------------------------------------------------------------------'
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks every control that identifies the scrip, on both the equity and the
    ''' contract panels.
    ''' </summary>
    Private Sub enabledisablescripctls(ByVal pblnvalue As Boolean)
        cboExchange.Enabled = pblnvalue
        cboMarket.Enabled = pblnvalue
        txtSymbol.Enabled = pblnvalue
        txtCompanyName.Enabled = pblnvalue
        txtSeries.Enabled = pblnvalue
        ctlContractSelector.Enabled = pblnvalue
    End Sub


    ''' <summary>
    ''' Locks or unlocks only the four default value boxes.
    ''' </summary>
    Private Sub enableDisableValues(ByVal pblnvalue As Boolean)
        txtDefaultDQ.Enabled = pblnvalue
        txtDefaultQty.Enabled = pblnvalue
        txtDefaultPrc.Enabled = pblnvalue
        txtDefaultProtPer.Enabled = pblnvalue
    End Sub


    ''' <summary>
    ''' Escape closes the form; while a child control has focus, the form receives keys only when
    ''' KeyPreview is on.
    ''' </summary>
    Private Sub frmOrdSettingsForScrips_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub


    ''' <summary>
    ''' Add mode unlocks everything and blanks the four values but leaves exchange, market and scrip
    ''' fields as they are, so a new entry starts from the last scrip shown.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call enabledisablescripctls(True)
        Call enableDisableValues(True)
        Call clearControls()
        btnEdit.Enabled = False
        btnSave.Enabled = True

    End Sub
    ''' <summary>
    ''' Clears only the default values, not the scrip selection.
    ''' </summary>
    Private Sub clearControls()
        txtDefaultDQ.Text = ""
        txtDefaultQty.Text = ""
        txtDefaultPrc.Text = ""
        txtDefaultProtPer.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes the selected row's entry by its hidden token from the store picked by the flags,
    ''' then rebuilds the list from the store through displayDetails. If nothing remains, the form
    ''' returns to add mode; otherwise displayDetails selects the first row, which reloads the
    ''' editor. Errors are swallowed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If lvwSearchedContracts.SelectedItems.Count > 0 AndAlso Not mobjSripDtls Is Nothing Then
                '----------------------------------------------------------------------------------'
                Dim pstrToken As String = lvwSearchedContracts.SelectedItems(0).SubItems(0).Text
                ' An empty token deletes nothing.
                If pstrToken IsNot Nothing AndAlso pstrToken.Length > 0 Then
                    If gblnZALROROSelf OrElse gblnZALROROAll Then
                        If Not DefaultOrderSettings.mblnIsTblExists Then DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                        DefaultOrderSettings.deleteOrdsetttingForScrip(gobjUserScreenFieldsConn, pstrToken)
                        Call displayDetails()
                        If lvwSearchedContracts.Items.Count = 0 Then
                            Call enabledisablescripctls(True)
                            Call enableDisableValues(True)
                            Call clearControls()
                            btnSave.Enabled = True
                        End If
                    Else
                        If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                        DefaultOrderSettingsSqlite.deleteOrdsetttingForScrip(gobjSQLLiteUserScreenFieldsCon, pstrToken)
                        Call displayDetails()
                        If lvwSearchedContracts.Items.Count = 0 Then
                            Call enabledisablescripctls(True)
                            Call enableDisableValues(True)
                            Call clearControls()
                            btnSave.Enabled = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs after each key. Once the text parses as a number above 100, it is cleared with a
    ''' message, so 100 is accepted and 150 is wiped; non-numeric text is left alone here.
    ''' </summary>
    Private Sub txtDefaultProtPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtPer.KeyUp
        If IsNumeric(txtDefaultProtPer.Text) Then
            If CDbl(txtDefaultProtPer.Text) > 100 Then
                MyMessage.Show("Protection % limit should not be greater than 100%", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                txtDefaultProtPer.Text = ""
                txtDefaultProtPer.Select()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the symbol with the first symbol the backend returns for the chosen company name, and
    ''' a blank company clears the symbol. A Nothing or empty result leaves the symbol as it was.
    ''' </summary>
    Private Sub txtCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompanyName.SelectedIndexChanged
        If txtCompanyName.Text.Trim.Length = 0 Then
            txtSymbol.Text = ""
        Else
            Dim lngExchange As Integer = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
            Dim lngMarket As Integer = CInt(gobjUtilityEMS.GetMarketId(cboMarket.Text))
            Dim pstrArray() As String
            If Not gblnZALROROAll AndAlso Not gblnZALROROSelf Then
                pstrArray = gobjUtilityScript.GetScriptSymbols(CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text)), CInt(gobjUtilityEMS.GetMarketId(cboMarket.Text)), "", txtCompanyName.Text, False, False, "", "")
            Else
                pstrArray = gobjUtilitySQLScript.GetScriptSymbols(CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text)), CInt(gobjUtilityEMS.GetMarketId(cboMarket.Text)), "", txtCompanyName.Text, False, False)
            End If
            If Not pstrArray Is Nothing AndAlso pstrArray.Length > 0 Then
                txtSymbol.Text = pstrArray(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the company box by typing routes to the handler above, which blanks the symbol.
    ''' </summary>
    Private Sub txtCompany_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompanyName.KeyUp
        If txtCompanyName.Text.Trim = "" Then
            txtCompany_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Leaving a non-empty symbol box runs the symbol handler, so a typed symbol also fills the
    ''' company name.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' For equity markets, fills the company name with the first name returned for the symbol, and
    ''' a blank symbol clears the company name. The call stack is searched for
    ''' txtCompany_SelectedIndexChanged: when that handler set the symbol, the company name is left
    ''' alone, so the two handlers don't overwrite each other.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        If txtSymbol.Text.Trim.Length = 0 Then
            txtCompanyName.Text = ""
        Else
            Dim lngExchange As Integer = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
            Dim lngMarket As Integer = CInt(gobjUtilityEMS.GetMarketId(cboMarket.Text))
            Dim pstrArray() As String
            If Not gblnZALROROAll AndAlso Not gblnZALROROSelf Then
                pstrArray = gobjUtilityScript.GetScriptCompanyName(lngExchange, lngMarket, txtSymbol.Text)
            Else
                pstrArray = gobjUtilitySQLScript.GetScriptCompanyName(lngExchange, lngMarket, txtSymbol.Text)
            End If
            If lngMarket = MKT_EQUITY_VALUE Then
                ' The guard matches the method name as text, so renaming
                ' txtCompany_SelectedIndexChanged would stop this check from ever matching.
                Dim objTrace As StackTrace = New StackTrace()

                If objTrace.ToString.Trim.IndexOf("txtCompany_SelectedIndexChanged") = -1 Then
                    If Not pstrArray Is Nothing AndAlso pstrArray.Length > 0 Then
                        txtCompanyName.Text = pstrArray(0)
                    End If
                End If
            End If
        End If
    End Sub

#End Region



End Class
