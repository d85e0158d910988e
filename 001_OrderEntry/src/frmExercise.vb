' Lets a user submit an option exercise request for an options contract, either as a new entry or
' as a change to an already loaded record. Setting Token runs InitializeExercise, which looks up
' the contract, fills the contract selector and quantity, and disables Submit unless the token is
' positive and the instrument name starts with "OPT". On Submit the quantity and account are
' checked, then the value array is filled slot by slot using the EXERCISE enum as index, matching
' the name array built in the constructor. Both arrays are posted to an add or edit URL, and the
' first field of the reply decides whether the form closes or shows the server's message. Modify
' and RecordHelper should be set before Token, because the Token setter may read both straight
' away.
Imports CommonDialog
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Constants
Imports Constants.General
Imports Constants.ExerciseBean

Public Class frmExercise
    Inherits GUI.cmpForm

    ' Private variables
    Private mstrParameterNames(34) As String           ' array to store parameter names
    Private mstrParameterValues(34) As String          ' array to store parameter values
    Const PARAMETER_SIZE As Integer = 34

    Private mobjRecords As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Token of the contract being exercised; zero or less means no contract, and initialization
    ''' then disables Submit.
    ''' </summary>
    Private mlngToken As Long
    ''' <summary>
    ''' When True, InitializeExercise prefills from mobjRecords and Submit takes the edit path with
    ''' its transaction code.
    ''' </summary>
    Private mblnModify As Boolean

