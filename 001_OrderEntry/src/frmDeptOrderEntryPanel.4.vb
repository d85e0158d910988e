' Gathers an order from the panel's controls, checks it, and posts it to the server as a new order
' or as an edit of an existing one. A Buy/Sell click runs ValidateOrder first. Only when it
' returns "Success" does GetValuesFromControl copy the fields into mobjDeptOrderEntry, and then
' SaveOrder sends the name and value arrays built by GetNames and GetValues. DEPTParameters fixes
' the slot each field takes in both arrays, so the two builders must fill matching indexes. Server
' failures, and an optional local confirmation, are reported through the ForceFullOrderSent event,
' and the form closes right after sending.
Imports GUI
Imports HTTPRequestHelper
Imports Constants.OrderConstants
Imports Constants
Imports Constants.General
Imports Utilities
Imports RecordSplitter

Partial Public Class frmDeptOrderEntryPanel
    Inherits cmpForm

#Region "Enums"

    ''' <summary>
    ''' Slot numbers shared by GetNames and GetValues. A name and its value are paired only by
    ''' position, so renumbering a member moves both. GoodTillDate is pinned at 19, which leaves 18
    ''' without a member, and the rest count on from there up to NO_OF_PARAMETERS at 37.
    ''' </summary>
    Public Enum DEPTParameters
        Token
        Destination
        Market
        Symbol
        Volume
        Price
        DisclosedVolume
        BackOfficeId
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
        GoodTillDate = 19
        GoodTillTime
        IOC
        TransactionCode
        OrderId
        OrderNumber
        Source
        Segment
        Value
        DisclosedValue
        AON
        SettlementType
        EstAccruedInterest
        EstConsideration
        EstYieldToMaturity
        ClientType
        NegotiatingClients
        RowState
        NO_OF_PARAMETERS
    End Enum

#End Region

    ''' <summary>
    ''' Carries a message text and a buy/sell code. In this file that code is BUY_VALUE or
    ''' SELL_VALUE from SaveOrder, or the literal "1" or "2" from OrderResponseArrived.
    ''' </summary>
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Public Delegate Sub OrderSentEventHandler(ByVal pblnOrderSent As Boolean)

#Region "Form Entry Code"
    ''' <summary>
    ''' Copies the screen into mobjDeptOrderEntry. It runs only after ValidateOrder has passed,
    ''' because the CDec calls below throw on blank or non-numeric text. If the entry object is
    ''' Nothing, it does nothing.
    ''' </summary>
    Private Sub GetValuesFromControl()
        If Not mobjDeptOrderEntry Is Nothing Then
            mobjDeptOrderEntry.AON = chkAON.Checked
            mobjDeptOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserLoginId
            mobjDeptOrderEntry.ClientType = cboClientType.Text
            mobjDeptOrderEntry.Destination = EX_ZALVITRO_VALUE
            mobjDeptOrderEntry.DisclosedVolume = txtDisclosedVolume.Text
            mobjDeptOrderEntry.EstConsideration = CDec(txtConsideration.Text)
            mobjDeptOrderEntry.EstYieldToMaturity = CDec(txtYield.Text)
            mobjDeptOrderEntry.Exchange = EX_ZALVITRO_VALUE
            mobjDeptOrderEntry.Key = CurrentKey
            mobjDeptOrderEntry.LoginId = ctlBackOfficeId.SubUserLoginId
            mobjDeptOrderEntry.Market = MKT_DEBT_VALUE
            mobjDeptOrderEntry.Price = txtPrice.Text
            mobjDeptOrderEntry.OrderRetentionStatus = cboGoodTillCancel.Text
            If mobjDeptOrderEntry.OrderRetentionStatus = GOOD_TILL_DATE Then
                ' Good-till-date keeps only the date part, as whole seconds since 1970-01-01 local
                ' midnight with no time-zone shift. For example, 2 Jan 1970 at any hour gives
                ' 86400.
                mobjDeptOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate("1970-01-01"), dtpGoodTillDate.Value.Date)
            ElseIf mobjDeptOrderEntry.OrderRetentionStatus = GOOD_TILL_TIME Then
                ' Good-till-time keeps the full date and time. For example, 2 Jan 1970 01:00 gives
                ' 90000.
                mobjDeptOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate("1970-01-01"), dtpGoodTillDate.Value)
            ElseIf mobjDeptOrderEntry.OrderRetentionStatus = RETEN_IOC Then
                ' Only ever set to True here. If the retention choice is not IOC, the flag keeps
                ' whatever value the entry object already had.
                mobjDeptOrderEntry.ImmediateOrCancel = True
            End If
            ' Settlement text is mapped to the day offset, so "T+2" becomes 2. Any other text
            ' leaves SettlementType unchanged.
            If cboSettlementType.Text = "T+0" Then
                mobjDeptOrderEntry.SettlementType = 0
            ElseIf cboSettlementType.Text = "T+1" Then
                mobjDeptOrderEntry.SettlementType = 1
            ElseIf cboSettlementType.Text = "T+2" Then
                mobjDeptOrderEntry.SettlementType = 2
            End If
            mobjDeptOrderEntry.Source = EX_ZALVITRO_VALUE
            mobjDeptOrderEntry.UserId = ctlBackOfficeId.SubSelectedUserID
            mobjDeptOrderEntry.Value = CDec(txtValue.Text)
            ' For an "Institutional" segment (case-insensitive) with a disclosed value entered,
            ' the disclosed volume typed above is replaced by value divided by face value. For
            ' example, 500000 / 100000 gives 5.
            If Not String.IsNullOrWhiteSpace(txtDisclosedValue.Text) AndAlso _
                txtSegment.Text.Trim.ToUpper = ("Institutional".Trim.ToUpper) Then

                mobjDeptOrderEntry.DisclosedValue = CDec(txtDisclosedValue.Text)
                mobjDeptOrderEntry.DisclosedVolume = mobjDeptOrderEntry.DisclosedValue / mobjDeptOrderEntry.DeptContract.FaceValue
            End If
            mobjDeptOrderEntry.Volume = txtVolume.Text
            mobjDeptOrderEntry.VolumeRemaining = txtVolume.Text
            mobjDeptOrderEntry.NegotitatingClients = txtNegotiateClients.Text
        End If
    End Sub

    ''' <summary>
    ''' Returns "Success" or the first failing message, and moves focus to the offending control
    ''' where one is named. The checks run in a fixed order, so only the first problem found is
    ''' reported.
    ''' </summary>
    Private Function ValidateOrder() As String
        Dim lstrErrorMessage As String = "Success"
        ' Volume must be a whole number from 1 to 9999999999.
        lstrErrorMessage = UtilityValidateChar.ValidateVolume(txtVolume.Text, 9999999999, 1, 0, False)
        If lstrErrorMessage <> "Success" Then
            txtVolume.Focus()
            Return lstrErrorMessage
        End If
        ' Checked only when both quantities are filled. A blank disclosed quantity is allowed.
        If txtDisclosedVolume.Text.Trim.Length > 0 AndAlso txtVolume.Text.Trim.Length > 0 Then
            Dim llngDisclosedVolume As Long
            If Not Long.TryParse(txtDisclosedVolume.Text, llngDisclosedVolume) Then
                txtDisclosedVolume.Focus()
                Return "Please enter a valid Disclosed quantity."
            End If
            If llngDisclosedVolume > Long.Parse(txtVolume.Text) Then
                txtDisclosedVolume.Focus()
                Return "The Disclosed quantity cannot be greater than the actual quantity."
            End If
        End If

        'Validations for price
        lstrErrorMessage = UtilityValidateChar.ValidatePrice(txtPrice.Text, 9999999999.0, 0, 4, False)
        If lstrErrorMessage.Trim.ToUpper <> "Success".ToUpper Then
            txtPrice.Focus()
            Return (lstrErrorMessage)
        ElseIf mobjDeptOrderEntry.DeptContract.ActualTickSize > 0 Then
            ' The price text, with its decimal shifted by 2, must be an exact multiple of the tick
            ' size in paise, as the message states. With tick 5, 100.05 gives 10005, which divides
            ' evenly and passes. With tick 10, the same price leaves 5 and is rejected.
            If (CLng(UtilityValidateChar.ShiftDecimalInText(txtPrice.Text, 2)) Mod mobjDeptOrderEntry.DeptContract.ActualTickSize <> 0) Then
                txtPrice.Focus()
                Return ("Please enter a valid Price which is a multiple of " & mobjDeptOrderEntry.DeptContract.ActualTickSize & " paise")
            End If
        End If

        ' This runs before the blank-value check below, so it only applies when both boxes hold
        ' text.
        If Not String.IsNullOrWhiteSpace(txtDisclosedValue.Text) AndAlso Not String.IsNullOrWhiteSpace(txtValue.Text) Then
            If CDec(txtDisclosedValue.Text) > CDec(txtValue.Text) Then
                txtDisclosedValue.Focus()
                Return "The Disclosed Value cannot be greater than the Actual Value."
            End If
        End If

        If String.IsNullOrWhiteSpace(txtValue.Text) Then
            txtValue.Focus()
            Return "Value Can Not Be Blank"
        End If

        ' For segment "I", the value must be at least the face value and a whole multiple of it.
        ' With face value 100000, a value of 250000 leaves 50000 and is rejected, while 300000
        ' passes.
        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            If CDec(txtValue.Text) < mobjDeptOrderEntry.DeptContract.FaceValue Then
                txtValue.Focus()
                Return ("Value should be Greater Or Equal to the Face Value of the Contract (" & CStr(mobjDeptOrderEntry.DeptContract.FaceValue) & ")")
            Else
                If CDbl(txtValue.Text) Mod mobjDeptOrderEntry.DeptContract.FaceValue <> 0.0 Then
                    txtValue.Focus()
                    Return "Value should be in multiples of Face Value of the Contract (" & CStr(mobjDeptOrderEntry.DeptContract.FaceValue) & ")"
                End If
            End If
        End If

        If String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserBackOfficeId) Then
            ctlBackOfficeId.Focus()
            Return "Please Specify a Client Code"
        End If

        ' These three estimate fields are required because GetValuesFromControl converts them with
        ' CDec. No focus is moved for them.
        If String.IsNullOrWhiteSpace(txtAccruedInterest.Text) Then
            Return "Est Accured Interest Can Not Be Blank"
        End If

        If String.IsNullOrWhiteSpace(txtConsideration.Text) Then
            Return "Est Consideration Can Not Be Blank"
        End If

        If String.IsNullOrWhiteSpace(txtYield.Text) Then
            Return "Est Yield Can Not Be Blank"
        End If
        ' A ticked Negotiate box requires at least some text in the client-code list.
        If chkNegotiate.Checked AndAlso String.IsNullOrWhiteSpace(txtNegotiateClients.Text) Then
            Return "Please specify the Client Codes with whom you want to Negotiate your order else uncheck the Negotiate Option"
        End If
        Return lstrErrorMessage
    End Function

    ''' <summary>
    ''' Validation must come first. Copying unchecked text would throw in the CDec calls, and the
    ''' server call happens only on an exact "Success".
    ''' </summary>
    Private Sub btnBuySell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuySell.Click
        Dim lstrValidate As String
        lstrValidate = ValidateOrder()
        If lstrValidate = "Success" Then
            GetValuesFromControl()
            SaveOrder()
        Else
            MessageBox_Show(Me, lstrValidate, gstrMyTitle, gstrMyTitle, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Sends to the add or edit URL according to Mode, with the reply routed to
    ''' mobjMessageArrivedDelegate. In any other mode nothing is sent, but the form still closes.
    ''' </summary>
    Private Sub SaveOrder()
        If mobjDeptOrderEntry.Mode = ADD_ORDER_MODE Then
            GetDataFromServer(URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
        ElseIf mobjDeptOrderEntry.Mode = EDIT_ORDER_MODE Then
            GetDataFromServer(URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
        End If

        ' When gblnShowOrderSent is set, a locally built confirmation is raised at once, without
        ' waiting for the server's reply.
        If gblnShowOrderSent Then
            If mobjDeptOrderEntry.BuySellIndicator = BUY Then
                RaiseEvent ForceFullOrderSent(GetFakeMessage, BUY_VALUE)
            ElseIf mobjDeptOrderEntry.BuySellIndicator = SELL Then
                RaiseEvent ForceFullOrderSent(GetFakeMessage, SELL_VALUE)
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds "&lt;Exchange&gt; : " followed by the submit or modify wording. For any other mode
    ''' the text stops after the colon.
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim lstrFakeMessage As New System.Text.StringBuilder
        lstrFakeMessage.Append(mobjDeptOrderEntry.Exchange)
        lstrFakeMessage.Append(" : ")

        If mobjDeptOrderEntry.Mode = Constants.OrderConstants.ADD_ORDER_MODE Then
            lstrFakeMessage.Append(" Order Submitted ")
        ElseIf mobjDeptOrderEntry.Mode = Constants.OrderConstants.EDIT_ORDER_MODE Then
            lstrFakeMessage.Append(" Order Submitted For Modification ")
        End If

        Return lstrFakeMessage.ToString
    End Function


    ''' <summary>
    ''' Handles the server reply. The first record's field 0 is the status and field 1 is the
    ''' message. Only failures raise ForceFullOrderSent, with "1" when the message contains "BUY" in
    ''' any case and "2" otherwise. A successful reply produces no event here.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim objRecord As New RecordHelper(pstrResponse)
        If objRecord.getField(0, 0) <> SUCCESS_FLAG Then
            If objRecord.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent ForceFullOrderSent(objRecord.getField(0, 1), CStr(1))
            Else
                RaiseEvent ForceFullOrderSent(objRecord.getField(0, 1), CStr(2))
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Field names for the request, indexed by DEPTParameters in a 40-slot array (0 to 39). Slots
    ''' that no line here assigns stay Nothing.
    ''' </summary>
    Public Function GetNames() As String()
        Dim lstrNames(39) As String
        lstrNames(DEPTParameters.Token) = OrderBean.f_Token
        lstrNames(DEPTParameters.Destination) = OrderBean.f_Destination
        lstrNames(DEPTParameters.Market) = OrderBean.f_Market
        lstrNames(DEPTParameters.Symbol) = OrderBean.f_Symbol
        lstrNames(DEPTParameters.Volume) = OrderBean.f_Volume
        lstrNames(DEPTParameters.Price) = OrderBean.f_Price
        lstrNames(DEPTParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
        lstrNames(DEPTParameters.BackOfficeId) = UserBean.f_BackOfficeId
        lstrNames(DEPTParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        lstrNames(DEPTParameters.AlphaChar) = OrderBean.f_AlphaChar
        lstrNames(DEPTParameters.ActualApproverId) = OrderBean.f_ActualApproverId
        lstrNames(DEPTParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        lstrNames(DEPTParameters.DisclosedVolumeRemaining) = OrderBean.f_DisclosedVolumeRemaining
        lstrNames(DEPTParameters.AdminUsId) = OrderBean.f_AdminUsId
        ' Slot 16 is written by number with the status field name. It is the position
        ' DEPTParameters gives to BatchOrder, and GetValues sends an empty value there.
        lstrNames(16) = OrderBean.f_Status
        lstrNames(DEPTParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator

        lstrNames(DEPTParameters.GoodTillDate) = OrderBean.f_GoodTillDate
        lstrNames(DEPTParameters.GoodTillTime) = OrderBean.f_GoodTillTime
        lstrNames(DEPTParameters.Segment) = OrderBean.f_DeptSegment

        lstrNames(DEPTParameters.Value) = OrderBean.f_Value
        lstrNames(DEPTParameters.DisclosedValue) = OrderBean.f_DisclosedValue
        lstrNames(DEPTParameters.AON) = OrderBean.f_AON
        lstrNames(DEPTParameters.EstAccruedInterest) = OrderBean.f_EstAccruedInterest
        lstrNames(DEPTParameters.EstConsideration) = OrderBean.f_EstConsideration
        lstrNames(DEPTParameters.EstYieldToMaturity) = OrderBean.f_EstYieldToMaturity
        lstrNames(DEPTParameters.ClientType) = OrderBean.f_IntuitionalClient
        lstrNames(DEPTParameters.IOC) = OrderConstants.PARAMORDERIOC

        lstrNames(DEPTParameters.NegotiatingClients) = OrderBean.f_NegotiatingClients
        ' The order-identity fields are named only for an edit. For a new order they go out as
        ' empty names, matching the empty values in GetValues.
        If mobjDeptOrderEntry.Mode = Constants.OrderConstants.EDIT_ORDER_MODE Then
            lstrNames(DEPTParameters.TransactionCode) = OrderBean.f_TransactionCode
            lstrNames(DEPTParameters.OrderId) = OrderBean.f_Id
            lstrNames(DEPTParameters.OrderNumber) = OrderBean.f_OrderNumber
            lstrNames(DEPTParameters.RowState) = OrderBean.f_RowState
            lstrNames(DEPTParameters.Source) = OrderBean.f_Source
            lstrNames(DEPTParameters.UserId) = UserBean.f_Id
            lstrNames(DEPTParameters.LoginId) = UserBean.f_LoginId
        Else
            lstrNames(DEPTParameters.TransactionCode) = ""
            lstrNames(DEPTParameters.OrderId) = ""
            lstrNames(DEPTParameters.OrderNumber) = ""
            lstrNames(DEPTParameters.RowState) = ""
            lstrNames(DEPTParameters.Source) = ""
            lstrNames(DEPTParameters.UserId) = ""
            lstrNames(DEPTParameters.LoginId) = ""
        End If

        Return lstrNames
    End Function
    ''' <summary>
    ''' Values in the same slots GetNames fills. Adding a field means assigning the same
    ''' DEPTParameters index in both methods.
    ''' </summary>
    Private Function GetValues() As String()
        Dim lstrValues(39) As String
        lstrValues(DEPTParameters.Token) = mobjDeptOrderEntry.DeptContract.Token
        lstrValues(DEPTParameters.Destination) = gobjUtilityEMS.GetExchangeId(mobjDeptOrderEntry.Destination)
        lstrValues(DEPTParameters.Market) = gobjUtilityEMS.GetMarketId(mobjDeptOrderEntry.Market)
        lstrValues(DEPTParameters.Symbol) = mobjDeptOrderEntry.DeptContract.Symbol
        lstrValues(DEPTParameters.Volume) = mobjDeptOrderEntry.Volume
        lstrValues(DEPTParameters.Price) = mobjDeptOrderEntry.Price
        lstrValues(DEPTParameters.BackOfficeId) = mobjDeptOrderEntry.BackOfficeId
        lstrValues(DEPTParameters.DisclosedVolume) = mobjDeptOrderEntry.DisclosedVolume
        If mobjDeptOrderEntry.BuySellIndicator = BUY Then
            lstrValues(DEPTParameters.BuySellIndicator) = BUY_VALUE
        ElseIf mobjDeptOrderEntry.BuySellIndicator = SELL Then
            lstrValues(DEPTParameters.BuySellIndicator) = SELL_VALUE
        End If
        ' AlphaChar is the first two characters of the contract token, so a token shorter than two
        ' characters throws here.
        lstrValues(DEPTParameters.AlphaChar) = mobjDeptOrderEntry.DeptContract.Token.ToString.Substring(0, 2)
        lstrValues(DEPTParameters.ActualApproverId) = ""
        lstrValues(DEPTParameters.VolumeRemaining) = mobjDeptOrderEntry.VolumeRemaining
        lstrValues(DEPTParameters.DisclosedVolumeRemaining) = ""
        lstrValues(DEPTParameters.AdminUsId) = mobjDeptOrderEntry.AdminUSID
        lstrValues(16) = ""
        ' This defaults to "1". The OWN branch below overrides it together with the back-office ID
        ' and client type.
        lstrValues(DEPTParameters.ProClientIndicator) = "1"

        ' Only these three client types set the ClientType slot. Any other text leaves it
        ' unassigned.
        If mobjDeptOrderEntry.ClientType = INSTITUTION Then
            lstrValues(DEPTParameters.ClientType) = INSTITUTION
        ElseIf mobjDeptOrderEntry.ClientType = CLIENT Then
            lstrValues(DEPTParameters.ClientType) = CLIENT
        ElseIf mobjDeptOrderEntry.ClientType = OWN Then
            lstrValues(DEPTParameters.ProClientIndicator) = "2"
            lstrValues(DEPTParameters.BackOfficeId) = "BROKER"
            lstrValues(DEPTParameters.ClientType) = "PRO"
        End If

        ' The GoodTillDate slot carries the retention-status text, and the GoodTillTime slot
        ' carries the epoch-seconds value set in GetValuesFromControl.
        lstrValues(DEPTParameters.GoodTillDate) = mobjDeptOrderEntry.OrderRetentionStatus
        lstrValues(DEPTParameters.GoodTillTime) = mobjDeptOrderEntry.GoodTillDate
        lstrValues(DEPTParameters.Segment) = mobjDeptOrderEntry.DeptContract.Segment
        lstrValues(DEPTParameters.Value) = mobjDeptOrderEntry.Value
        lstrValues(DEPTParameters.DisclosedValue) = mobjDeptOrderEntry.DisclosedValue
        lstrValues(DEPTParameters.AON) = mobjDeptOrderEntry.AON
        ' Accrued interest is taken from the contract, not from txtAccruedInterest. The textbox is
        ' only checked for being non-blank.
        lstrValues(DEPTParameters.EstAccruedInterest) = mobjDeptOrderEntry.DeptContract.Accrued_Interest
        lstrValues(DEPTParameters.EstConsideration) = mobjDeptOrderEntry.EstConsideration
        lstrValues(DEPTParameters.EstYieldToMaturity) = mobjDeptOrderEntry.EstYieldToMaturity
        ' Negotiating clients are sent only while the box is ticked, even if the entry object
        ' still holds a list.
        If Not chkNegotiate.Checked Then
            lstrValues(DEPTParameters.NegotiatingClients) = ""
        Else
            lstrValues(DEPTParameters.NegotiatingClients) = mobjDeptOrderEntry.NegotitatingClients
        End If
        If mobjDeptOrderEntry.ImmediateOrCancel Then
            lstrValues(DEPTParameters.IOC) = 1
        Else
            lstrValues(DEPTParameters.IOC) = 0
        End If

        If mobjDeptOrderEntry.Mode = Constants.OrderConstants.EDIT_ORDER_MODE Then
            lstrValues(DEPTParameters.TransactionCode) = mobjDeptOrderEntry.TransactionCode
            lstrValues(DEPTParameters.OrderId) = mobjDeptOrderEntry.OrderId
            lstrValues(DEPTParameters.OrderNumber) = mobjDeptOrderEntry.OrderNumber
            lstrValues(DEPTParameters.RowState) = mobjDeptOrderEntry.RowState
            lstrValues(DEPTParameters.Source) = mobjDeptOrderEntry.Source
            lstrValues(DEPTParameters.UserId) = mobjDeptOrderEntry.UserId
            ' In edit mode, the LoginId slot is given the back-office ID rather than a separate
            ' login value.
            lstrValues(DEPTParameters.LoginId) = mobjDeptOrderEntry.BackOfficeId
        Else
            lstrValues(DEPTParameters.TransactionCode) = ""
            lstrValues(DEPTParameters.OrderId) = ""
            lstrValues(DEPTParameters.OrderNumber) = ""
            lstrValues(DEPTParameters.RowState) = ""
            lstrValues(DEPTParameters.Source) = ""
            lstrValues(DEPTParameters.UserId) = ""
            lstrValues(DEPTParameters.LoginId) = ""
        End If


        Return lstrValues
    End Function

    Private Sub frmDeptOrderEntryPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Locks the window at the size Load stored, so any later resize is undone.
        If Not mobjSize.IsEmpty Then Size = mobjSize
    End Sub

    ''' <summary>
    ''' Ticking Negotiate forces the first client type and clears the retention choice and both
    ''' disclosed fields before disabling them. Setting SelectedIndex can fire
    ''' cboClientType_SelectedIndexChanged. Unticking re-enables the fields but does not restore the
    ''' cleared text.
    ''' </summary>
    Private Sub chkNegotiate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNegotiate.CheckedChanged

        If chkNegotiate.Checked = True Then
            txtNegotiateClients.Enabled = True
            cboClientType.SelectedIndex = 0
            cboClientType.Enabled = False

            ' With the retention text cleared, none of the good-till or IOC branches in
            ' GetValuesFromControl match.
            cboGoodTillCancel.Text = ""
            cboGoodTillCancel.Enabled = False
            txtDisclosedValue.Text = ""
            txtDisclosedVolume.Text = ""
            txtDisclosedValue.Enabled = False
            txtDisclosedVolume.Enabled = False
        Else
            txtNegotiateClients.Text = ""
            txtNegotiateClients.Enabled = False
            cboClientType.Enabled = True
            cboGoodTillCancel.Enabled = True
            txtDisclosedValue.Enabled = True
            txtDisclosedVolume.Enabled = True
        End If
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
    End Sub

    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Applies only when an entry exists and the form is not editing, so an edited order's client
    ''' field is never replaced. For OWN, the logged-in user's ID is filled in and the panel locked.
    ''' Any other type unlocks the panel and resets its display.
    ''' </summary>
    Private Sub cboClientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClientType.SelectedIndexChanged
        If Not mobjDeptOrderEntry Is Nothing AndAlso mobjDeptOrderEntry.Mode <> Constants.OrderConstants.EDIT_ORDER_MODE Then
            If cboClientType.Text.Trim.ToUpper = (Constants.General.OWN).ToUpper Then
                ctlBackOfficeId.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserLoginId
                pnlBackOfficeId.Enabled = False
            Else
                pnlBackOfficeId.Enabled = True
                ctlBackOfficeId.ResetControlDisplay = True
            End If
        End If
    End Sub

End Class
