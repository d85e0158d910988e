' Lets a user enter a new NCDEX commodities exercise or delivery request, or change an existing
' one, and posts it to a server. The caller sets Modify and RecordHelper, then Token; the Token
' setter runs InitializeExercise (fills the form and the parameter names) and then
' GetWareHouseDetails (loads warehouse locations for the selected symbol). mstrStatus decides
' which controls show, which parameters are named and sent, and which checks ValidateDetails runs.
' On submit, btnSubmit_Click validates the input, fills the value array at the same EXERCISE
' indexes as the names, posts to the add or edit URL, and closes the form when the server reports
' status 0.
Imports System.ComponentModel


Partial Public Class frmExerciseNCDEX
#Region " Managed Code "

    ''' <summary>
    ''' Each member's ordinal (EXToken = 0 through EXCounterPartyParticipant = 37) is the slot used
    ''' in both mstrParameterNames and mstrParameterValues, so a name and its value at the same slot
    ''' form one request parameter. Adding or reordering members shifts every later slot in both
    ''' arrays together.
    ''' </summary>
    Public Enum EXERCISE
        EXToken
        EXNSEToken
        EXBSEToken
        EXInstrumentName
        EXSymbol
        EXExpiryDate
        EXStrikePrice
        EXOptionType
        EXFlag
        EXQuantity
        EXExerciseType
        USBackOfficeId
        USLOGINID
        EXUSID
        EXDirection
        EXSource
        EXDestination
        EXMarket
        EXSegment
        EXAlphaChar
        EXTransactionCode
        EXActualApproverId
        EXExpectedApproverID
        EXApproverRemarks
        EXStatus
        EXRemarks
        EXExplNumber
        EXTimestamp1
        EXTimestamp2
        EXLogTime
        EXEntryDateTime
        EXProClient
        EXBuySellIndicator
        EXWarehouse
        EXDematerialized
        EXCounterPartyTMId
        EXCounterPartyClientCode
        EXCounterPartyParticipant
    End Enum

#End Region

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponentCustom must run after InitializeComponent, because it fills and wires
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()
    End Sub
    'Remaining code located in frmExerciseNCDEX.designer.vb
#End Region

#Region " Vars Declared "

    ''' <summary>
    ''' Parallel to mstrParameterValues and indexed by EXERCISE. InitializeExercise re-dimensions it
    ''' to 41 slots (0 to 40). Slots it never assigns stay Nothing.
    ''' </summary>
    Private mstrParameterNames() As String
    ''' <summary>
    ''' Filled by btnSubmit_Click at the same EXERCISE slots as the names. A value only reaches the
    ''' server under a name if InitializeExercise named that slot.
    ''' </summary>
    Private mstrParameterValues() As String
    ''' <summary>
    ''' Holds the existing request being changed. It is read with getFieldByName on the
    ''' ROW_DATA_START row, only on paths where mblnModify is True.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Contract token. A value above zero makes InitializeExercise look up the contract; zero or
    ''' below disables Submit.
    ''' </summary>
    Private mlngToken As Long
    ''' <summary>
    ''' Compared, trimmed and case-insensitively, against ORDER_TYPE_EXERCISE and
    ''' ORDER_TYPE_DELIVERY. Any other value, or Nothing, takes the exercise paths for parameters
    ''' and skips the delivery checks.
    ''' </summary>
    Private mstrStatus As String
    Private mblnModify As Boolean
    ''' <summary>
    ''' Keeps the back office id typed before Pro/Client was checked, so that unchecking the box can
    ''' put it back.
    ''' </summary>
    Private mstrTempBackOfficeId As String = ""

#End Region

