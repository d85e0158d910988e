' Drives a multi-leg order entry form whose exchange is locked to ZALVITRO. Loading fills the
' exchange, client, pro/client, product and leg type combos and hooks the order response delegate.
' The add-leg button opens a multi-select contract search that reports back through
' ReceiveSelectedScript, pre-searching the symbol of the last leg control in pnlBase. The
' remaining helpers keep the two leg controls in step: one copies and locks quantity and rate, the
' other flips the buy/sell side. Retained-client state is written to shared values
' (BACKOFFICE_ID_OF_PREVIOUS_ORDER, CLIENT_TYPE_OF_PREVIOUS_ORDER) for later orders.
Imports Utilities
Imports Constants.General

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents btnAddLeg As GUI.cmpButton
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpPanel3 As GUI.cmpPanel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblLegType As GUI.cmpLabel
    Friend WithEvents cboLegType As GUI.cmpCombobox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents ctlbackofficeid As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnSubmit As GUI.cmpButton
    Public WithEvents pnlBase As GUI.cmpPanel
    Friend WithEvents pnlLable As GUI.cmpPanel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents chkRetainControl As GUI.cmpCheckbox
    Friend WithEvents chkAON As GUI.cmpCheckbox
    Friend WithEvents ChkIntraDel As GUI.cmpCheckbox
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents cboProClient As GUI.cmpCombobox
    Friend WithEvents lblProCli As GUI.cmpLabel
    Friend WithEvents cboProductType As GUI.cmpCombobox
    Friend WithEvents lblProdType As GUI.cmpLabel
    Friend WithEvents btnBrokerage As GUI.cmpButton

    ''' <summary>
    ''' Shared field, so every instance of this form uses the one object returned by GetInstance.
    ''' </summary>
    Public Shared mobjUtilityScip As UtilitiesHelper.UtilityScript = UtilitiesHelper.UtilityScript.GetInstance
    Private Shared mobjTokenColl_For_OPENMBP As New ArrayList

    Private Sub frmMultilegOrderEntryPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set before any order is sent, so responses arriving for this form reach
        ' OrderResponseArrived.
        mobjMessageArrivedDelegate = AddressOf OrderResponseArrived
        ctlbackofficeid.LoginDetails = gobjBusinessLogic.LoginDetails
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        ' The exchange is set to ZALVITRO, then MCX and NCDEX are removed and the combo is locked, so
        ' the user cannot pick another exchange.
        cboExchange.Text = EX_ZALVITRO
        cboExchange.Items.Remove(EX_MCX)
        cboExchange.Items.Remove(EX_NCDEX)
        cboExchange.Enabled = False
        ' Every direct child of the label panel is set to bold, size 8, in the panel's own font
        ' family; nested children keep their fonts.
        For intCtr As Integer = 0 To pnlLable.Controls.Count - 1
            pnlLable.Controls(intCtr).Font = New Font(pnlLable.Font.FontFamily.Name, 8, FontStyle.Bold)
        Next
        FillClientTypes()
        FillProCliCombo()
        FillProductTypeCombo()
        FillLegTypeCombo()

    End Sub

    ''' <summary>
    ''' Every branch leaves CLIENT as the only item, so PRO_CLIENT_INDICATOR and
    ''' mblnInstitutionalClient decide only whether the text is set inside the branch.
    ''' </summary>
    Private Sub FillClientTypes()

        If PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            cboClientType.Items.Add(CLIENT)

        ElseIf PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            cboClientType.Items.Add(CLIENT)
            cboClientType.Text = CLIENT

        ElseIf Not PRO_CLIENT_INDICATOR AndAlso mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            cboClientType.Items.Add(CLIENT)
            cboClientType.Text = CLIENT

        ElseIf Not PRO_CLIENT_INDICATOR AndAlso Not mblnInstitutionalClient Then

            cboClientType.Items.Clear()
            cboClientType.Items.Add(CLIENT)
            cboClientType.Text = CLIENT

        End If

        ' The first branch adds CLIENT without selecting it, so this fallback selects CLIENT
        ' whenever the list has items but nothing is selected.
        If cboClientType.SelectedIndex = -1 AndAlso cboClientType.Items.Count > 0 Then

            cboClientType.Text = CLIENT

        End If

    End Sub

    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlbackofficeid.BackOfficeIdChanged

        ' A blank sub-user detail never overwrites the stored back-office id, so the previous
        ' order's id survives an emptied control.
        If RETAIN_CLIENT Then
            If Not String.IsNullOrWhiteSpace(ctlbackofficeid.SubUserDetail) Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            End If
        End If

    End Sub

    Private Sub btnAddLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLeg.Click

        ' A new search form is built on each click; it calls back by the name
        ' "ReceiveSelectedScript" and also raises SelectionFinished to the handler added at the
        ' end.
        mobjSearchedScriptSearchForm = New Search.frmSearchContracts
        mobjSearchedScriptSearchForm.Caller = Me
        mobjSearchedScriptSearchForm.ReceiveFunctionName = "ReceiveSelectedScript"
        mobjSearchedScriptSearchForm.MultiSelect = True
        mobjSearchedScriptSearchForm.SetFormDetails()
        mobjSearchedScriptSearchForm.Show()
        mobjSearchedScriptSearchForm.Focus()
        mobjSearchedScriptSearchForm.ExchangeId = EX_ZALVITRO_VALUE
        mobjSearchedScriptSearchForm.FixExchange()
        ' Equity is the default market, replaced below by MarketID when that is positive.
        mobjSearchedScriptSearchForm.MarketId = MKT_EQUITY_VALUE
        FillClientTypes()

        If MarketID > 0 Then
            mobjSearchedScriptSearchForm.MarketId = MarketID

            ' The market is locked only for markets other than equity and derivative; those two
            ' stay free to change.
            If MarketID = MKT_EQUITY_VALUE OrElse MarketID = MKT_DERIVATIVE_VALUE Then

            Else
                mobjSearchedScriptSearchForm.FixMarket()
            End If
        End If

        Dim objSearch As MultiLegOrderEntryControl

        ' More than one control in pnlBase means at least one leg exists; the last one is taken as
        ' a MultiLegOrderEntryControl and its symbol searched with the capacity group fixed.
        If pnlBase.Controls.Count > 1 Then

            objSearch = pnlBase.Controls(pnlBase.Controls.Count - 1)
            mobjSearchedScriptSearchForm.CapacityGroup = CapacityGroup
            mobjSearchedScriptSearchForm.FixCapacityGroup()
            mobjSearchedScriptSearchForm.FindScrip(objSearch.ScriptDetail.Symbol, "", "", "", "", True)

        End If

        mobjSearchedScriptSearchForm.Activate()
        AddHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript

    End Sub

    ''' <summary>
    ''' The back-office id is stored only when client retention is on and the login has sub-users,
    ''' but the client type is recorded on every call.
    ''' </summary>
    Public Sub SetRetainClient()

        If RETAIN_CLIENT AndAlso gobjUtilityLoginDetails.HasSubUsers Then
            If RETAIN_CLIENT Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            Else
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If
        End If
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text

    End Sub

    Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    Private Sub EnableQtyRate()
        lobjMultiLegOrderEntryControl.txtqty.Enabled = True
        lobjMultiLegOrderEntryControl.txtrate.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs only when glngFNOToken exceeds 50000000 and the first leg's quantity is not blank; the
    ''' quantity is then copied to the other leg and that box is disabled until EnableQtyRate runs.
    ''' </summary>
    Private Sub DisableQty()

        If glngFNOToken > 50000000 Then
            If lobjMultiLegOrderEntryControl1.txtqty.Text.Trim <> "" Then
                lobjMultiLegOrderEntryControl.txtqty.Text = lobjMultiLegOrderEntryControl1.txtqty.Text
                lobjMultiLegOrderEntryControl.txtqty.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule as DisableQty, applied to the rate box.
    ''' </summary>
    Private Sub DisableRate()

        If glngFNOToken > 50000000 Then
            If lobjMultiLegOrderEntryControl1.txtrate.Text.Trim <> "" Then
                lobjMultiLegOrderEntryControl.txtrate.Text = lobjMultiLegOrderEntryControl1.txtrate.Text
                lobjMultiLegOrderEntryControl.txtrate.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the other leg to the opposite side of the first: index 0 on the first gives 1 on the
    ''' other, and any other index, including -1 for no selection, gives 0.
    ''' </summary>
    Private Sub ChangeBuySellSpreads()

        If lobjMultiLegOrderEntryControl1.cbobuysell.SelectedIndex = 0 Then
            lobjMultiLegOrderEntryControl.cbobuysell.SelectedIndex = 1
        Else
            lobjMultiLegOrderEntryControl.cbobuysell.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Mirror of ChangeBuySellSpreads, copying the opposite side from the other leg onto the first.
    ''' </summary>
    Private Sub ChangeBuySellSpreadsControl()

        If lobjMultiLegOrderEntryControl.cbobuysell.SelectedIndex = 0 Then
            lobjMultiLegOrderEntryControl1.cbobuysell.SelectedIndex = 1
        Else
            lobjMultiLegOrderEntryControl1.cbobuysell.SelectedIndex = 0
        End If

    End Sub

End Class