#Region "Enums"
    ' Enums
    Enum EXERCISE As Integer
        ''' <summary>
        ''' Each member is a slot in both parameter arrays, so a new member needs a name in
        ''' InitializeComponentCustom and a value in btnSubmit_Click.
        ''' </summary>
        EXToken = 0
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
        ''' <summary>
        ''' This slot takes its name from UserBean, not ExerciseBean, unlike the other members.
        ''' </summary>
        USBackOfficeId
        EXDirection
        EXSource
        EXDestination
        EXMarket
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
    End Enum
#End Region

#Region "Public Property"
    '' <Summary>
    ''Property is used to set/get Token Number.
    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal pValue As Long)
            ' Every set re-runs the whole initialization: the value array is reset, the combos are
            ' refilled and the contract is looked up again.
            mlngToken = pValue
            InitializeExercise()
        End Set
    End Property
    '' <Summary>
    '' Property is used to set/Get value of flag mblnModify, 
    '' which represent Screen for Modification. 
    Public Property Modify() As Boolean
        Get
            Return mblnModify
        End Get
        Set(ByVal pValue As Boolean)
            mblnModify = pValue
        End Set
    End Property
    '' <Summary>
    '' Propert is used to set/get mobjRecords 
    '' which is defined as ExplnRecord object.
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecords
        End Get
        Set(ByVal pValue As RecordSplitter.RecordHelper)
            mobjRecords = pValue
        End Set
    End Property
#End Region

#Region "Form New, Load, InitialiseComponentCustom events"
    '' <Summary>
    '' Overriding New to initialise customised components
    '' by calling Sub InitialiseComponentCustom().
    Public Sub New()
        ' Parameter names are filled once here, while parameter values are rebuilt on each Submit.
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    '' <Summary>
    '' Intialize all the object array with value
    Private Sub InitializeComponentCustom()

        'Parameter Names array
        mstrParameterNames(EXERCISE.EXToken) = f_Token
        mstrParameterNames(EXERCISE.EXNSEToken) = f_NseToken
        mstrParameterNames(EXERCISE.EXBSEToken) = f_ZalvitroToken
        mstrParameterNames(EXERCISE.EXInstrumentName) = f_InstrumentName
        mstrParameterNames(EXERCISE.EXSymbol) = f_Symbol
        mstrParameterNames(EXERCISE.EXExpiryDate) = f_ExpiryDate
        mstrParameterNames(EXERCISE.EXStrikePrice) = f_StrikePrice
        mstrParameterNames(EXERCISE.EXOptionType) = f_OptionType
        mstrParameterNames(EXERCISE.EXFlag) = f_Flag
        mstrParameterNames(EXERCISE.EXQuantity) = f_Quantity
        mstrParameterNames(EXERCISE.EXExerciseType) = f_ExerciseType
        mstrParameterNames(EXERCISE.USBackOfficeId) = UserBean.f_BackOfficeId
        mstrParameterNames(EXERCISE.EXDirection) = f_Direction
        mstrParameterNames(EXERCISE.EXSource) = f_Source
        mstrParameterNames(EXERCISE.EXDestination) = f_Destination
        mstrParameterNames(EXERCISE.EXMarket) = f_Market
        mstrParameterNames(EXERCISE.EXAlphaChar) = f_AlphaChar
        mstrParameterNames(EXERCISE.EXTransactionCode) = f_TransactionCode
        mstrParameterNames(EXERCISE.EXActualApproverId) = f_ActualApproverId
        mstrParameterNames(EXERCISE.EXExpectedApproverID) = f_ExpectedApproverId
        mstrParameterNames(EXERCISE.EXApproverRemarks) = f_ApproverRemarks
        mstrParameterNames(EXERCISE.EXStatus) = f_Status
        mstrParameterNames(EXERCISE.EXRemarks) = f_Remarks
        mstrParameterNames(EXERCISE.EXExplNumber) = f_ExpInumber
        mstrParameterNames(EXERCISE.EXTimestamp1) = f_Timestamp1
        mstrParameterNames(EXERCISE.EXTimestamp2) = f_Timestamp2
        mstrParameterNames(EXERCISE.EXLogTime) = f_LogTime
        mstrParameterNames(EXERCISE.EXEntryDateTime) = f_EntryDatetime

    End Sub

    '' <Summary>
    '' Event Called when Form Loads.
    Private Sub frmExercise_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hands the shared login details to the back-office account control once the form loads.
        ctlBackofficeId.LoginDetails = gobjUtilityLoginDetails
    End Sub

    '' <Summary>
    '' Function calls all the essential functions to Initialise 
    '' form for Add/Modify Exercise.
    Private Sub InitializeExercise()

        Dim lobjContract As ContractBase
        Dim lstrStrikePrice As String = ""

        'Array define with 35 value
        ReDim mstrParameterValues(34)

        ' The ReDim above clears all values, so data from an earlier token never carries into a
        ' new load.
        ctlContractSelector.BackColor = Me.BackColor

        ' Fill Exercise and Exercise Type Combo's

        FillExercise(cboEXFlag)
        FillExerciseType(cboEXExerciseType)

        ' Each combo holds exactly one item, so index 0 is the only choice; Submit later sends the
        ' flag as this index plus 1.
        cboEXFlag.SelectedIndex = 0
        cboEXExerciseType.SelectedIndex = 0

        ' Initialise for Modify Screen 
        If mlngToken > 0 Then

            ' Resolves the token against the NSE exchange value and the derivative market
            ' constant.
            lobjContract = gobjUtilityScript.GetScript(EX_NSE_VALUE, mlngToken, MKT_DERIVATIVE_VALUE)

            ' Only instruments whose name begins with "OPT" fill the selector; anything else gets
            ' an error and a disabled Submit.
            If lobjContract.InstrumentName.StartsWith("OPT") Then
                ' Fill Contract Selector

                ctlContractSelector.SetExchangeMarket(lobjContract.ExchangeId, lobjContract.MarketId)
                ctlContractSelector.InstrumentName = lobjContract.InstrumentName
                ctlContractSelector.Symbol = lobjContract.Symbol
                ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(EX_NSE_VALUE)
                ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(EX_NSE_VALUE, lobjContract.ExpiryDate, lobjContract.MarketId)
                lstrStrikePrice = lobjContract.StrikePrice

                ' The stored strike is scaled by 100, so "250000" is shown as 2500; an empty value
                ' or "-1" is passed through as is.
                If Not lstrStrikePrice = "" And Not lstrStrikePrice = "-1" Then
                    lstrStrikePrice = lstrStrikePrice / 100
                End If
                ctlContractSelector.DisplayStrikePrice = lstrStrikePrice
                ctlContractSelector.OptionType = lobjContract.OptionType

                ' In modify mode the quantity and account come from the first data row of the
                ' record helper, and the selector is locked so the contract cannot change; in add
                ' mode the quantity defaults to one board lot.
                If mblnModify Then
                    ' set data for modify
                    txtEXQuantity.Text = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Quantity)
                    ctlBackofficeId.SetTxtBackOfficeId = mobjRecords.getFieldByName(ROW_DATA_START, UserBean.f_BackOfficeId)
                    ctlContractSelector.Enabled = False
                Else
                    txtEXQuantity.Text = lobjContract.BoardLotQuantity
                End If

            Else
                MyMessage.Show("Please select a valid Options Contract to Exercise Option.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                btnSubmit.Enabled = False
            End If
        Else
            MyMessage.Show("Please select a valid Options Contract to Exercise Option.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            btnSubmit.Enabled = False
        End If
    End Sub

    '' <Summary>
    '' Button Submit Click event.
    '' Calls function to modify/add exercise.
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click


        ' The contract is resolved again from the selector's current choice rather than from the
        ' stored token.
        Dim DerivativeContract As ContractBase = GetContractBasedOnExchange(ctlContractSelector, CInt(EX_NSE_VALUE))
        Dim lstrStatusMessage As String
        If DerivativeContract IsNot Nothing Then
            If DerivativeContract.InstrumentName.StartsWith("OPT") Then
                ' Any result other than "Success" is shown after the word "Quantity", and the flow
                ' stops.
                lstrStatusMessage = UtilityValidateChar.ValidateVolume(txtEXQuantity.Text, 999999999, 1, 0, False)
                If Not lstrStatusMessage = "Success" Then
                    MyMessage.Show("Quantity " & lstrStatusMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If

                'Check whether Entered Quantity and Contract Boardlot is in sync or no
                If txtEXQuantity.Text Mod DerivativeContract.BoardLotQuantity <> 0 Then
                    ' For example, with a board lot of 50, a quantity of 150 passes, while 120
                    ' leaves 20 and stops here.
                    MyMessage.Show("Please enter a volume which is multiple of " & DerivativeContract.BoardLotQuantity, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    txtEXQuantity.Focus()
                    Exit Sub
                End If

                ' Validate Back Office Id
                If ctlBackofficeId.SubUserBackOfficeId.Trim.Length = 0 Then
                    MyMessage.Show("Please select a valid account for the order", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    ctlBackofficeId.Focus()
                    Exit Sub
                End If

                ' The contract Id and Token go in separate slots, and the BSE token slot is always
                ' sent as "-1".
                mstrParameterValues(EXERCISE.EXToken) = DerivativeContract.Id
                mstrParameterValues(EXERCISE.EXNSEToken) = DerivativeContract.Token
                mstrParameterValues(EXERCISE.EXBSEToken) = "-1"
                mstrParameterValues(EXERCISE.EXInstrumentName) = DerivativeContract.InstrumentName
                mstrParameterValues(EXERCISE.EXSymbol) = DerivativeContract.Symbol
                mstrParameterValues(EXERCISE.EXExpiryDate) = DerivativeContract.ExpiryDate
                ' The strike sent to the server is converted through GetActualStrikePrice using
                ' the market id, which is separate from the divide-by-100 used for display.
                mstrParameterValues(EXERCISE.EXStrikePrice) = UtilityScript.GetActualStrikePrice(DerivativeContract.StrikePrice, DerivativeContract.MarketId)
                mstrParameterValues(EXERCISE.EXOptionType) = DerivativeContract.OptionType
                ' With the single combo item this is always 1.
                mstrParameterValues(EXERCISE.EXFlag) = cboEXFlag.SelectedIndex + 1
                mstrParameterValues(EXERCISE.EXQuantity) = txtEXQuantity.Text

                ' "Do" in any letter case maps to "1"; any other text maps to "0".
                If cboEXExerciseType.SelectedItem.ToUpper.Equals("DO") Then
                    mstrParameterValues(EXERCISE.EXExerciseType) = "1"
                Else
                    'donot
                    mstrParameterValues(EXERCISE.EXExerciseType) = "0"
                End If



                mstrParameterValues(EXERCISE.USBackOfficeId) = ctlBackofficeId.SubUserBackOfficeId
                ' Direction, source and destination are sent as fixed codes on every submit.
                mstrParameterValues(EXERCISE.EXDirection) = "1"
                mstrParameterValues(EXERCISE.EXSource) = "4"
                mstrParameterValues(EXERCISE.EXDestination) = "2"
                mstrParameterValues(EXERCISE.EXMarket) = MKT_DERIVATIVE_VALUE
                ' Takes the first two characters of the selected symbol.
                mstrParameterValues(EXERCISE.EXAlphaChar) = ctlContractSelector.Symbol.Substring(0, 2)

                ' Add/Modify
                Dim lstrURL As String
                ' The edit path sends code 4005 and copies remarks, number, both timestamps, log
                ' time and entry time from the loaded record. The add path sends code 4000 and
                ' leaves those slots as they were after initialization.
                If mblnModify Then
                    mstrParameterValues(EXERCISE.EXTransactionCode) = CStr(4005)
                    mstrParameterValues(EXERCISE.EXRemarks) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Remarks)
                    mstrParameterValues(EXERCISE.EXExplNumber) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_ExpInumber)
                    mstrParameterValues(EXERCISE.EXTimestamp1) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Timestamp1)
                    mstrParameterValues(EXERCISE.EXTimestamp2) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_Timestamp2)
                    mstrParameterValues(EXERCISE.EXLogTime) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_LogTime)
                    mstrParameterValues(EXERCISE.EXEntryDateTime) = mobjRecords.getFieldByName(ROW_DATA_START, ExerciseBean.f_EntryDatetime)
                    lstrURL = OrderConstants.URL_EDIT_EXERCISE
                Else
                    'Add
                    mstrParameterValues(EXERCISE.EXTransactionCode) = CStr(4000)
                    lstrURL = OrderConstants.URL_ADD_EXERCISE
                End If

                ' The approver ids, approver remarks and status are the same fixed values for both
                ' add and edit.
                mstrParameterValues(EXERCISE.EXActualApproverId) = CStr(1)
                mstrParameterValues(EXERCISE.EXExpectedApproverID) = CStr(1)
                mstrParameterValues(EXERCISE.EXApproverRemarks) = "Rem"
                mstrParameterValues(EXERCISE.EXStatus) = CStr(1)

                Me.Cursor = Cursors.WaitCursor
                Try
                    Dim lstrResult As String
                    Dim lobjResults As RecordSplitter.RecordHelper

                    ' Name and value arrays are posted together, so each name is paired with the
                    ' value at the same index.
                    lstrResult = GetDataFromServer(lstrURL, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")


                    lobjResults = New RecordSplitter.RecordHelper(lstrResult)


                    ' A nonzero first field means the server rejected the request: its second
                    ' field is shown and the form stays open. Zero closes the form.
                    If CInt(lobjResults.getField(0, 0)) <> 0 Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(lobjResults.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Else
                        Me.Cursor = Cursors.Default
                        Me.Close()
                    End If


                Catch ex As Exception
                    ' Errors from the request or from reading the reply, including a non-numeric
                    ' status that CInt cannot convert, are shown here and the form stays open.
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End Try

                ' Resets the cursor on every path through the Try, whether or not a branch already
                ' did so.
                Me.Cursor = Cursors.Default
            Else
                MyMessage.Show("Please select a valid Contract to Exercise Option.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
        Else
            MyMessage.Show("Please select a valid Contract to Exercise Option.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If
    End Sub

    '' <Summary>
    '' Sub fill the Exercise combobox
    Private Shared Sub FillExercise(ByRef pcboExerciseFlag As Global.GUI.cmpCombobox)
        ' Clearing first keeps repeated Token sets from piling up duplicate items.
        pcboExerciseFlag.Items.Clear()
        pcboExerciseFlag.Items.Add("Excercise")
    End Sub

    '' <Summary>
    '' Sub is used to fill the Exercise type combobox
    Private Shared Sub FillExerciseType(ByRef pcboExerciseType As Global.GUI.cmpCombobox)
        ' Clearing first keeps repeated Token sets from piling up duplicate items; "Do" is the
        ' text Submit maps to exercise type "1".
        pcboExerciseType.Items.Clear()
        pcboExerciseType.Items.Add("Do")
    End Sub

#End Region

End Class