#Region " Methods "

    ''' <summary>
    ''' Must be set before Token, because the Token setter runs InitializeExercise, which reads this
    ''' flag to decide whether to prefill from RecordHelper.
    ''' </summary>
    Public Property Modify() As Boolean
        Get
            Return mblnModify
        End Get

        Set(ByVal Value As Boolean)
            mblnModify = Value
        End Set

    End Property

    ''' <summary>
    ''' The setter triggers all loading. InitializeExercise runs first because it sets
    ''' ctlContractSelector.Symbol, which GetWareHouseDetails then uses as its query value.
    ''' </summary>
    Public Property Token() As Long
        Get
            Return mlngToken
        End Get

        Set(ByVal Value As Long)
            mlngToken = Value
            InitializeExercise()
            GetWareHouseDetails()
        End Set

    End Property

    ''' <summary>
    ''' The setter only changes which controls are visible. The parameter names were already chosen
    ''' from mstrStatus when Token was set, and in modify mode InitializeExercise replaces this
    ''' value with one derived from the stored flag.
    ''' </summary>
    Public Property Status() As String
        Get
            Return mstrStatus
        End Get

        Set(ByVal Value As String)
            mstrStatus = Value
            VisibleInvisibleControl()
        End Set

    End Property

    ''' <summary>
    ''' Must be assigned before Token when Modify is True, since the prefill and the warehouse
    ''' selection read from it.
    ''' </summary>
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get

        Set(ByVal Value As RecordSplitter.RecordHelper)
            mobjRecordHelper = Value
        End Set

    End Property

    ''' <summary>
    ''' Switches the layout between exercise (exercise type shown; delivery group and buy/sell
    ''' hidden) and delivery (the reverse), and sets the dialog title in MyText. A Nothing or
    ''' unmatched status leaves every control as it was.
    ''' </summary>
    Private Sub VisibleInvisibleControl()

        If Not mstrStatus Is Nothing Then
            If mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_EXERCISE.ToUpper Then
                Me.grpDelivery.Visible = False
                Me.lblBuySell.Visible = False
                Me.cboEXBuySellIndicator.Visible = False
                Me.lblExcerciseType.Visible = True
                Me.cboEXExerciseType.Visible = True
                Me.MyText = "Excercise"

            ElseIf mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                Me.grpDelivery.Visible = True
                Me.lblBuySell.Visible = True
                Me.cboEXBuySellIndicator.Visible = True
                Me.lblExcerciseType.Visible = False
                Me.cboEXExerciseType.Visible = False
                Me.MyText = "Delivery"
            End If

        End If

    End Sub

    Private Sub InitializeComponentCustom()

        FillCombo(Me.cboEXDematerialized)
        FillCombo(Me.cboEXDirect)
        FillBuySell(Me.cboEXBuySellIndicator)

        Call FillExerciseType()

        If Not modMDI.gobjUtilityLoginDetails Is Nothing Then
            Me.ctlBackOffice.LoginDetails = modMDI.gobjUtilityLoginDetails
        End If

        Me.chkEXProClient.Enabled = modMDI.gblnProOrders
        Me.chkEXProClient.Checked = False

        AddHandler Me.txtEXQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtEXCounterPartyTradingMemberId.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub

    ''' <summary>
    ''' Fills a Yes/No combo with YESNO_Y then YESNO_N. It is used for both the dematerialized and
    ''' direct combos.
    ''' </summary>
    Private Shared Sub FillCombo(ByRef pcboStatus As GUI.cmpCombobox)

        pcboStatus.Items.Clear()
        pcboStatus.Items.Add(Constants.General.YESNO_Y)
        pcboStatus.Items.Add(Constants.General.YESNO_N)

    End Sub

    ''' <summary>
    ''' Buy comes first, then Sell. The chosen text is turned into its id by
    ''' GetBuySellIndicatorValue when the form is submitted.
    ''' </summary>
    Private Shared Sub FillBuySell(ByRef pcboEXBuySellIndicator As GUI.cmpCombobox)

        pcboEXBuySellIndicator.Items.Clear()
        pcboEXBuySellIndicator.Items.Add(Constants.General.BUY)
        pcboEXBuySellIndicator.Items.Add(Constants.General.SELL)

    End Sub

    ''' <summary>
    ''' DO sits at index 0, so InitializeExercise's SelectedIndex = 0 makes DO the default for new
    ''' entries.
    ''' </summary>
    Private Sub FillExerciseType()

        Me.cboEXExerciseType.Items.Clear()
        Me.cboEXExerciseType.Items.Add(Constants.General.EXERCISE_TYPE_DO)
        Me.cboEXExerciseType.Items.Add(Constants.General.EXERCISE_TYPE_DONT)

    End Sub

    ''' <summary>
    ''' Prepares the form for the current token. In modify mode it first copies the stored record
    ''' into the controls. It then loads the contract, names the request parameters for the current
    ''' status, and fills the contract selector.
    ''' </summary>
    Public Sub InitializeExercise()

        Dim objContract As Utilities.ContractBase
        Dim strStrikePrice As String

        ' Re-dimensioning discards any names or values left from an earlier call, so only the
        ' slots named below for this status are filled.
        ReDim Me.mstrParameterNames(40)
        ReDim Me.mstrParameterValues(40)

        ' Matches the selector's background to the form.
        Me.ctlContractSelector.BackColor = Me.BackColor

        ' The prefill runs before the contract lookup below. Selector fields written here are then
        ' overwritten by the contract fetched for mlngToken.
        If mblnModify = True Then

            FillControlsWithValues(Me.Controls)
            Me.FillUserControlsWithValues()

            ' Direct is shown as Y when any counterparty field came back with text, and as N when
            ' all three are blank.
            If (Me.txtEXCounterPartyTradingMemberId.Text.Trim <> "") Or _
            (Me.txtEXCounterPartyClientCode.Text.Trim <> "") Or _
            (Me.txtEXCounterPartyParticipant.Text.Trim <> "") Then
                Me.cboEXDirect.Text = Constants.General.YESNO_Y
            Else
                Me.cboEXDirect.Text = Constants.General.YESNO_N
            End If

            ' The stored flag decides the mode in modify: 1 maps to exercise, 3 to delivery, and
            ' anything else to "". This replaces any Status set earlier, and the layout is
            ' refreshed to match.
            mstrStatus = Me.GetFlag(Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Flag))

            Me.VisibleInvisibleControl()

        End If


        ' A token of zero or less never reaches the lookup. The user sees a message and Submit is
        ' disabled instead.
        If mlngToken > 0 Then
            ' The contract is looked up by the NCDEX exchange value, the token and the commodities
            ' market value.
            objContract = modMDI.gobjUtilityScript.GetScript(Constants.General.EX_NCDEX_VALUE, mlngToken, Constants.General.MKT_COMMODITIES_VALUE)

            If mblnModify = False Then
                ' Only new entries get the default exercise type. Modify keeps the type filled
                ' from the record.
                Me.cboEXExerciseType.SelectedIndex = 0
            End If

            ' Names for fields sent in both modes. Only the named slots are populated here, so the
            ' EXERCISE.EXUSID value slot is never assigned in btnSubmit_Click.
            Me.mstrParameterNames(CInt(EXERCISE.EXToken)) = Constants.ExerciseBean.f_Token
            Me.mstrParameterNames(CInt(EXERCISE.EXNSEToken)) = Constants.ExerciseBean.f_NseToken
            Me.mstrParameterNames(CInt(EXERCISE.EXBSEToken)) = Constants.ExerciseBean.f_ZalvitroToken
            Me.mstrParameterNames(CInt(EXERCISE.EXInstrumentName)) = Constants.ExerciseBean.f_InstrumentName
            Me.mstrParameterNames(CInt(EXERCISE.EXSymbol)) = Constants.ExerciseBean.f_Symbol
            Me.mstrParameterNames(CInt(EXERCISE.EXExpiryDate)) = Constants.ExerciseBean.f_ExpiryDate
            Me.mstrParameterNames(CInt(EXERCISE.EXStrikePrice)) = Constants.ExerciseBean.f_StrikePrice
            Me.mstrParameterNames(CInt(EXERCISE.EXOptionType)) = Constants.ExerciseBean.f_OptionType
            Me.mstrParameterNames(CInt(EXERCISE.EXFlag)) = Constants.ExerciseBean.f_Flag
            Me.mstrParameterNames(CInt(EXERCISE.EXQuantity)) = Constants.ExerciseBean.f_Quantity
            Me.mstrParameterNames(CInt(EXERCISE.USBackOfficeId)) = Constants.UserBean.f_BackOfficeId
            Me.mstrParameterNames(CInt(EXERCISE.USLOGINID)) = Constants.UserBean.f_LoginId
            Me.mstrParameterNames(CInt(EXERCISE.EXUSID)) = Constants.ExerciseBean.f_UsId
            Me.mstrParameterNames(CInt(EXERCISE.EXDirection)) = Constants.ExerciseBean.f_Direction
            Me.mstrParameterNames(CInt(EXERCISE.EXSource)) = Constants.ExerciseBean.f_Source
            Me.mstrParameterNames(CInt(EXERCISE.EXDestination)) = Constants.ExerciseBean.f_Destination
            Me.mstrParameterNames(CInt(EXERCISE.EXMarket)) = Constants.ExerciseBean.f_Market
            Me.mstrParameterNames(CInt(EXERCISE.EXSegment)) = Constants.ExerciseBean.f_Segment
            Me.mstrParameterNames(CInt(EXERCISE.EXAlphaChar)) = Constants.ExerciseBean.f_AlphaChar
            Me.mstrParameterNames(CInt(EXERCISE.EXTransactionCode)) = Constants.ExerciseBean.f_TransactionCode
            Me.mstrParameterNames(CInt(EXERCISE.EXActualApproverId)) = Constants.ExerciseBean.f_ActualApproverId
            Me.mstrParameterNames(CInt(EXERCISE.EXExpectedApproverID)) = Constants.ExerciseBean.f_ExpectedApproverId
            Me.mstrParameterNames(CInt(EXERCISE.EXApproverRemarks)) = Constants.ExerciseBean.f_ApproverRemarks
            Me.mstrParameterNames(CInt(EXERCISE.EXStatus)) = Constants.ExerciseBean.f_Status
            Me.mstrParameterNames(CInt(EXERCISE.EXRemarks)) = Constants.ExerciseBean.f_Remarks
            Me.mstrParameterNames(CInt(EXERCISE.EXExplNumber)) = Constants.ExerciseBean.f_ExpInumber
            Me.mstrParameterNames(CInt(EXERCISE.EXTimestamp1)) = Constants.ExerciseBean.f_Timestamp1
            Me.mstrParameterNames(CInt(EXERCISE.EXTimestamp2)) = Constants.ExerciseBean.f_Timestamp2
            Me.mstrParameterNames(CInt(EXERCISE.EXLogTime)) = Constants.ExerciseBean.f_LogTime
            Me.mstrParameterNames(CInt(EXERCISE.EXEntryDateTime)) = Constants.ExerciseBean.f_EntryDatetime
            Me.mstrParameterNames(CInt(EXERCISE.EXProClient)) = Constants.ExerciseBean.f_ProClient

            ' Exactly one of the two sets is named. In delivery the six delivery fields are named
            ' and EXExerciseType stays Nothing; in any other status only EXExerciseType is named.
            If Not mstrStatus Is Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then

                Me.mstrParameterNames(CInt(EXERCISE.EXBuySellIndicator)) = Constants.ExerciseBean.f_BuySell
                Me.mstrParameterNames(CInt(EXERCISE.EXWarehouse)) = Constants.ExerciseBean.f_WarehouseLocation
                Me.mstrParameterNames(CInt(EXERCISE.EXDematerialized)) = Constants.ExerciseBean.f_Dematerialized
                Me.mstrParameterNames(CInt(EXERCISE.EXCounterPartyTMId)) = Constants.ExerciseBean.f_CounterPartyTraderId
                Me.mstrParameterNames(CInt(EXERCISE.EXCounterPartyClientCode)) = Constants.ExerciseBean.f_CounterPartyClientCode
                Me.mstrParameterNames(CInt(EXERCISE.EXCounterPartyParticipant)) = Constants.ExerciseBean.f_CounterPartyParticipant

            Else
                Me.mstrParameterNames(CInt(EXERCISE.EXExerciseType)) = Constants.ExerciseBean.f_ExerciseType

            End If

            ' The selector must be set to NCDEX commodities before the instrument, symbol and
            ' expiry values are assigned to it.
            Me.ctlContractSelector.SetExchangeMarket(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE, "")
            Me.ctlContractSelector.InstrumentName = objContract.InstrumentName
            Me.ctlContractSelector.Symbol = objContract.Symbol
            Me.ctlContractSelector.ExpiryDates = modMDI.gobjUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NCDEX_VALUE, "")
            ' The contract's stored expiry value is turned into the display string the selector
            ' expects.
            Me.ctlContractSelector.ExpiryDate = modMDI.gobjUtilityScript.GetStringExpiryDate(CInt(Constants.General.EX_NCDEX_VALUE), objContract.ExpiryDate, Constants.General.MKT_COMMODITIES_VALUE)

            Me.ctlContractSelector.OptionType = objContract.OptionType
            strStrikePrice = objContract.StrikePrice
            ' An empty strike or "-1" is shown as is. Any other value goes through
            ' GetActualStrikePrice with the contract's market id before display.
            If (strStrikePrice <> "") And (strStrikePrice <> "-1") Then
                strStrikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(strStrikePrice, objContract.MarketId)
            End If
            Me.ctlContractSelector.DisplayStrikePrice = strStrikePrice
            Me.ctlContractSelector.OptionType = objContract.OptionType


            ' A new entry starts with one board lot as the quantity and Direct set to N. In
            ' modify, the selector is locked so the contract cannot change.
            If mblnModify = False Then
                Me.txtEXQuantity.Text = CStr(objContract.BoardLotQuantity)
                Me.cboEXDirect.Text = Constants.General.YESNO_N
            Else
                Me.ctlContractSelector.Enabled = False
            End If

        Else
            ' Reached when the token is zero or negative. Disabling Submit stops this form from
            ' posting without a contract.
            CommonDialog.MyMessage.Show("Please select a valid Options Contract to Exercise Option.", modMDI.gstrMyTitle, Me.Text)
            Me.btnSubmit.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Validates the input, builds the value array, posts it, and closes the form only when the
    ''' server's status field is 0. Every rejection shows a message and leaves the form open.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnSubmit.Click

        ' The contract is read back from the selector rather than from mlngToken.
        Dim objContract As Utilities.ContractBase = GetContractBasedOnExchange(Me.ctlContractSelector, CInt(Constants.General.EX_NCDEX_VALUE))
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strResponse, strUrl, strErrorDescription, strValidate As String

        ' ValidateDetails runs first and shows its own message, so a form that fails it never
        ' reaches the contract checks below.
        If ValidateDetails() = False Then
            Exit Sub

        ElseIf Not objContract Is Nothing Then

            ' Only instruments whose name starts with OPT or FUT are sent. Any other instrument
            ' gets the message at the final Else of this branch.
            If objContract.InstrumentName.StartsWith("OPT") OrElse objContract.InstrumentName.StartsWith("FUT") Then
                ' ValidateVolume returns the text "Success" when the quantity passes. Any other
                ' result is shown after the word "Quantity".
                strValidate = Utilities.UtilityValidateChar.ValidateVolume(Me.txtEXQuantity.Text, 999999999, 1, 0, False)
                If strValidate <> "Success" Then
                    CommonDialog.MyMessage.Show("Quantity " & strValidate, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                    Me.txtEXQuantity.Focus()
                    Exit Sub
                End If

                ' The quantity must be a whole number of board lots. With a lot of 10, 25 Mod 10 =
                ' 5 is rejected and 30 Mod 10 = 0 passes.
                If CDbl(Me.txtEXQuantity.Text) Mod objContract.BoardLotQuantity <> 0 Then
                    CommonDialog.MyMessage.Show("Please enter a volume which is multiple of " & objContract.BoardLotQuantity, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                    Me.txtEXQuantity.Focus()
                    Exit Sub
                End If

                ' The contract's Id goes in the token slot and its Token goes in the NSE token
                ' slot. The BSE token is always sent as "-1".
                Me.mstrParameterValues(CInt(EXERCISE.EXToken)) = CStr(objContract.Id)
                Me.mstrParameterValues(CInt(EXERCISE.EXNSEToken)) = CStr(objContract.Token)
                Me.mstrParameterValues(CInt(EXERCISE.EXBSEToken)) = "-1"
                Me.mstrParameterValues(CInt(EXERCISE.EXInstrumentName)) = objContract.InstrumentName
                Me.mstrParameterValues(CInt(EXERCISE.EXSymbol)) = objContract.Symbol
                Me.mstrParameterValues(CInt(EXERCISE.EXExpiryDate)) = objContract.ExpiryDate
                Me.mstrParameterValues(CInt(EXERCISE.EXStrikePrice)) = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(CType(objContract.StrikePrice, String), objContract.MarketId)
                Me.mstrParameterValues(CInt(EXERCISE.EXOptionType)) = objContract.OptionType
                ' Exercise sends flag "1" and delivery sends "3", the same mapping GetFlag
                ' reverses when a record is loaded.
                Me.mstrParameterValues(CInt(EXERCISE.EXFlag)) = Me.GetFlagId(Me.mstrStatus)
                Me.mstrParameterValues(CInt(EXERCISE.EXQuantity)) = Me.txtEXQuantity.Text
                ' When Pro/Client is checked, this is the BROKER_ID placed in the control by
                ' chkEXProClient_CheckedChanged.
                Me.mstrParameterValues(CInt(EXERCISE.USBackOfficeId)) = ctlBackOffice.SubUserBackOfficeId
                Me.mstrParameterValues(CInt(EXERCISE.USLOGINID)) = ""
                Me.mstrParameterValues(CInt(EXERCISE.EXDirection)) = "1"
                Me.mstrParameterValues(CInt(EXERCISE.EXSource)) = Constants.General.EX_NCDEX_VALUE
                Me.mstrParameterValues(CInt(EXERCISE.EXDestination)) = Constants.General.EX_NCDEX_VALUE
                Me.mstrParameterValues(CInt(EXERCISE.EXMarket)) = Constants.General.MKT_COMMODITIES_VALUE
                Me.mstrParameterValues(CInt(EXERCISE.EXSegment)) = CType(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName, "N", ""), String)
                ' The first two characters of the selector's symbol are sent as the alpha
                ' character.
                Me.mstrParameterValues(CInt(EXERCISE.EXAlphaChar)) = Me.ctlContractSelector.Symbol.Substring(0, 2)

                ' Editing sends transaction code 4005 and copies the remarks, number, timestamps,
                ' log time and entry time from the loaded record to the edit URL. A new request
                ' sends 4000 to the add URL. The integer codes become strings when stored in the
                ' array.
                If Me.mblnModify = True Then
                    Me.mstrParameterValues(CInt(EXERCISE.EXTransactionCode)) = 4005
                    Me.mstrParameterValues(CInt(EXERCISE.EXRemarks)) = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Remarks)
                    Me.mstrParameterValues(CInt(EXERCISE.EXExplNumber)) = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpInumber)
                    Me.mstrParameterValues(CInt(EXERCISE.EXTimestamp1)) = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp1)
                    Me.mstrParameterValues(CInt(EXERCISE.EXTimestamp2)) = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp2)
                    Me.mstrParameterValues(CInt(EXERCISE.EXLogTime)) = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_LogTime)
                    Me.mstrParameterValues(CInt(EXERCISE.EXEntryDateTime)) = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_EntryDatetime)
                    strUrl = Constants.OrderConstants.URL_EDIT_EXERCISE

                Else
                    Me.mstrParameterValues(CInt(EXERCISE.EXTransactionCode)) = 4000
                    strUrl = Constants.OrderConstants.URL_ADD_EXERCISE
                End If

                ' Approver ids, approver remarks and status are sent as fixed values in both
                ' modes.
                Me.mstrParameterValues(CInt(EXERCISE.EXActualApproverId)) = "1"
                Me.mstrParameterValues(CInt(EXERCISE.EXExpectedApproverID)) = "1"
                Me.mstrParameterValues(CInt(EXERCISE.EXApproverRemarks)) = "Rem"
                Me.mstrParameterValues(CInt(EXERCISE.EXStatus)) = "1"


                ' Checked sends "2" and unchecked sends "1". FillControlsWithValues reads "2" back
                ' as checked.
                If Me.chkEXProClient.Checked = True Then
                    Me.mstrParameterValues(CInt(EXERCISE.EXProClient)) = "2"
                Else
                    Me.mstrParameterValues(CInt(EXERCISE.EXProClient)) = "1"
                End If

                ' Mirrors the naming in InitializeExercise: delivery fills the six delivery slots,
                ' and any other status fills only the exercise type id.
                If Not mstrStatus Is Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then

                    ' The combo text is turned into its id, for example Constants.General.SELL
                    ' becomes SELL_VALUE. Unmatched text gives "".
                    Me.mstrParameterValues(CInt(EXERCISE.EXBuySellIndicator)) = Me.GetBuySellIndicatorValue(Me.cboEXBuySellIndicator.Text.Trim)
                    Me.mstrParameterValues(CInt(EXERCISE.EXWarehouse)) = Me.cboEXWarehouse.Text.Trim
                    Me.mstrParameterValues(CInt(EXERCISE.EXDematerialized)) = Me.cboEXDematerialized.Text.Trim
                    Me.mstrParameterValues(CInt(EXERCISE.EXCounterPartyTMId)) = Me.txtEXCounterPartyTradingMemberId.Text.Trim
                    Me.mstrParameterValues(CInt(EXERCISE.EXCounterPartyClientCode)) = Me.txtEXCounterPartyClientCode.Text.Trim
                    Me.mstrParameterValues(CInt(EXERCISE.EXCounterPartyParticipant)) = Me.txtEXCounterPartyParticipant.Text.Trim

                Else
                    Me.mstrParameterValues(CInt(EXERCISE.EXExerciseType)) = GetExerciseTypeId(cboEXExerciseType.Text)
                End If

                Me.Cursor = Cursors.WaitCursor
                Try
                    ' Row 0 of the reply carries the status code in field 0 and a message in field
                    ' 1. A nonzero code shows the message and keeps the form open; zero closes it.
                    strResponse = modMDI.GetDataFromServer(strUrl, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
                    objRecordHelper = New RecordSplitter.RecordHelper(strResponse)

                    If CInt(objRecordHelper.getField(0, 0)) <> 0 Then
                        Me.Cursor = Cursors.Default

                        CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)

                    Else
                        Me.Cursor = Cursors.Default

                        Me.Close()
                    End If

                Catch ex As Exception

                    ' Any failure in the request or in parsing its reply is shown as an error, and
                    ' the form stays open for another try.
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)

                End Try

                ' Resets the cursor once more after the Try, whichever branch ran.
                Me.Cursor = Cursors.Default


            Else
                CommonDialog.MyMessage.Show("Please select a valid Contract to Exercise Option.", modMDI.gstrMyTitle, Me.MyText)
            End If

        Else
            CommonDialog.MyMessage.Show("Please select a valid Contract to Exercise Option.", modMDI.gstrMyTitle, Me.MyText)
        End If

    End Sub


    ''' <summary>
    ''' Clears the modify flag whenever the form closes.
    ''' </summary>
    Private Sub frmExercise_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.mblnModify = False
    End Sub

    ''' <summary>
    ''' Y enables the counterparty group. Any other choice first blanks its text boxes and then
    ''' disables it, so counterparty values never remain while Direct is not Y.
    ''' </summary>
    Private Sub cboEXDirect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEXDirect.SelectedIndexChanged

        If Me.cboEXDirect.Text.Trim.ToUpper = Constants.General.YESNO_Y.ToUpper Then
            Me.grpCounterPartyDetails.Enabled = True
        Else
            Call RefreshControls(grpCounterPartyDetails)
            Me.grpCounterPartyDetails.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Checking saves the current back office id, shows BROKER_ID and locks the control. Unchecking
    ''' restores the saved id if there is one, clears anything still equal to BROKER_ID, and unlocks
    ''' the control.
    ''' </summary>
    Private Sub chkEXProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEXProClient.CheckedChanged

        If Me.chkEXProClient.Checked = True Then

            mstrTempBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId.Trim
            Me.ctlBackOffice.SetTxtBackOfficeId = BROKER_ID
            Me.ctlBackOffice.Enabled = False

        Else
            ' The saved id is cleared once it has been restored, so a later uncheck without a new
            ' save cannot restore it again.
            If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                Me.ctlBackOffice.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""

            End If

            ' Covers an uncheck with nothing saved, where BROKER_ID would otherwise stay in the
            ' box.
            If Me.ctlBackOffice.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                Me.ctlBackOffice.SetTxtBackOfficeId = ""
            End If

            Me.ctlBackOffice.ResetControlDisplay = True
            Me.ctlBackOffice.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Dematerialized only applies to Sell. For Buy or a blank choice its selection is cleared and
    ''' it is disabled, matching ValidateDetails, which requires it only for Sell.
    ''' </summary>
    Private Sub cboEXBuySellIndicator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEXBuySellIndicator.SelectedIndexChanged

        If Me.cboEXBuySellIndicator.Text.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            Me.cboEXDematerialized.Enabled = True
        Else
            Me.cboEXDematerialized.SelectedIndex = -1
            Me.cboEXDematerialized.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Blanks only direct children whose exact type is cmpTextbox. Controls nested in inner
    ''' containers, and controls of derived types, are left as they are.
    ''' </summary>
    Private Shared Sub RefreshControls(ByRef pobjControl As GUI.cmpGroupBox)

        Dim objControl As Control
        For Each objControl In pobjControl.Controls

            If objControl.GetType Is GetType(GUI.cmpTextbox) Then
                objControl.Text = ""
            End If

        Next objControl

    End Sub

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, which shows its message and returns
    ''' False. True means every check applied to the current mode passed.
    ''' </summary>
    Private Function ValidateDetails() As Boolean

        ' A back office id is required unless Pro/Client is checked, in which case the control
        ' holds BROKER_ID.
        If Me.chkEXProClient.Checked() = False Then
            If Me.ctlBackOffice.SubUserBackOfficeId Is Nothing OrElse Me.ctlBackOffice.SubUserBackOfficeId.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Enter BackOffice Id", modMDI.gstrMyTitle, Me.MyText)
                Return False
            End If

        End If

        ' Delivery only: buy/sell, dematerialized when selling, a non-empty warehouse list, a
        ' chosen warehouse and, when Direct is Y, a valid counterparty combination.
        If Not mstrStatus Is Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then

            If Me.cboEXBuySellIndicator.Text Is Nothing OrElse Me.cboEXBuySellIndicator.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please select Buy/Sell indicator", modMDI.gstrMyTitle, Me.MyText)
                Return False
            ElseIf Me.cboEXBuySellIndicator.Text.Trim = Constants.General.SELL AndAlso Me.cboEXDematerialized.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Select Dematerialized", modMDI.gstrMyTitle, Me.MyText)
                Return False
            ElseIf Me.cboEXWarehouse.Items.Count = 0 Then
                CommonDialog.MyMessage.Show("No WareHouse Locations for " & Me.ctlContractSelector.Symbol, modMDI.gstrMyTitle, Me.MyText)
                Return False
            ElseIf Me.cboEXWarehouse.Text Is Nothing OrElse Me.cboEXWarehouse.Text.Trim = "" Then
                CommonDialog.MyMessage.Show("Please Select a WareHouse Location", modMDI.gstrMyTitle, Me.MyText)
                Return False
            ElseIf Me.cboEXDirect.Text.Trim.ToUpper = Constants.General.YESNO_Y.ToUpper Then

                ' Of the eight filled/blank patterns for TMID, client code and participant, these
                ' six branches reject every pattern except two: TMID with client code and no
                ' participant, or participant alone. For example, TMID only is rejected, while
                ' TMID plus client code passes.
                If Me.txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso Me.txtEXCounterPartyClientCode.Text.Trim = "" AndAlso Me.txtEXCounterPartyParticipant.Text.Trim = "" Then
                    CommonDialog.MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", modMDI.gstrMyTitle, Me.MyText)
                    Return False
                ElseIf Me.txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso Me.txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso Me.txtEXCounterPartyParticipant.Text.Trim = "" Then
                    CommonDialog.MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", modMDI.gstrMyTitle, Me.MyText)
                    Return False
                ElseIf Me.txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso Me.txtEXCounterPartyClientCode.Text.Trim = "" AndAlso Me.txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    CommonDialog.MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", modMDI.gstrMyTitle, Me.MyText)
                    Return False
                ElseIf Me.txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso Me.txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso Me.txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    CommonDialog.MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", modMDI.gstrMyTitle, Me.MyText)
                    Return False
                ElseIf Me.txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso Me.txtEXCounterPartyClientCode.Text.Trim = "" AndAlso Me.txtEXCounterPartyParticipant.Text.Trim = "" Then
                    CommonDialog.MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", modMDI.gstrMyTitle, Me.MyText)
                    Return False
                ElseIf Me.txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso Me.txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso Me.txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    CommonDialog.MyMessage.Show("Enter either Counter Party TMID-ClientCode or Participant Id", modMDI.gstrMyTitle, Me.MyText)
                    Return False

                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Turns a stored buy/sell id into combo text. Nothing, or an id that matches neither value,
    ''' gives "".
    ''' </summary>
    Private Shared Function GetBuySellIndicator(ByVal pstrBuySellIndicatorId As String) As String
        Dim strBuySellIndicator As String = ""

        If pstrBuySellIndicatorId Is Nothing Then
            Return ""
        End If

        If pstrBuySellIndicatorId = Constants.General.BUY_VALUE Then
            strBuySellIndicator = Constants.General.BUY
        ElseIf pstrBuySellIndicatorId = Constants.General.SELL_VALUE Then
            strBuySellIndicator = Constants.General.SELL
        End If

        Return strBuySellIndicator

    End Function

    ''' <summary>
    ''' The reverse of GetBuySellIndicator, matching the text trimmed and case-insensitively.
    ''' Unmatched text gives "".
    ''' </summary>
    Private Shared Function GetBuySellIndicatorValue(ByVal pstrBuySellIndicator As String) As String
        Dim strBuySellIndicatorId As String = ""

        If pstrBuySellIndicator Is Nothing Then
            Return ""
        End If

        If pstrBuySellIndicator.Trim.ToUpper = Constants.General.BUY.ToUpper Then
            strBuySellIndicatorId = Constants.General.BUY_VALUE
        ElseIf pstrBuySellIndicator.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            strBuySellIndicatorId = Constants.General.SELL_VALUE
        End If

        Return strBuySellIndicatorId

    End Function


    ''' <summary>
    ''' Turns a stored exercise type id into combo text for the modify prefill. Nothing or an
    ''' unknown id gives "".
    ''' </summary>
    Private Shared Function GetExerciseType(ByVal pstrExerciseTypeId As String) As String
        Dim strExerciseType As String = ""

        If pstrExerciseTypeId Is Nothing Then
            Return ""
        End If

        If pstrExerciseTypeId = Constants.General.EXERCISE_TYPE_DO_VALUE Then
            strExerciseType = Constants.General.EXERCISE_TYPE_DO
        ElseIf pstrExerciseTypeId = Constants.General.EXERCISE_TYPE_DONT_VALUE Then
            strExerciseType = Constants.General.EXERCISE_TYPE_DONT
        End If

        Return strExerciseType

    End Function


    ''' <summary>
    ''' Turns the chosen combo text into the id that is sent, matching it trimmed and
    ''' case-insensitively. Unmatched text gives "".
    ''' </summary>
    Private Shared Function GetExerciseTypeId(ByVal pstrExerciseType As String) As String
        Dim strExerciseTypeId As String = ""

        If pstrExerciseType Is Nothing Then
            Return ""
        End If

        If pstrExerciseType.Trim.ToUpper = Constants.General.EXERCISE_TYPE_DO.ToUpper Then
            strExerciseTypeId = Constants.General.EXERCISE_TYPE_DO_VALUE
        ElseIf pstrExerciseType.Trim.ToUpper = Constants.General.EXERCISE_TYPE_DONT.ToUpper Then
            strExerciseTypeId = Constants.General.EXERCISE_TYPE_DONT_VALUE
        End If

        Return strExerciseTypeId

    End Function

    ''' <summary>
    ''' Converts the stored flag numerically, so "1" and "1.0" both map to exercise and "3" maps to
    ''' delivery. Any other number gives "", and Nothing gives "" before any conversion.
    ''' </summary>
    Private Shared Function GetFlag(ByVal pstrFlagId As String) As String
        Dim strStatus As String = ""

        If pstrFlagId Is Nothing Then
            Return ""
        End If

        If CDbl(pstrFlagId) = 1 Then
            strStatus = Constants.General.ORDER_TYPE_EXERCISE
        ElseIf CDbl(pstrFlagId) = 3 Then
            strStatus = Constants.General.ORDER_TYPE_DELIVERY
        Else
            strStatus = ""
        End If

        Return strStatus

    End Function

    ''' <summary>
    ''' The reverse of GetFlag: exercise gives "1", delivery gives "3", and any other status gives
    ''' "".
    ''' </summary>
    Private Shared Function GetFlagId(ByVal pstrStatus As String) As String
        Dim strFlagId As String = ""

        If pstrStatus Is Nothing Then
            Return ""
        End If

        If pstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_EXERCISE.ToUpper Then
            strFlagId = CType(1, String)
        ElseIf pstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
            strFlagId = CType(3, String)
        Else
            strFlagId = ""
        End If

        Return strFlagId

    End Function

    ''' <summary>
    ''' Reloads the warehouse combo with the locations for the selector's symbol that have delete
    ''' flag "N". In modify mode it then selects the stored location. A failed request or a nonzero
    ''' status shows a message and leaves the list empty.
    ''' </summary>
    Private Sub GetWareHouseDetails()

        ' Only slots 1 and 2 of these five-slot arrays are assigned here.
        Dim strParameterNames(4), strParameterValues(4) As String
        Dim strResponse As String
        Dim objRecordHelper As RecordSplitter.RecordHelper = Nothing

        Try
            Me.cboEXWarehouse.Items.Clear()

            strParameterNames(1) = Constants.WarehouseBean.f_Symbol
            strParameterValues(1) = Me.ctlContractSelector.Symbol

            strParameterNames(2) = Constants.WarehouseBean.f_DeleteFlag
            strParameterValues(2) = "N"

            strResponse = modMDI.GetDataFromServer(Constants.WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, strParameterNames, strParameterValues, False, Nothing, False, "")

        Catch ex As Exception

            ' The combo was already cleared, so a failed request leaves no locations, and
            ' ValidateDetails will then block a delivery submit.
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub

        End Try

        ' The reply's row 0 holds the status in field 0, the message in field 1 and the row count
        ' in field 2.
        objRecordHelper = New RecordSplitter.RecordHelper(strResponse)

        If CDbl(objRecordHelper.getField(0, 0)) <> 0 Then
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)

        ElseIf objRecordHelper.getField(0, 2) = "" Then
            Exit Sub
        Else
            ' An exception while reading rows ends the loading quietly and keeps the items added
            ' up to that point.
            Try
                Dim intCount As Integer = CInt(objRecordHelper.getField(0, 2))
                ' Data rows start at index 5. For a count of 3 the loop reads rows 5, 6 and 7 and
                ' adds column 3 of each row.
                For intIndex As Integer = 5 To intCount + 4
                    Me.cboEXWarehouse.Items.Add(objRecordHelper.getField(intIndex, 3))
                Next

                ' The stored location is applied only after the list is filled, so it can match
                ' one of the loaded items.
                If Me.mblnModify = True Then
                    Me.cboEXWarehouse.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_WarehouseLocation)
                End If

            Catch ex As Exception
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Pressing Escape closes the form, with the same closing path as a successful submit.
    ''' </summary>
    Private Sub frmExerciseNCDEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Every load leaves the contract selector disabled, and sizes the form so it ends 30 pixels
    ''' below the button panel.
    ''' </summary>
    Private Sub frmExerciseNCDEX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlContractSelector.Enabled = False
        Me.Height = Me.pnlButton.Location.Y + Me.pnlButton.Height + 30
    End Sub

    ''' <summary>
    ''' Walks the controls and fills each one from the stored record. The field name is the control
    ''' name after its first three characters, for example txtEXQuantity reads "EXQuantity". Group
    ''' boxes and panels are walked recursively.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjCollection As System.Windows.Forms.Control.ControlCollection)

        For Each objControl As System.Windows.Forms.Control In pobjCollection
            ' Each control has its own Try, so a missing field or bad value skips only that
            ' control and the walk goes on.
            Try
                If objControl.GetType Is GetType(GUI.cmpTextbox) OrElse objControl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                    objControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))

                ElseIf objControl.GetType Is GetType(GUI.cmpCombobox) Then

                    If objControl.Name = Me.cboEXBuySellIndicator.Name Then
                        ' Buy/sell and exercise type are stored as ids and converted to display
                        ' text. Dematerialized is trimmed before it is matched against the Y/N
                        ' items.
                        objControl.Text = GetBuySellIndicator(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)))

                    ElseIf objControl.Name = Me.cboEXExerciseType.Name Then
                        objControl.Text = GetExerciseType(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)))

                    ElseIf objControl.Name = Me.cboEXDematerialized.Name Then
                        objControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)).Trim

                    Else
                        objControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                    End If

                ElseIf objControl.GetType Is GetType(GUI.cmpCheckbox) Then
                    Dim strProClient As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                    ' "2" checks the box and any other value clears it, the reverse of the "2"/"1"
                    ' encoding in btnSubmit_Click.
                    If strProClient = "2" Then
                        CType(objControl, GUI.cmpCheckbox).Checked = True

                    Else
                        CType(objControl, GUI.cmpCheckbox).Checked = False
                    End If

                ElseIf objControl.GetType Is GetType(GUI.cmpGroupBox) OrElse objControl.GetType Is GetType(GUI.cmpPanel) Then
                    FillControlsWithValues(objControl.Controls)

                End If

            Catch ex As Exception
            End Try

        Next objControl

    End Sub

    ''' <summary>
    ''' Fills the back office control and the contract selector, which the name-based walk does not
    ''' reach. A single Try covers all the steps, so one failure skips every assignment after it.
    ''' </summary>
    Private Sub FillUserControlsWithValues()
        Try
            Me.ctlBackOffice.SetTxtBackOfficeId = Me.mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_BackOfficeId)

            Me.ctlContractSelector.InstrumentName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_InstrumentName)
            Me.ctlContractSelector.Symbol = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Symbol)
            ' The stored expiry is read as a number before being turned into the selector's
            ' display string.
            Me.ctlContractSelector.ExpiryDate = modMDI.gobjUtilityScript.GetStringExpiryDate(CInt(Constants.General.EX_NCDEX_VALUE), CLng(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpiryDate)), Constants.General.MKT_COMMODITIES_VALUE)
            Me.ctlContractSelector.DisplayStrikePrice = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_StrikePrice)
            Me.ctlContractSelector.OptionType = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_OptionType)
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
