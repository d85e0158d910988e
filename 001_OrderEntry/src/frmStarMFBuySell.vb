' Runs a form that places a new mutual fund purchase or redemption order, or modifies an existing
' one, and sends it to the server. The constructor or SetValuesTotheControl loads the scheme's
' contract details into a "|"-split array. EnableDisableControl then switches the form between
' purchase and redeem and shows that scheme's limits in the title. On Place Order,
' ValidateParameter checks the entries against that array, and GetNames and GetValues build two
' parallel 48-slot arrays that GetDataFromServer posts to the add or edit URL. The reply comes
' back through OrderResponseArrived, which raises OrderSent on failure, and new-order forms are
' hidden rather than closed after sending.
Imports Constants.General
Imports System.Text
Imports CommonDialog

Public Class frmStarMFBuySell
    ''' <summary>
    ''' Slot positions shared by GetNames and GetValues, so a field name and its value sit at the
    ''' same index in the two arrays sent to the server; NO_OF_PARAMETERS equals 41, which is the
    ''' first slot that both functions fill by number (41 to 44).
    ''' </summary>
    Enum CMBuySellParameters
        Token
        NseToken
        ZalvitroToken
        Destination
        Market
        Symbol
        Series
        Volume
        Price
        TriggerPrice
        DisclosedVolume
        BackOfficeId
        Delivery
        BuySellIndicator
        AlphaChar
        ActualApproverId
        VolumeRemaining
        DisclosedVolumeRemaining
        AdminUsId
        UserId
        LoginId
        BatchOrder
        ProClientIndicator
        ParticipantCode
        IntuitionalClient
        GoodTillDate
        IOC
        TransactionCode
        OrderId
        OrderNumber
        Source
        BookType
        RowState
        Segment
        Group
        BlockDeal
        ParticipantType
        ExpectedApproverId
        Reason
        ApproverRemarks
        InstrumentType
        NO_OF_PARAMETERS
    End Enum
    ''' <summary>
    ''' Added as combo items, so each item's display text is the member name; GetValues compares
    ''' cmbTransactionType.Text with "Fresh".
    ''' </summary>
    Enum TransactionType
        Fresh
        Additional
    End Enum
    ''' <summary>
    ''' Member order matches the SelectedIndex values 0, 1 and 2 that SetValuesWhileEditOrder picks
    ''' for the stored mode codes C, N and anything else.
    ''' </summary>
    Enum TransactionModeIndex
        CDSLDemat
        NSDLDemat
        Physical
    End Enum
    ''' <summary>
    ''' Yes sits at index 0 and No at index 1, the indexes SetValuesWhileEditOrder selects for a
    ''' stored KYC code of "1" and for anything else.
    ''' </summary>
    Enum KYCIndex
        Yes
        No
    End Enum
    ''' <summary>
    ''' Set only by EnableDisableControl; it decides which side GetValues, ValidateParameter and the
    ''' scheme-change handler work with.
    ''' </summary>
    Private Property mblnIsPurchase As Boolean                       ' To check the Order is Purchase or Redeem
    ''' <summary>
    ''' Assigned "0" in both the constructor and SetValuesTotheControl, and sent as the Price of a
    ''' redemption.
    ''' </summary>
    Private Property mstrNav As String                               ' Nav
    Private Property mblnIsEdit As Boolean                           ' Whether the Form has been opened for Edit
    ''' <summary>
    ''' Sent as Token, NseToken and ZalvitroToken; the scheme-change handler replaces it with field
    ''' 0 of the contract details.
    ''' </summary>
    Private Property mstrUniqueNo As String                          ' Holds the selected Scheme unique No.
    ''' <summary>
    ''' Built once in the constructor and passed to every GetDataFromServer call, so add and edit
    ''' replies both reach OrderResponseArrived.
    ''' </summary>
    Dim mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned ' For Response MSG
    ''' <summary>
    ''' Shared by all instances, so with RETAIN_CLIENT on, the back office ID of the last new order
    ''' placed on any form pre-fills the next new order.
    ''' </summary>
    Public Shared mstrRetainClient As String            ' Retain Client
    ''' <summary>
    ''' Raised only from OrderResponseArrived on a failed reply, with "1" or "2" as the second
    ''' argument.
    ''' </summary>
    Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    ''' <summary>
    ''' Holds the order being modified; set only in edit mode, where GetValues copies its
    ''' identifiers back into the request.
    ''' </summary>
    Dim lobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Fields as this form uses them: 0 is the unique number, 8 the minimum purchase amount, 12 the
    ''' purchase cut-off, 14 the minimum redeem quantity and 18 the redeem cut-off.
    ''' </summary>
    Dim mobjStraMFContractDetailArray() As String
    ''' <summary>
    ''' In edit mode pobjRecordHelper must hold the order and pstrAmountOrQty must be a decimal
    ''' string, since both are read without checks; pstrNav is not stored, and mstrNav starts at
    ''' "0".
    ''' </summary>
    Public Sub New(ByVal pstrSchemeCode As String, ByVal pstrNav As String, ByVal pstrUniqueNo As String, ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean, Optional ByVal pstrAmountOrQty As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        InitializeComponent()
        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
        ' Folio and amount boxes accept only the keys passed by the shared numeric key handler.
        AddHandler txtFolio.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAmountorQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        If cmbSchemeCode.Choices.Length = 0 Then cmbSchemeCode.Choices = gobjUtilityScript.GetStarMFSchemeCode()

        ' Transaction Type
        If cmbTransactionType.Items.Count = 0 Then
            ' Items are added only when the combos are empty; each item is an enum value, so its
            ' text is the member name that GetValues compares as a string.
            cmbTransactionType.Items.Add(TransactionType.Fresh)
            cmbTransactionType.Items.Add(TransactionType.Additional)
        End If

        ' Transaction Mode Type
        If cmbTransactionMode.Items.Count = 0 Then
            cmbTransactionMode.Items.Add(TransactionModeIndex.CDSLDemat)
            cmbTransactionMode.Items.Add(TransactionModeIndex.NSDLDemat)
            cmbTransactionMode.Items.Add(TransactionModeIndex.Physical)
        End If

        ' transaction KYC
        If cmbKyc.Items.Count = 0 Then
            cmbKyc.Items.Add(KYCIndex.Yes)
            cmbKyc.Items.Add(KYCIndex.No)
        End If
        ' Index 0 of the mode combo is CDSLDemat, so the mode handler leaves the folio box
        ' disabled and empty at start.
        cmbTransactionType.SelectedIndex = 0
        cmbTransactionMode.SelectedIndex = 0
        cmbKyc.SelectedIndex = 0
        mstrUniqueNo = pstrUniqueNo
        mblnIsEdit = pblnIsEdit
        mstrNav = "0"
        cmbSchemeCode.Text = pstrSchemeCode


        BackOffice1.LoginDetails = gobjUtilityLoginDetails
        cboEUINDecl.SelectedIndex = 0

        If pblnIsEdit Then


            ' GetValues writes these record fields on placement, so they map back: ApproverRemarks
            ' is the folio, ExpectedApproverId the KYC code, ParticipantType the mode,
            ' ActualApproverId the transaction type, Field4 the EUINs and GiveUpFlag the minimum
            ' redemption flag.
            lobjRecordHelper = pobjRecordHelper
            Dim lstrApproverID As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_ExpectedApproverId)
            Dim lstrRemarks As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_ApproverRemarks)
            Dim lstrTransactionMode As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_ParticipantType)
            Dim lstrActualApproverID As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_ActualApproverId)
            Dim lstrBackOfficeID As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_USBackOfficeId)
            Dim lstrReason As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_Reason)
            Dim lstrSubBrokerCode As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_CounterPartyBroker)
            Dim lstrEUINs As String = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_Field4)
            Dim lblnMinRedemption As Boolean = False
            If lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_GiveUpFlag).Trim.ToString = "Y" Then
                lblnMinRedemption = True
            End If
            ' Amounts travel scaled by 10000, so a stored 50000000 shows as 5000; GetValues
            ' multiplies the entry back up before sending.
            txtAmountorQty.Text = Decimal.Parse(pstrAmountOrQty) / 10000
            btnPlaceOrder.Text = "Modify"
            ' Argument order follows SetValuesWhileEditOrder's parameters: the remarks field goes
            ' in as folio, the expected approver as KYC and the actual approver as transaction
            ' type.
            SetValuesWhileEditOrder(lstrRemarks, lstrApproverID, lstrTransactionMode, lstrActualApproverID, lstrBackOfficeID, lstrReason, lstrSubBrokerCode, lstrEUINs, lblnMinRedemption)


        End If
        ' Loaded before EnableDisableControl, which reads fields 8, 12, 14 and 18 of this array to
        ' build the title.
        mobjStraMFContractDetailArray = gobjUtilityScript.GetStraMFContracts(New StringBuilder, cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString.Split("|")
        ' Passing False as the second argument makes the call apply in edit mode too, where it
        ' locks the scheme, client, folio, type, mode, KYC and remarks inputs.
        EnableDisableControl(pblnIsPurchase, False)
    End Sub

    Private Sub cmbSchemeCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSchemeCode.SelectedIndexChanged
        ' The reply is either fields separated by "|" or, when it has no separator, a message to
        ' show the user.
        Dim lstrContractDetails As String = gobjUtilityScript.GetStraMFContracts(New StringBuilder, cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString
        mobjStraMFContractDetailArray = lstrContractDetails.Split("|")
        ' More than one field means the scheme was found, and field 0 becomes the unique number
        ' sent as the token.
        If mobjStraMFContractDetailArray.Length > 1 Then

            mstrUniqueNo = mobjStraMFContractDetailArray(0)
        Else
            MyMessage.Show(lstrContractDetails, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If

        ' Refreshes the title limits for the new scheme while keeping the current purchase or
        ' redeem side.
        EnableDisableControl(mblnIsPurchase, False)

    End Sub

    Private Sub cmbTransactionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransactionType.SelectedIndexChanged

    End Sub
    Private Sub btnPlaceOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click

        ' Nothing is sent when a check fails; ValidateParameter has already shown the message and
        ' focused the control.
        If Not ValidateParameter() Then Exit Sub
        If Not mblnIsEdit Then
            ' Saves the back office entry so EnableDisableControl can pre-fill it on the next new
            ' order.
            If OrderEntry.BuySellControl.RETAIN_CLIENT Then mstrRetainClient = BackOffice1.MyTextData
            ' GetNames and GetValues are evaluated here, so the side and amount in effect at the
            ' click go into the request; the reply goes to OrderResponseArrived through the stored
            ' delegate.
            GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames, GetValues, False, mobjMessageArrivedDelegate, False, "")
            ' Hidden, not closed, so a caller can reset and reuse the same form through
            ' SetValuesTotheControl.
            Me.Hide()
        Else
            ' Same two arrays, but GetNames and GetValues fill the order identifier slots because
            ' mblnIsEdit is set.
            GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNames, GetValues, False, mobjMessageArrivedDelegate, False, "")
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' A True pblnCalledFromOutside lets external callers switch the side of a new-order form while
    ''' leaving an edit form untouched.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal pIsPurchase As Boolean, ByVal pblnCalledFromOutside As Boolean)

        If pblnCalledFromOutside AndAlso mblnIsEdit Then
            Exit Sub
        End If

        mblnIsPurchase = pIsPurchase
        ' Redeem builds the title from fields 18 and 14 of the contract details, purchase from
        ' fields 12 and 8.
        If Not pIsPurchase = True Then   ' If Not Purchase, Redeem


            btnPlaceOrder.Text = "Redeem"
            lblAmountQty.Text = "Unit :"
            Me.Text = "Redeem CuttOff Time :" + mobjStraMFContractDetailArray(18) + "Min Redeem Qty : " + mobjStraMFContractDetailArray(14)
            TableLayoutPanel3.BackColor = Color.Red
            ' Switching to redeem selects Fresh; for new orders the type combo is then disabled,
            ' so GetValues sends ActualApproverId "1".
            cmbTransactionType.SelectedIndex = 0
        Else
            TableLayoutPanel3.BackColor = Color.DarkBlue
            Me.Text = "Purchase CuttOff Time :" + mobjStraMFContractDetailArray(12) + " Min Amount : " + mobjStraMFContractDetailArray(8)
            btnPlaceOrder.Text = "Purchase"
            lblAmountQty.Text = "Amount :"
        End If
        ' A new order starts clean: the back office field is emptied or refilled from
        ' mstrRetainClient, and any amount or folio typed before a side switch is cleared.
        If Not mblnIsEdit Then
            BackOffice1.SetTxtBackOfficeId = String.Empty
            If OrderEntry.BuySellControl.RETAIN_CLIENT Then
                BackOffice1.SetTxtBackOfficeId = mstrRetainClient
            End If

            cmbTransactionType.Enabled = pIsPurchase
            txtAmountorQty.Focus()
            txtAmountorQty.Text = ""
            txtFolio.Text = ""
        Else
            ' Edit mode freezes the scheme, back office, folio, type, mode, KYC and remarks
            ' inputs, leaving the amount editable.
            cmbSchemeCode.Enabled = False
            txtAmountorQty.Enabled = True
            BackOffice1.Enabled = False
            txtFolio.Enabled = False
            cmbTransactionType.Enabled = False
            cmbTransactionMode.Enabled = False
            cmbKyc.Enabled = False
            txtRemarks.Enabled = False
        End If
        Me.Focus()
        txtAmountorQty.Focus()

    End Sub

    ''' <summary>
    ''' Resets a hidden form for another scheme and side; the contract array is reloaded before
    ''' EnableDisableControl reads it.
    ''' </summary>
    Public Sub SetValuesTotheControl(ByVal pstrSchemeCode As String, ByVal pstrNav As String, ByVal pstrUniqueNo As String, ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean)
        mstrNav = "0"
        mstrUniqueNo = pstrUniqueNo
        cmbSchemeCode.Text = pstrSchemeCode
        mobjStraMFContractDetailArray = gobjUtilityScript.GetStraMFContracts(New StringBuilder, cmbSchemeCode.Text, String.Empty, String.Empty, String.Empty).ToString.Split("|")
        EnableDisableControl(pblnIsPurchase, False)
        txtRemarks.Text = ""
        txtFolio.Text = ""
        txtAmountorQty.Focus()

    End Sub

    ''' <summary>
    ''' Escape closes an edit form but only hides a new-order form, matching how Place Order ends
    ''' each case.
    ''' </summary>
    Public Sub frmStarMFBuySell_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Me.mblnIsEdit Then
                Me.Close()
                e.Handled = True
            Else
                Me.Hide()
                e.Handled = True
            End If
        End If
        If Not mblnIsEdit Then
            ' F1 or key code 107 (keypad plus) switches to purchase, and F2 or 109 (keypad minus)
            ' switches to redeem; only new-order forms can switch.
            If e.KeyCode = Keys.F1 OrElse e.KeyValue = 107 Then
                Me.EnableDisableControl(True, False)
                e.Handled = True
            ElseIf e.KeyCode = Keys.F2 OrElse e.KeyValue = 109 Then
                Me.EnableDisableControl(False, False)
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both this and GetValues fill a 48-slot array (indexes 0 to 47), so each name pairs with the
    ''' value at the same index; slots neither sets, such as InstrumentType (40) and 45 to 47, stay
    ''' Nothing in both.
    ''' </summary>
    Public Function GetNames() As String()
        Dim lstrSchemeOrderParamArr(47) As String
        lstrSchemeOrderParamArr(CMBuySellParameters.Token) = Constants.OrderBean.f_Token
        lstrSchemeOrderParamArr(CMBuySellParameters.NseToken) = Constants.OrderBean.f_NseToken
        lstrSchemeOrderParamArr(CMBuySellParameters.ZalvitroToken) = Constants.OrderBean.f_ZalvitroToken
        lstrSchemeOrderParamArr(CMBuySellParameters.Destination) = Constants.OrderBean.f_Destination
        lstrSchemeOrderParamArr(CMBuySellParameters.Market) = Constants.OrderBean.f_Market
        lstrSchemeOrderParamArr(CMBuySellParameters.Symbol) = Constants.OrderBean.f_Symbol
        lstrSchemeOrderParamArr(CMBuySellParameters.Series) = Constants.OrderBean.f_Series
        lstrSchemeOrderParamArr(CMBuySellParameters.Volume) = Constants.OrderBean.f_Volume
        lstrSchemeOrderParamArr(CMBuySellParameters.Price) = Constants.OrderBean.f_Price
        lstrSchemeOrderParamArr(CMBuySellParameters.TriggerPrice) = Constants.OrderBean.f_TriggerPrice
        lstrSchemeOrderParamArr(CMBuySellParameters.DisclosedVolume) = Constants.OrderBean.f_DisclosedVolume
        lstrSchemeOrderParamArr(CMBuySellParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        ' The Delivery slot carries the Field3 name; GetValues sends YESNO_Y there.
        lstrSchemeOrderParamArr(CMBuySellParameters.Delivery) = Constants.OrderBean.f_Field3
        lstrSchemeOrderParamArr(CMBuySellParameters.BuySellIndicator) = Constants.OrderBean.f_BuySellIndicator
        lstrSchemeOrderParamArr(CMBuySellParameters.AlphaChar) = Constants.OrderBean.f_AlphaChar
        lstrSchemeOrderParamArr(CMBuySellParameters.ActualApproverId) = Constants.OrderBean.f_ActualApproverId
        lstrSchemeOrderParamArr(CMBuySellParameters.VolumeRemaining) = Constants.OrderBean.f_VolumeRemaining
        lstrSchemeOrderParamArr(CMBuySellParameters.DisclosedVolumeRemaining) = Constants.OrderBean.f_DisclosedVolumeRemaining
        lstrSchemeOrderParamArr(CMBuySellParameters.AdminUsId) = Constants.OrderBean.f_AdminUsId
        ' The BatchOrder slot carries the Status field name, with an empty value from GetValues.
        lstrSchemeOrderParamArr(CMBuySellParameters.BatchOrder) = Constants.OrderBean.f_Status
        lstrSchemeOrderParamArr(CMBuySellParameters.ProClientIndicator) = Constants.OrderBean.f_ProClientIndicator
        lstrSchemeOrderParamArr(CMBuySellParameters.ParticipantCode) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.IntuitionalClient) = Constants.OrderBean.f_IntuitionalClient
        lstrSchemeOrderParamArr(CMBuySellParameters.GoodTillDate) = Constants.OrderBean.f_GoodTillDate
        lstrSchemeOrderParamArr(CMBuySellParameters.BookType) = Constants.OrderBean.f_BookType
        lstrSchemeOrderParamArr(CMBuySellParameters.BlockDeal) = Constants.OrderBean.f_BlockDeal
        lstrSchemeOrderParamArr(CMBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
        ' Order identifiers are named only when modifying; new orders send empty names with empty
        ' values in these slots.
        If Me.mblnIsEdit Then
            lstrSchemeOrderParamArr(CMBuySellParameters.TransactionCode) = Constants.OrderBean.f_TransactionCode
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderId) = Constants.OrderBean.f_Id
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderNumber) = Constants.OrderBean.f_OrderNumber

            lstrSchemeOrderParamArr(CMBuySellParameters.RowState) = Constants.OrderBean.f_RowState
            lstrSchemeOrderParamArr(CMBuySellParameters.Source) = Constants.OrderBean.f_Source
            lstrSchemeOrderParamArr(CMBuySellParameters.UserId) = Constants.UserBean.f_Id
            lstrSchemeOrderParamArr(CMBuySellParameters.LoginId) = Constants.UserBean.f_LoginId

        Else
            lstrSchemeOrderParamArr(CMBuySellParameters.TransactionCode) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderId) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderNumber) = ""

            lstrSchemeOrderParamArr(CMBuySellParameters.RowState) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.Source) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.UserId) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.LoginId) = ""
        End If

        lstrSchemeOrderParamArr(CMBuySellParameters.Segment) = Constants.OrderBean.f_Segment
        lstrSchemeOrderParamArr(CMBuySellParameters.Group) = Constants.OrderBean.f_Group

        lstrSchemeOrderParamArr(CMBuySellParameters.ParticipantType) = Constants.OrderBean.f_ParticipantType
        lstrSchemeOrderParamArr(CMBuySellParameters.Reason) = Constants.OrderBean.f_Reason
        lstrSchemeOrderParamArr(CMBuySellParameters.ExpectedApproverId) = Constants.OrderBean.f_ExpectedApproverId
        lstrSchemeOrderParamArr(CMBuySellParameters.ApproverRemarks) = Constants.OrderBean.f_ApproverRemarks
        ' Slots past the enum are filled by number; GetValues puts the sub-broker code, EUINs,
        ' EUIN declaration flag and minimum redemption flag at these same indexes.
        lstrSchemeOrderParamArr(41) = Constants.OrderBean.f_CounterPartyBroker
        lstrSchemeOrderParamArr(42) = Constants.OrderBean.f_Field4
        lstrSchemeOrderParamArr(43) = Constants.OrderBean.f_CoverUnCover
        lstrSchemeOrderParamArr(44) = Constants.OrderBean.f_GiveUpFlag


        Return lstrSchemeOrderParamArr
    End Function

    ''' <summary>
    ''' Reads the form controls directly, so it relies on ValidateParameter having accepted them
    ''' first, above all the numeric amount.
    ''' </summary>
    Public Function GetValues() As String()
        Dim lstrSchemeOrderParamArr(47) As String
        lstrSchemeOrderParamArr(CMBuySellParameters.Token) = mstrUniqueNo
        lstrSchemeOrderParamArr(CMBuySellParameters.NseToken) = mstrUniqueNo
        lstrSchemeOrderParamArr(CMBuySellParameters.ZalvitroToken) = mstrUniqueNo
        lstrSchemeOrderParamArr(CMBuySellParameters.Destination) = EX_ZALVITRO_VALUE
        lstrSchemeOrderParamArr(CMBuySellParameters.Market) = MKT_EGR_VALUE
        ' A purchase sends the amount as Price with Volume "1", and a redemption sends the units
        ' as Volume with Price mstrNav; both scale by 10000, so 2500.75 becomes 25007500.
        If mblnIsPurchase Then
            lstrSchemeOrderParamArr(CMBuySellParameters.Volume) = "1"
            lstrSchemeOrderParamArr(CMBuySellParameters.Price) = Convert.ToInt64(CDec(txtAmountorQty.Text.Trim) * 10000)
            lstrSchemeOrderParamArr(CMBuySellParameters.BuySellIndicator) = BUY_VALUE
        Else
            lstrSchemeOrderParamArr(CMBuySellParameters.Price) = mstrNav
            lstrSchemeOrderParamArr(CMBuySellParameters.Volume) = Convert.ToInt64(CDec(txtAmountorQty.Text.Trim) * 10000)
            lstrSchemeOrderParamArr(CMBuySellParameters.BuySellIndicator) = SELL_VALUE
        End If
        lstrSchemeOrderParamArr(CMBuySellParameters.Symbol) = cmbSchemeCode.Text
        lstrSchemeOrderParamArr(CMBuySellParameters.Series) = "*M"
        lstrSchemeOrderParamArr(CMBuySellParameters.VolumeRemaining) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.DisclosedVolume) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.DisclosedVolumeRemaining) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.TriggerPrice) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.BackOfficeId) = BackOffice1.SubUserLoginId
        lstrSchemeOrderParamArr(CMBuySellParameters.BlockDeal) = YESNO_N
        lstrSchemeOrderParamArr(CMBuySellParameters.ProClientIndicator) = "1"
        lstrSchemeOrderParamArr(CMBuySellParameters.IntuitionalClient) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.ParticipantCode) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.Delivery) = YESNO_Y
        lstrSchemeOrderParamArr(CMBuySellParameters.AlphaChar) = ""
        ' The texts compared here are enum member names shown by the combos: Fresh gives "1" and
        ' Additional "2"; CDSLDemat gives "C", NSDLDemat "N" and Physical "P".
        If cmbTransactionType.Text = "Fresh" Then
            lstrSchemeOrderParamArr(CMBuySellParameters.ActualApproverId) = CType(1, String)
        Else
            lstrSchemeOrderParamArr(CMBuySellParameters.ActualApproverId) = CType(2, String)
        End If
        If cmbTransactionMode.Text = "CDSLDemat" Then
            lstrSchemeOrderParamArr(CMBuySellParameters.ParticipantType) = "C"
        ElseIf cmbTransactionMode.Text = "NSDLDemat" Then
            lstrSchemeOrderParamArr(CMBuySellParameters.ParticipantType) = "N"
        Else
            lstrSchemeOrderParamArr(CMBuySellParameters.ParticipantType) = "P"
        End If
        ' The folio number travels in ApproverRemarks, and KYC Yes or No as "1" or "0" in
        ' ExpectedApproverId; the constructor reads them back from those fields in edit mode.
        lstrSchemeOrderParamArr(CMBuySellParameters.ApproverRemarks) = txtFolio.Text
        If cmbKyc.Text = "Yes" Then
            lstrSchemeOrderParamArr(CMBuySellParameters.ExpectedApproverId) = CType(1, String)
        Else
            lstrSchemeOrderParamArr(CMBuySellParameters.ExpectedApproverId) = CType(0, String)
        End If
        lstrSchemeOrderParamArr(CMBuySellParameters.AdminUsId) = gobjUtilityLoginDetails.UserId
        lstrSchemeOrderParamArr(CMBuySellParameters.BatchOrder) = ""
        lstrSchemeOrderParamArr(CMBuySellParameters.GoodTillDate) = 0
        ' Edit copies the order's ID, number, source, row state and user from the loaded record
        ' and sends TransactionCode "2040"; a new order sends the remarks with " ^" appended and
        ' IOC "0".
        If Me.mblnIsEdit Then
            lstrSchemeOrderParamArr(CMBuySellParameters.Reason) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.IOC) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.TransactionCode) = "2040"
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderId) = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_Id)
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderNumber) = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_OrderNumber)
            lstrSchemeOrderParamArr(CMBuySellParameters.Source) = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_Source)
            lstrSchemeOrderParamArr(CMBuySellParameters.RowState) = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_RowState)
            lstrSchemeOrderParamArr(CMBuySellParameters.UserId) = lobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.OrderBean.f_UsId)
            lstrSchemeOrderParamArr(CMBuySellParameters.LoginId) = BackOffice1.SubUserLoginId
        Else
            lstrSchemeOrderParamArr(CMBuySellParameters.Reason) = txtRemarks.Text & " ^"
            lstrSchemeOrderParamArr(CMBuySellParameters.IOC) = "0"
            lstrSchemeOrderParamArr(CMBuySellParameters.TransactionCode) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderId) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.OrderNumber) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.Source) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.RowState) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.UserId) = ""
            lstrSchemeOrderParamArr(CMBuySellParameters.LoginId) = ""
        End If
        lstrSchemeOrderParamArr(CMBuySellParameters.BookType) = ""

        lstrSchemeOrderParamArr(CMBuySellParameters.Segment) = "1"
        lstrSchemeOrderParamArr(CMBuySellParameters.Group) = ""
        lstrSchemeOrderParamArr(41) = txtSubBrCode.Text.Trim
        lstrSchemeOrderParamArr(42) = txtEUINs.Text.Trim
        ' Any declaration text containing "YES" sends "Y"; anything else sends "N".
        If Not cboEUINDecl Is Nothing AndAlso cboEUINDecl.Text.Trim.Contains("YES") Then
            lstrSchemeOrderParamArr(43) = "Y"
        Else
            lstrSchemeOrderParamArr(43) = "N"
        End If
        ' The checkbox goes out in the GiveUpFlag slot, which the constructor turns back into a
        ' checked box when it reads "Y".
        If chkMinRedemption.Checked Then
            lstrSchemeOrderParamArr(44) = "Y"
        Else
            lstrSchemeOrderParamArr(44) = "N"
        End If
        Return lstrSchemeOrderParamArr
    End Function

    ''' <summary>
    ''' Callback for both add and edit requests; row 0 of the reply holds the status in field 0 and
    ''' the message in field 1.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim lobjResponseHelper As New RecordSplitter.RecordHelper(pstrResponse)
        If lobjResponseHelper.getField(0, 0) <> SUCCESS_FLAG Then

            ' A failed reply containing "BUY", at its start too, raises OrderSent with "1" and no
            ' dialog. Any other failure is shown and raised with "2". A success reply raises
            ' nothing here.
            If lobjResponseHelper.getField(0, 1).Trim.ToUpper().IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(lobjResponseHelper.getField(0, 1), "1")
            Else
                MyMessage.Show(pstrResponse, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                RaiseEvent OrderSent(lobjResponseHelper.getField(0, 1), "2")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, showing a message and focusing the
    ''' control at fault; the minimums come from contract fields 8 for purchase and 14 for redeem.
    ''' </summary>
    Private Function ValidateParameter() As Boolean


        If cmbSchemeCode.Text.Trim.Length = 0 Then
            MyMessage.Show("Select the SchemeCode", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            cmbSchemeCode.Focus()
            Return False
        ElseIf gobjUtilityScript.GetSchemeDetails((cmbSchemeCode.Text)).Split("|").Length <= 1 Then
            MyMessage.Show("Selected SchemeCode not found", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            cmbSchemeCode.Focus()
            Return False

        ElseIf txtAmountorQty.Text.Trim.Length = 0 Then
            If mblnIsPurchase Then
                MyMessage.Show("Enter Amount for Scheme.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                MyMessage.Show("Enter Qty for Scheme.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
            txtAmountorQty.Focus()
            Return False
        End If
        If mblnIsPurchase Then
            ' With a minimum of 5000, an entry of 4999.50 is refused. The folio is checked only
            ' while its box is enabled (Physical mode), and for purchases only with Additional.
            If CDbl(txtAmountorQty.Text) < CDbl(mobjStraMFContractDetailArray(8)) Then
                MyMessage.Show("Purchase Amount must be >= " + mobjStraMFContractDetailArray(8), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtAmountorQty.Focus()
                Return False
            ElseIf Me.txtFolio.Enabled AndAlso cmbTransactionType.Text = TransactionType.Additional.ToString AndAlso (txtFolio.Text.Trim.Length = 0 OrElse CDec(Me.txtFolio.Text) < 1) Then
                MyMessage.Show("Enter valid value of folio No.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtFolio.Focus()
                Return False
            End If
        Else
            ' Both sides are rounded to whole numbers by CLng before comparing, so with a minimum
            ' of 10 an entry of 9.6 compares as 10.
            If CLng(txtAmountorQty.Text) < CLng(mobjStraMFContractDetailArray(14)) Then
                MyMessage.Show("Redeemption Qty must be >=" + mobjStraMFContractDetailArray(14), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtAmountorQty.Focus()
                Return False
            ElseIf Me.txtFolio.Enabled AndAlso (txtFolio.Text.Trim.Length = 0 OrElse CDec(Me.txtFolio.Text) < 1) Then
                MyMessage.Show("Enter valid value of folio No.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtFolio.Focus()
                Return False
            End If
        End If
        If BackOffice1.MyTextData.Trim.Length = 0 Then
            MyMessage.Show("Select BackOfficeID for Scheme.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            BackOffice1.Focus()
            Return False
        ElseIf mblnIsPurchase AndAlso Me.txtEUINs.Text.Trim.Length <= 0 Then
            MyMessage.Show("Enter valid value of EUINs.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            txtEUINs.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Maps stored codes back to combo indexes: KYC "1" selects Yes, mode C or N selects CDSL or
    ''' NSDL with anything else Physical, and type "1" selects Fresh.
    ''' </summary>
    Public Sub SetValuesWhileEditOrder(ByVal pstrFolio As String, ByVal pstrKYC As String, ByVal pstrTranMode As String, ByVal pstrTransType As String, ByVal pstrBackOfficeId As String, ByVal pstrRemarks As String, ByVal pstrSubBrokerCode As String, ByVal pstrEUINs As String, ByVal pblnMinRedemtion As Boolean)
        If pstrKYC = "1" Then
            cmbKyc.SelectedIndex = 0
        Else
            cmbKyc.SelectedIndex = 1
        End If
        If pstrTranMode.Trim.ToUpper = "C" Then
            cmbTransactionMode.SelectedIndex = 0
        ElseIf pstrTranMode.Trim.ToUpper = "N" Then
            cmbTransactionMode.SelectedIndex = 1
        Else

            cmbTransactionMode.SelectedIndex = 2
        End If

        If pstrTransType = "1" Then
            cmbTransactionType.SelectedIndex = 0
        Else
            cmbTransactionType.SelectedIndex = 1
        End If
        BackOffice1.SetTxtBackOfficeId = pstrBackOfficeId
        txtRemarks.Text = pstrRemarks
        ' The folio is set after the mode, because changing the mode clears the folio box.
        txtFolio.Text = pstrFolio
        txtSubBrCode.Text = pstrSubBrokerCode
        txtEUINs.Text = pstrEUINs
        ' The EUIN declaration combo gets its first item when EUINs are present and its second
        ' otherwise.
        If pstrEUINs.Length > 0 Then
            cboEUINDecl.SelectedIndex = 0
        Else
            cboEUINDecl.SelectedIndex = 1
        End If
        chkMinRedemption.Checked = pblnMinRedemtion

    End Sub

    ''' <summary>
    ''' Blocks |, ~ and ^ in remarks; GetValues sends the remarks into the Reason field with " ^"
    ''' appended.
    ''' </summary>
    Private Sub txtRemarks_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemarks.KeyPress
        If CType(e.KeyChar, String) = "|" OrElse CType(e.KeyChar, String) = "~" OrElse CType(e.KeyChar, String) = "^" Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbTransactionMode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTransactionMode.SelectedIndexChanged
        ' The folio is editable only in Physical mode, and any mode change empties it, so a folio
        ' never outlives the mode it was typed for.
        If cmbTransactionMode.Text = TransactionModeIndex.Physical.ToString() Then txtFolio.Enabled = True Else txtFolio.Enabled = False
        txtFolio.Text = ""
    End Sub
End Class
