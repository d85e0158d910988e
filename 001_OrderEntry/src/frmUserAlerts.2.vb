' Sets up and loads the alert-entry form, which defines price, volume, arbitrage and index alerts
' on either a security or contract or a market index. Load fills the interval list, then either
' preselects a target from a caret-separated Key in add mode or, in edit mode, reads the saved
' alert through a RecordHelper and fills the controls from it. The Security and Index radio
' buttons swap which panels are visible. Search results arrive through ReceiveSelectedScript,
' which fills either the symbol and series boxes or the contract selector. Value boxes carry
' amount or percentage tags that NumericKeyPress reads to filter keystrokes, and check boxes carry
' price-type codes. After an existing alert or a preselected key is loaded, the exchange, segment,
' symbol, contract and index controls are locked so the alert target cannot change.
Imports Utilities
Imports ContractSelector
Imports ContractSelector.ContractSelector
Imports RecordSplitter
Imports Constants
Imports GUI
Imports CommonDialog

Partial Public Class frmUserAlerts
    Inherits cmpForm

#Region "Variabels"

#End Region

#Region "Functions"

    Private Sub InitializeComponentCustom()
        gobjUtilityEMS.FillExchangeCombo(cboUAEXID, False)
        gobjUtilityEMS.SetExchangeId(cboUAEXID, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

        gobjUtilityEMS.FillMarketCombo(cboUASegmentId, False)
        FillAlertComboboxes()

        SetAmountTag()
        SetPriceTypeTagsForCheckBoxes()
        cboUAIndexName.DisplayMember = "Text"
        SetEventHandler(pnlIndexAlert)
        SetEventHandler(pnlSecurityAlert)
        DisablePriceTypeOptions(pnlIndexAlert)
        DisablePriceTypeOptions(pnlSecurityAlert)

        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        AddHandler txtUALTPChange.KeyPress, AddressOf NumericKeyPress
        AddHandler txtArbitrage.KeyPress, AddressOf NumericKeyPress
        AddHandler txtUAIndexChange.KeyPress, AddressOf NumericKeyPress

    End Sub
    ''' <summary>
    ''' Loads each comparison combo with the same three operators in the same order, so a given
    ''' SelectedIndex means the same comparison in every combo.
    ''' </summary>
    Private Sub FillAlertComboboxes()
        With cboLTP
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboUALTPChange
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With


        With cboMBPBuy
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboMBPSell
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboArbitrage
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboTradeVolume
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboIndex
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboUAIndexChange
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
        With cboTradeValue
            .Items.Add(UserAlertDetailBean.TYPE_GREATER_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_LESS_EQUAL)
            .Items.Add(UserAlertDetailBean.TYPE_EQUAL)
        End With
    End Sub

    Public WriteOnly Property UserID() As String
        Set(ByVal value As String)
            mstrUserId = value
        End Set
    End Property

    Public WriteOnly Property UserLogin() As String
        Set(ByVal value As String)
            mstrUSLoginId = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes mlngId as a string. Load compares it with ADD_MODE to choose between creating a new
    ''' alert and editing a saved one, so it must be set before the form loads.
    ''' </summary>
    Public Property UserAlertId() As String
        Get
            Return mlngId
        End Get
        Set(ByVal value As String)
            mlngId = value
        End Set
    End Property

    Public Property ListUserAlertsForm() As frmListUserAlerts
        Get
            Return mobjFrmListUserAlerts
        End Get
        Set(ByVal value As frmListUserAlerts)
            mobjFrmListUserAlerts = value
        End Set
    End Property

    ''' <summary>
    ''' Filters keystrokes for the change and arbitrage boxes. Every key is rejected first, and then
    ''' only digits, Backspace, Tab and a decimal point are let through.
    ''' </summary>
    Private Sub NumericKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = True
        If IsNumeric(e.KeyChar) = True OrElse e.KeyChar = Chr(Keys.Back) _
        OrElse e.KeyChar = "." OrElse e.KeyChar = Chr(Keys.Tab) Then
            e.Handled = False
        End If
        ' A second decimal point is refused. For example, typing '.' into '12.5' is blocked.
        If e.KeyChar = "." Then
            If (InStr(CType(sender, TextBox).Text, ".") > 0) Then
                e.Handled = True
            End If
        End If
        ' In a percentage-tagged box, a digit that would push the value above 100 is refused. With
        ' '10' in the box, '0' gives 100 and is accepted, while '5' gives 105 and is blocked. An
        ' empty box skips this check.
        If sender.Tag IsNot Nothing Then
            If Not (sender.text = "") AndAlso IsNumeric(e.KeyChar) Then
                If sender.Tag.ToUpper = Constants.General.PERCENTAGE_TAG.ToUpper AndAlso _
                (CLng(sender.text & e.KeyChar) <= 100) = False Then
                    e.Handled = True
                End If
            End If
        End If
        ' A minus sign is accepted only while the box is still empty, so it can appear only as the
        ' first character.
        If sender.text = "" AndAlso e.KeyChar = "-" Then
            e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' Marks the value boxes as amounts and each change radio button as either amount or
    ''' percentage. NumericKeyPress reads the sender's Tag and applies its 100 cap only to
    ''' percentage-tagged senders.
    ''' </summary>
    Private Sub SetAmountTag()
        txtLTP.Tag = Constants.General.AMOUNT_TAG
        txtUALTPChange.Tag = Constants.General.AMOUNT_TAG
        txtMBPBuy.Tag = Constants.General.AMOUNT_TAG
        txtMBPSell.Tag = Constants.General.AMOUNT_TAG
        txtArbitrage.Tag = Constants.General.AMOUNT_TAG
        txtIndex.Tag = Constants.General.AMOUNT_TAG
        txtUAIndexChange.Tag = Constants.General.AMOUNT_TAG
        txtTradeValue.Tag = Constants.General.AMOUNT_TAG
        rbnArbitrageAmount.Tag = Constants.General.AMOUNT_TAG
        rbnArbitragePercent.Tag = Constants.General.PERCENTAGE_TAG
        rbnUAIndexChangeAmount.Tag = Constants.General.AMOUNT_TAG
        rbnUAIndexChangePercent.Tag = Constants.General.PERCENTAGE_TAG
        rbnUALTPChangeAmount.Tag = Constants.General.AMOUNT_TAG
        rbnUALTPChangePercent.Tag = Constants.General.PERCENTAGE_TAG

        ' Trade volume is filtered by the shared numeric key handler instead of NumericKeyPress,
        ' so this form's decimal-point and percentage rules do not apply to it.
        AddHandler txtTradeVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub
    ''' <summary>
    ''' Caret-separated target key. When it is not blank in add mode, Load passes it to
    ''' PopulateContolsForKey to preselect the security, contract or index.
    ''' </summary>
    Public Property Key As String

    ''' <summary>
    ''' Stores each alert check box's price-type code in its Tag, so the code travels with the
    ''' control itself.
    ''' </summary>
    Public Sub SetPriceTypeTagsForCheckBoxes()

        chkLTP.Tag = Constants.UserAlertDetailBean.PRICETYPE_LTP
        chkUALTPChange.Tag = Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE
        chkMBPBuy.Tag = Constants.UserAlertDetailBean.PRICETYPE_MBPBUY
        chkMBPSell.Tag = Constants.UserAlertDetailBean.PRICETYPE_MBPSELL
        chkTradeVolume.Tag = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME
        chkTradeValue.Tag = Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
        chkArbitrage.Tag = Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG
        chkLowerCircuit.Tag = Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
        chkUpperCircuit.Tag = Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
        chkIndex.Tag = Constants.UserAlertDetailBean.PRICETYPE_INDEX
        chkUAIndexChange.Tag = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE
    End Sub
    ''' <summary>
    ''' Callback for search results. It acts only when the result's caller is this form, compared by
    ''' window handle, so results meant for other open forms are ignored.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Caller Is Nothing Then
                If CType(e.Caller, Form).Handle.GetHashCode.Equals(Me.Handle.GetHashCode) Then
                    Dim mobjScriptCollection As ScriptCollection = e.Script


                    ' Only the first script in the collection is used. An empty collection leaves
                    ' the fields unchanged, but the search form is still hidden below.
                    If mobjScriptCollection.Count > 0 Then
                        Dim objScript As IScript
                        objScript = mobjScriptCollection.Item(0)

                        Dim mstrExchange As String = objScript.ExchangeId
                        Dim mstrMarket As String = objScript.MarketId

                        ' Markets at or above the derivative value are treated as contracts and
                        ' loaded into the contract selector. Lower markets are securities, whose
                        ' symbol and series go into the text boxes.
                        If mstrMarket >= Constants.General.MKT_DERIVATIVE_VALUE Then
                            Dim contract As ContractBase = CType(objScript, ContractBase)
                            ctlContractSelector.SetExchangeMarket(mstrExchange, mstrMarket, "")
                            ctlContractSelector.InstrumentName = contract.InstrumentName
                            ctlContractSelector.Symbol = contract.Symbol
                            ctlContractSelector.ExpiryDate = contract.DisplayExpiryDate
                            ctlContractSelector.DisplayStrikePrice = contract.DisplayStrikePrice
                            ctlContractSelector.OptionType = contract.OptionType
                        Else
                            txtUASymbol.Text = objScript.Symbol
                            txtUASeries.Text = CType(objScript, SecurityBase).Series
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            ' An error while filling the fields only restores the cursor. The second block still
            ' runs, so the search form is hidden and this form is shown again.
            Me.Cursor = Cursors.Default
        End Try

        Try
            'Responsible for hiding the calling form ( search form ) as "Me" is added to
            'receiver Object ( the form on which a Search control has been placed )
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            Me.Visible = True
            Me.Activate()
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Control Events"
    ''' <summary>
    ''' Handles both radio buttons, so it runs for the button being cleared as well as the one being
    ''' set. Only the branch matching the checked button acts.
    ''' </summary>
    Private Sub rbnUASecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnUASecurity.CheckedChanged, rbnUAIndex.CheckedChanged
        If rbnUASecurity.Checked = True Then
            pnlSecurityAlert.Visible = True
            pnlSymbolSeries.Visible = True
            ctlContractSelector.Visible = True

            pnlIndexAlert.Visible = False
            pnlIndices.Visible = False
            lblIndices.Visible = False
            cboUAIndexName.Visible = False
            ' Reruns the segment-change handler with the current selection, as if the segment had
            ' just been chosen.
            cboUASegmentId_SelectedIndexChanged(sender, e)
            cboUAEXID.Enabled = True
            cboUASegmentId.Enabled = True
        ElseIf rbnUAIndex.Checked = True Then
            ' Index mode hides the security panels and discards any symbol, series and contract
            ' already entered, so a security target cannot remain attached to an index alert.
            pnlSymbolSeries.Visible = False
            ctlContractSelector.Visible = False
            pnlSecurityAlert.Visible = False
            pnlIndices.Visible = True
            pnlIndexAlert.Visible = True
            lblIndices.Visible = True
            cboUAIndexName.Visible = True
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = False
            Me.txtUASymbol.Text = ""
            Me.txtUASeries.Text = ""
            ClearContract(ctlContractSelector)
        End If
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Fills defaults and intervals, then branches on mlngId. Add mode keeps the symbol controls
    ''' disabled until a target is chosen, and edit mode reloads the saved alert.
    ''' </summary>
    Private Sub frmUserAlerts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        SetDefaultValues()
        LoadInterval()
        If mlngId = Constants.General.ADD_MODE Then
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = False
            If Not String.IsNullOrWhiteSpace(Key) Then
                PopulateContolsForKey()
            End If
        Else
            ' The cursor is reset before the fetch so it does not stay a wait cursor if the error
            ' branch below exits early.
            Me.Cursor = Cursors.Default
            ' The fetched alert is kept in both record helper fields, which refer to the same
            ' object.
            mobjRecordHelper = New RecordHelper(GetAlertDetails())
            mobjRH = mobjRecordHelper
            ' Row 0 holds a status. A nonzero code in field 0 means the fetch failed, and field 1
            ' holds the message, which is shown before leaving the form unfilled.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            mstrIndexName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, UserAlertBean.f_IndexName)
            FillControlsWithValues(Me.Controls)
            ' An index name in either the combo or the record marks this as an index alert.
            ' Setting the radio button fires the CheckedChanged handler, which shows the matching
            ' panel before its price-type details are filled.
            If cboUAIndexName.Text <> "" OrElse mstrIndexName <> "" Then
                rbnUAIndex.Checked = True
            Else
                rbnUASecurity.Checked = True
            End If

            If rbnUASecurity.Checked = True Then
                FillControlsWithPriceTypeDetails(pnlSecurityAlert)
            ElseIf rbnUAIndex.Checked = True Then
                FillControlsWithPriceTypeDetails(pnlIndexAlert)
            End If

            ' Locks the target so an edited alert cannot be moved to another security or index.
            EnableDisableControlOnEdit()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Offers eleven fixed interval choices from 10 to 600 and selects the first, 10, as the
    ''' default.
    ''' </summary>
    Private Sub LoadInterval()
        cboUAInterval.Items.Clear()
        cboUAInterval.Items.Add(New IntervalItems(10))
        cboUAInterval.Items.Add(New IntervalItems(20))
        cboUAInterval.Items.Add(New IntervalItems(30))
        cboUAInterval.Items.Add(New IntervalItems(40))
        cboUAInterval.Items.Add(New IntervalItems(50))
        cboUAInterval.Items.Add(New IntervalItems(60))
        cboUAInterval.Items.Add(New IntervalItems(120))
        cboUAInterval.Items.Add(New IntervalItems(180))
        cboUAInterval.Items.Add(New IntervalItems(240))
        cboUAInterval.Items.Add(New IntervalItems(300))
        cboUAInterval.Items.Add(New IntervalItems(600))
        cboUAInterval.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Decodes Key. A first item of 60 marks a security key of exchange, market and token; for
    ''' example, '60^E^M^T' gives exchange E, market M and token T. Any other first item makes the
    ''' second item an index id.
    ''' </summary>
    Private Sub PopulateContolsForKey()
        ' 60 ^ ExchangeId ^ MarketId ^ Token for securities, otherwise the index id is the second item
        Dim strArrKeyList() As String = Key.Split(CType("^", Char))
        If strArrKeyList(0) = 60 Then ' for Sec
            Dim strExchangeID As String = strArrKeyList(1)
            Dim strMarketID As String = strArrKeyList(2)
            Dim strToken As String = strArrKeyList(3)
            ' GetScript takes exchange, token and market in that order. If no script matches, no
            ' target is filled, but the selection controls are still locked at the end.
            Dim objScript As IScript = gobjUtilityScript.GetScript(strExchangeID, strToken, strMarketID)
            If objScript IsNot Nothing Then
                rbnUASecurity.Checked = True
                cboUAEXID.Text = gobjUtilityEMS.GetExchangeString(strExchangeID)
                cboUASegmentId.Text = gobjUtilityEMS.GetMarketString(strMarketID)
                ' Equity and EGR markets fill the symbol and series boxes. Every other market is
                ' treated as a contract, and its token is also passed to the selector.
                If objScript.MarketId = Constants.General.MKT_EQUITY_VALUE Or objScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                    txtUASymbol.Text = objScript.Symbol
                    txtUASeries.Text = CType(objScript, SecurityBase).Series
                Else

                    Dim Contract As ContractBase = CType(objScript, ContractBase)


                    ctlContractSelector.SetExchangeMarket(objScript.ExchangeId, objScript.MarketId, "")
                    ctlContractSelector.InstrumentName = Contract.InstrumentName

                    ctlContractSelector.Symbol = Contract.Symbol
                    ctlContractSelector.CurrentToken = Contract.Id

                    ctlContractSelector.ExpiryDate = Contract.DisplayExpiryDate
                    ctlContractSelector.DisplayStrikePrice = Contract.DisplayStrikePrice
                    ctlContractSelector.OptionType = Contract.OptionType
                End If

            End If

        Else ' for indices
            rbnUAIndex.Checked = True
            cboUAIndexName.Enabled = True
            Me.cboUAIndexName.Items.Clear()
            ' The index is looked up by the id from the key. The name combo is reduced to that
            ' single index and selected, and the exchange and segment are taken from the index's
            ' source and segment.
            Dim objIndices As UtilitiesHelper.Indices = CType(gobjUtilityScript.gobjIndicesById(strArrKeyList(1)), UtilitiesHelper.Indices)

            If objIndices IsNot Nothing Then
                cboUAEXID.Text = gobjUtilityEMS.GetExchangeString(objIndices.Source)
                cboUASegmentId.Text = gobjUtilityEMS.GetMarketString(objIndices.Segment)
                cboUAEXID.Enabled = False
                cboUASegmentId.Enabled = False
                cboUAIndexName.Items.Clear()
                cboUAIndexName.Items.Add(New IndexItem(objIndices.Id, objIndices.Name))
                cboUAIndexName.SelectedIndex = 0
            End If

        End If
        ' Runs for both kinds of key, whether or not the lookup succeeded.
        EnableDisableControlOnEdit()
    End Sub

    'This disables the selection controls at the time of loading the form
    Private Sub EnableDisableControlOnEdit()
        ' The levels group is locked along with the target fields.
        cboUAEXID.Enabled = False
        cboUASegmentId.Enabled = False
        gbxLevels.Enabled = False
        ctlContractSelector.Enabled = False
        txtUASymbol.Enabled = False
        txtUASeries.Enabled = False
        cboUAIndexName.Enabled = False

    End Sub

#End Region

End Class
