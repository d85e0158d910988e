' Maintains a user's exchange identifiers through a find, add, edit and delete cycle against the
' server. Find turns the text boxes and combos into parallel name and value arrays, sends them to
' the list URL, and loads the reply into ctlExchangeIdentifier. Edit fetches the selected row into
' mobjEditRH, which also acts as the mode flag: when it is Nothing, Save adds a record; otherwise
' Save writes the controls back into that record and posts an edit. MakeDataForExchIdentifier
' packs the pin, branch, terminal, program and vendor codes into one string and unpacks it again,
' with a layout chosen by the exchange combo text. The exchange and market handlers preset the
' vendor code, the program code and the branch code width that this packing relies on.
Option Explicit On

Imports System.Configuration
Imports Constants
Imports Constants.General
Imports CommonDialog
Imports Utilities
Imports Infrastructure
Imports RecordSplitter
Imports GUI


Public Class frmUserExchangeIdentifier
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Indexes into the parallel name and value arrays that btnSave builds when adding a record.
    ''' UserId is 0 and BrokerId is 6, so the seven pairs fill slots 0 to 6 of the ten-slot arrays
    ''' and slots 7 to 9 stay Nothing.
    ''' </summary>
    Public Enum ExchangeParameters
        UserId = 0
        Exchange
        Market
        Segment
        NnfExchangeId
        TraderId
        BrokerId
        SIZE
    End Enum

    ''' <summary>
    ''' Indexes into mstrSearchParameterNames and mstrSearchParameterValues used by btnFind. LoginID
    ''' is 0 and ExchangerIdentifierID is 6, so seven of the ten slots are filled on each search.
    ''' </summary>
    Public Enum SearchParameters
        LoginID = 0
        BrokerID
        TraderID
        Exchange
        Segment
        Market
        ExchangerIdentifierID
        SIZE
    End Enum

    ''' <summary>
    ''' Fixed widths of the parts of the packed exchange identifier. BRCODE is the ZALVITRO/USE width;
    ''' other exchanges use BRCODE - 1.
    ''' </summary>
    Private Enum FIELDLENGTHS
        ''' <summary>
        ''' Summed widths for each layout: ZALVITRO and USE have 6+4+3+1 = 14 characters before the
        ''' vendor code, other non-NCDEX exchanges have 6+3+3+1 = 13, and NCDEX has a 3+3+3 prefix,
        ''' one space and a 6-digit pin, for 16 characters in total.
        ''' </summary>
        PINCODE = 6
        BRCODE = 4
        TERMINALID = 3
        PROGRAMCODE = 1
        VENDERCODE = 3
    End Enum

    ''' <summary>
    ''' One search form instance lives as long as this form and is reused for every search, so
    ''' SelectionFinished is wired to it only once, in Load.
    ''' </summary>
    Private mobjFrmUserSearch As Search.frmUserSearch = New Search.frmUserSearch()
    ''' <summary>
    ''' Kept as fields and fully overwritten on each btnFind call, so values from an earlier search
    ''' never leak into a new one.
    ''' </summary>
    Private mstrSearchParameterNames(9) As String

    Private mstrSearchParameterValues(9) As String
    ''' <summary>
    ''' Record of the identifier being edited, loaded by btnEdit only when the server reports
    ''' success. Load, Find, Add, Cancel and a failed edit all reset it to Nothing, which sends the
    ''' next Save down the add path.
    ''' </summary>
    Private mobjEditRH As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Read once in Load; only the market handler consults it, to choose the ZALVITRO vendor code.
    ''' </summary>
    Private mblnIs_BotlPlus As Boolean

#Region "Private Subs"
    ''' <summary>
    ''' Opens the shared search form for a single selection. Clear drops the previous results. The
    ''' MDI parent is set only when the application runs forms as MDI children, so the search window
    ''' opens in the same container. The form is shown modelessly, and the chosen user comes back
    ''' through ReceiveSelectedUser.
    ''' </summary>
    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        If gblnMDIChild Then
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If
        mobjFrmUserSearch.Show()
    End Sub

    ''' <summary>
    ''' Copies the login id of the user at Item(1) into txtUserId when the event carries at least
    ''' one user. The search form is hidden and this form is shown again even when nothing was
    ''' chosen.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not (e Is Nothing OrElse e.Users Is Nothing) Then
            If e.Users.Count > 0 Then
                Dim objUser As Search.SearchedUser = CType(e.Users.Item(1), Search.SearchedUser)
                Me.txtUserId.Text = objUser.LoginId
            End If
        End If
        If Not sender Is Nothing Then
            ' Hide is called late bound, because sender is typed as Object.
            sender.Hide()
        End If
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Wiring runs before the combos are filled, so that selections made during the fill already
    ''' reach the handlers. Only the pin, branch, terminal and program code boxes get the numeric
    ''' key filter; the vendor code box does not.
    ''' </summary>
    Private Sub frmUserExchangeIdentifier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler txtPincode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtBrCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTerminalID.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrgCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        Dim objAppSetting As New AppSettingsReader()
        Try
            ' A missing or invalid IS_BOLTPlus setting is logged and leaves the flag False, which
            ' selects ZALVITRO_VENDOR_CODE for ZALVITRO.
            mblnIs_BotlPlus = objAppSetting.GetValue("IS_BOLTPlus", GetType(Boolean))
        Catch Ex As Exception
            Logger.WriteLog("IS_BOLTPlus dose not exists in the config file." & Ex.Message)
        End Try

        'populate combos
        gobjUtilityEMS.FillExchangeCombo(cmbExchange, True)
        gobjUtilityEMS.FillMarketCombo(cmbMarket, True)

        'To get 'ALL' segment along with other segment
        gobjUtilityEMS.FillSegmentCombo(cmbSegment, True, False)

        ' When this changes the selection, cboExchange_SelectedIndexChanged runs and presets the
        ' vendor code, the program code and the branch code MaxLength for the default exchange.
        gobjUtilityEMS.SetExchangeId(cmbExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

        ctlExchangeIdentifier.ScreenId = ScreenConstants.SCREEN_LIST_USEREXCHANGEIDENTIFIER

        ' The form starts in add mode, with no record loaded for editing.
        mobjEditRH = Nothing
        txtUserId.Focus()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order. The first one that fails shows a message, focuses its field and
    ''' exits before any server call. After that, mobjEditRH decides between posting an edit and
    ''' posting an add.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim pstrDBResults() As String
        Dim ReceivedString As String
        Dim strExchangeId As String
        Dim strMarket As String
        Dim strSegment As String

        Dim strAddValue(9) As String
        Dim strFieldValues(9) As String


        ' The combo ids are read before validation because the NCDEX program code check and the
        ' add path both use them.
        strExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchange)
        strMarket = gobjUtilityEMS.GetMarketId(cmbMarket)
        strSegment = gobjUtilityEMS.GetSegmentId(cmbSegment)

        If txtUserId.Text = "" Then
            MyMessage.Show("Please enter the User id", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtUserId.Select()
            Exit Sub
        ElseIf txtBrokerId.Text = "" Then
            MyMessage.Show("Please enter the Broker Id", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtBrokerId.Select()
            Exit Sub
        ElseIf txtTraderID.Text = "" Then
            MyMessage.Show("Please enter the Trader Id", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtTraderID.Select()
            Exit Sub

        ElseIf txtPincode.Text = "" Then
            MyMessage.Show("Please enter the Pin Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtPincode.Select()
            Exit Sub
        ElseIf txtPincode.Text.Length() < FIELDLENGTHS.PINCODE Then
            MyMessage.Show("Please enter the Valid Pin Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtPincode.Select()
            Exit Sub

        ElseIf txtBrCode.Text = "" Then
            MyMessage.Show("Please enter the Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtBrCode.Select()
            Exit Sub
        End If

        ' Branch code width depends on the exchange. ZALVITRO and USE need 4 characters, and every
        ' other exchange rejects 4 and expects 3.
        If txtBrCode.Text.Length < FIELDLENGTHS.BRCODE Then
            If cmbExchange.Text = EX_ZALVITRO OrElse cmbExchange.Text = EX_USE Then
                MyMessage.Show("Please enter the 4 digits Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            ElseIf txtBrCode.Text.Length < FIELDLENGTHS.BRCODE - 1 Then
                MyMessage.Show("Please enter the 3 digits Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            End If
        ElseIf txtBrCode.Text.Length = FIELDLENGTHS.BRCODE Then
            If cmbExchange.Text <> EX_ZALVITRO AndAlso cmbExchange.Text <> EX_USE Then
                MyMessage.Show("Please enter the 3 digits Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            End If
        End If

        ' The terminal id needs at least 3 characters. Because this is one ElseIf chain, the
        ' program code is required only after the terminal id passes, and only when the exchange
        ' id differs from EX_NCDEX_VALUE. The NCDEX layout stores a space where the program code
        ' would go.
        If txtTerminalID.Text = "" Then
            MyMessage.Show("Please enter the Terminal ID", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtTerminalID.Select()
            Exit Sub
        ElseIf txtTerminalID.Text.Length < FIELDLENGTHS.TERMINALID Then
            MyMessage.Show("Please enter the 3 digit Terminal ID", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtTerminalID.Select()
            Exit Sub

        ElseIf strExchangeId <> EX_NCDEX_VALUE Then
            If txtPrgCode.Text = "" Then
                MyMessage.Show("Please enter the Program Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtPrgCode.Select()
                Exit Sub
            End If
        End If
        ' Edit path: SetDataFromControls updates the loaded record first, so that the data row
        ' read below already holds the new values. The column-name row and the first data row then
        ' serve as the parallel name and value arrays.
        If Not mobjEditRH Is Nothing Then
            Try
                SetDataFromControls()

                strFieldValues = mobjEditRH.getRecord(ROW_COLUMN_NAME)
                strAddValue = mobjEditRH.getRecord(ROW_DATA_START)
                ' Both arrays are extended with ReDim Preserve to three slots more than the column
                ' count, and the added slots stay Nothing.
                ReDim Preserve strFieldValues(mobjEditRH.getRecord(ROW_COLUMN_NAME).Length + 2)
                ReDim Preserve strAddValue(mobjEditRH.getRecord(ROW_COLUMN_NAME).Length + 2)

                ' The reply is split on "|" into a status flag and a message. If the reply has no
                ' "|", reading pstrDBResults(1) throws and the Catch shows the exception text
                ' instead. After any parsed reply, the fields are cleared and btnFind_Click
                ' refreshes the list, which also resets mobjEditRH.
                ReceivedString = GetDataFromServer(UserConstants.URL_EDIT_EXCHANGEIDENTIFIER, strFieldValues, strAddValue, False, Nothing, False, "")
                pstrDBResults = ReceivedString.Split("|"c)

                If pstrDBResults(0) = SUCCESS_FLAG Then
                    MyMessage.Show(pstrDBResults(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else

                    'If further descriptions are provided by the DataBase
                    MyMessage.Show(pstrDBResults(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
                Clear_Fields()
                btnFind_Click(sender, e)

            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Finally
                ' Finally returns the form to browse mode even when the server call throws.
                ToggleButtonVisibility(False)
            End Try
        Else

            ' Add path: each field name is paired with its value at the same ExchangeParameters
            ' index. The NnfExchangeId value is the packed string built from the code boxes.
            strFieldValues(ExchangeParameters.UserId) = UserExchangeIdentifier.f_UserId
            strAddValue(ExchangeParameters.UserId) = txtUserId.Text
            strFieldValues(ExchangeParameters.Exchange) = UserExchangeIdentifier.f_Exchange
            strAddValue(ExchangeParameters.Exchange) = strExchangeId
            strFieldValues(ExchangeParameters.Market) = UserExchangeIdentifier.f_Market
            strAddValue(ExchangeParameters.Market) = strMarket
            strFieldValues(ExchangeParameters.Segment) = UserExchangeIdentifier.f_Segment
            strAddValue(ExchangeParameters.Segment) = strSegment
            strFieldValues(ExchangeParameters.NnfExchangeId) = UserExchangeIdentifier.f_NnfExchangeId
            ' Example for NSE with pin 654321, branch 123, terminal 456, program code 1 and vendor
            ' code 999: the value sent is "6543211234561999".
            strAddValue(ExchangeParameters.NnfExchangeId) = MakeDataForExchIdentifier(True, "")
            strFieldValues(ExchangeParameters.TraderId) = UserExchangeIdentifier.f_TraderId
            strAddValue(ExchangeParameters.TraderId) = txtTraderID.Text
            strFieldValues(ExchangeParameters.BrokerId) = UserExchangeIdentifier.f_BrokerId
            strAddValue(ExchangeParameters.BrokerId) = txtBrokerId.Text
            Try
                ReceivedString = GetDataFromServer(UserConstants.URL_ADD_EXCHANGEIDENTIFIER, strFieldValues, strAddValue, False, Nothing, False, "")
                pstrDBResults = ReceivedString.Split("|"c)

                If pstrDBResults(0) = SUCCESS_FLAG Then
                    MyMessage.Show(pstrDBResults(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else

                    'If further descriptions are provided by the DataBase
                    MyMessage.Show(pstrDBResults(1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End If
                ' The list is refreshed with the filters left after Clear_Fields, which still
                ' include the user id, because txtUserId is not cleared.
                Clear_Fields()
                btnFind_Click(sender, e)

            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Finally
                ToggleButtonVisibility(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Leaves txtUserId and txtVenderCode untouched. Resetting the combos to index 0 raises their
    ''' SelectedIndexChanged handlers when the index actually changes, and the exchange handler then
    ''' refills the vendor and program codes that were just cleared.
    ''' </summary>
    Private Sub Clear_Fields()
        txtBrokerId.Text = ""
        txtTraderID.Text = ""
        txtPincode.Text = ""
        txtBrCode.Text = ""
        txtTerminalID.Text = ""
        txtPrgCode.Text = ""
        cmbExchange.SelectedIndex() = 0
        cmbSegment.SelectedIndex() = 0
        cmbMarket.SelectedIndex() = 0
    End Sub

    ''' <summary>
    ''' Leaves edit mode, builds the filter from the current controls and reloads the list. Combo
    ''' ids of "0" or empty are sent as empty values, and the identifier id filter is always sent
    ''' empty. Field (0,0) of the reply is a numeric status: a value above 0 shows the message in
    ''' field (0,1), and anything else fills the list. A non-numeric status makes Convert.ToInt16
    ''' throw, and the Catch reports it as a fetch error.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim objCurrentRecord As RecordSplitter.RecordHelper
        Dim ReceivedString As String
        Dim strExchangeId As String
        Dim strSegmentId As String
        Dim strMarketId As String

        Try
            mobjEditRH = Nothing
            ctlExchangeIdentifier.Clear()
            mstrSearchParameterNames(SearchParameters.LoginID) = UserConstants.PARAMUSERLOGINID
            mstrSearchParameterValues(SearchParameters.LoginID) = txtUserId.Text.Trim()
            mstrSearchParameterNames(SearchParameters.BrokerID) = UserConstants.PARAMUSEREXCHANGEBRID
            mstrSearchParameterValues(SearchParameters.BrokerID) = txtBrokerId.Text.Trim()
            mstrSearchParameterNames(SearchParameters.TraderID) = UserConstants.PARAMUSEREXCHANGETRADERID
            mstrSearchParameterValues(SearchParameters.TraderID) = txtTraderID.Text.Trim()
            mstrSearchParameterNames(SearchParameters.Exchange) = UserConstants.PARAMUSEREXCHANGE
            strExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchange)
            If strExchangeId.Equals("0") OrElse strExchangeId = "" Then
                mstrSearchParameterValues(SearchParameters.Exchange) = ""
            Else
                mstrSearchParameterValues(SearchParameters.Exchange) = strExchangeId
            End If
            mstrSearchParameterNames(SearchParameters.Market) = UserConstants.PARAMUSERMARKET

            strMarketId = gobjUtilityEMS.GetMarketId(cmbMarket)
            If strMarketId.Equals("0") OrElse strMarketId = "" Then
                mstrSearchParameterValues(SearchParameters.Market) = ""
            Else
                mstrSearchParameterValues(SearchParameters.Market) = strMarketId
            End If

            mstrSearchParameterNames(SearchParameters.Segment) = UserConstants.PARAMUSERSEGMENT
            strSegmentId = gobjUtilityEMS.GetSegmentId(cmbSegment)
            If strSegmentId.Equals("0") OrElse strSegmentId = "" Then
                mstrSearchParameterValues(SearchParameters.Segment) = ""
            Else
                mstrSearchParameterValues(SearchParameters.Segment) = strSegmentId
            End If

            mstrSearchParameterNames(SearchParameters.ExchangerIdentifierID) = UserConstants.PARAMUSEREXCHANGEIDENTIFIERID
            mstrSearchParameterValues(SearchParameters.ExchangerIdentifierID) = ""

            Me.Cursor = Cursors.WaitCursor
            ReceivedString = GetDataFromServer(UserConstants.URL_LIST_EXCHANGEIDENTIFIER, mstrSearchParameterNames, mstrSearchParameterValues, False, Nothing, False, "")
            ctlExchangeIdentifier.Items.Clear()
            objCurrentRecord = New RecordHelper(ReceivedString)
            If Convert.ToInt16(objCurrentRecord.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objCurrentRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlExchangeIdentifier.SetMessage(objCurrentRecord)
                If ctlExchangeIdentifier.Items.Count > 0 Then
                    ' The first row is selected so that Edit and Delete have a target without a
                    ' click.
                    ctlExchangeIdentifier.Items.Item(0).Selected() = True
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured when trying to Fetch List of Users.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        ' Runs on every path, so the wait cursor never outlives the call.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Requires mobjEditRH to hold a successful pre-edit reply, because every value comes from its
    ''' first data row. The user id is looked up by the literal column name USLOGINID.
    ''' </summary>
    Private Sub SetDataInControls()
        txtUserId.Text = mobjEditRH.getFieldByName(ROW_DATA_START, "USLOGINID")
        gobjUtilityEMS.SetExchangeId(cmbExchange, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Exchange))
        gobjUtilityEMS.SetMarketId(cmbMarket, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Market))
        gobjUtilityEMS.SetSegmentId(cmbSegment, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Segment))
        txtBrokerId.Text = mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_BrokerId)
        txtTraderID.Text = mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_TraderId)
        ' This must run after the combos are set. Setting the exchange fires
        ' cboExchange_SelectedIndexChanged, which clears the branch code and overwrites the vendor
        ' and program codes. The market handler can also overwrite the ZALVITRO vendor code. Parsing
        ' last puts the stored values back.
        MakeDataForExchIdentifier(False, mobjEditRH.getFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_NnfExchangeId))
    End Sub

    ''' <summary>
    ''' Writes the controls back into the first data row of mobjEditRH, so btnSave must call it only
    ''' in edit mode. The user id is not written back, so an edit keeps the stored user. Broker and
    ''' trader ids are trimmed; the packed identifier is stored as built.
    ''' </summary>
    Private Sub SetDataFromControls()
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_BrokerId, txtBrokerId.Text.Trim())
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_TraderId, txtTraderID.Text.Trim())
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_NnfExchangeId, MakeDataForExchIdentifier(True, ""))
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Segment, gobjUtilityEMS.GetSegmentId(cmbSegment))
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Exchange, gobjUtilityEMS.GetExchangeId(cmbExchange))
        mobjEditRH.setFieldByName(ROW_DATA_START, UserExchangeIdentifier.f_Market, gobjUtilityEMS.GetMarketId(cmbMarket))

    End Sub

    ''' <summary>
    ''' When pblnFromControls is True, it concatenates the code boxes without padding and returns
    ''' the result, so the output length follows whatever was typed. Otherwise it splits
    ''' pstrDataForControls at fixed offsets into the code boxes and returns an empty string. The
    ''' layout is chosen from cmbExchange.Text, so the exchange must already be selected before
    ''' unpacking. Any exception, such as a value too short for its offsets, is swallowed and leaves
    ''' the boxes partly filled.
    ''' </summary>
    Private Function MakeDataForExchIdentifier(ByVal pblnFromControls As Boolean, Optional ByVal pstrDataForControls As String = "") As String

        Try
            If pblnFromControls Then
                Dim strBuildParameter As String = ""

                If cmbExchange.Text = EX_NCDEX Then

                    Dim strValue1(4) As String

                    strValue1(0) = txtVenderCode.Text
                    strValue1(1) = txtBrCode.Text
                    strValue1(2) = txtTerminalID.Text
                    strValue1(3) = " "
                    strValue1(4) = txtPincode.Text

                    ' Example with vendor 999, branch 123, terminal 456 and pin 654321: the result
                    ' is "999123456 654321", 16 characters long.
                    strBuildParameter = String.Concat(strValue1)
                Else

                    Dim strValue2(4) As String

                    strValue2(0) = txtPincode.Text
                    strValue2(1) = txtBrCode.Text
                    strValue2(2) = txtTerminalID.Text
                    strValue2(3) = txtPrgCode.Text
                    strValue2(4) = txtVenderCode.Text

                    ' Example for ZALVITRO with pin 654321, branch 1234, terminal 456, program
                    ' code 0 and vendor 999: the result is "65432112344560999", 17 characters
                    ' long.
                    strBuildParameter = String.Concat(strValue2)

                End If
                Return (strBuildParameter)

            Else

                Dim shtPrgCodeLen As Short
                Dim shtBrCodeLen As Short

                Dim shtVenderCodeLen As Short


                If cmbExchange.Text = EX_NCDEX Then

                    ' NCDEX and the final branch both read a 3-character branch code; only ZALVITRO and
                    ' USE read 4.
                    shtBrCodeLen = FIELDLENGTHS.BRCODE - 1
                    shtPrgCodeLen = (pstrDataForControls.Length) - (FIELDLENGTHS.PINCODE + shtBrCodeLen + FIELDLENGTHS.TERMINALID + 1)
                    ' NCDEX offsets are vendor 0-2, branch 3-5 and terminal 6-8. The separator at
                    ' 9 is skipped, the pin is read from 10 to 15, and the program code box is
                    ' blanked.
                    txtVenderCode.Text = pstrDataForControls.Substring(0, FIELDLENGTHS.VENDERCODE)

                    txtBrCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.VENDERCODE, shtBrCodeLen)

                    txtTerminalID.Text = pstrDataForControls.Substring(FIELDLENGTHS.VENDERCODE + shtBrCodeLen, FIELDLENGTHS.TERMINALID)

                    txtPrgCode.Text = ""

                    txtPincode.Text = pstrDataForControls.Substring(FIELDLENGTHS.VENDERCODE + shtBrCodeLen + FIELDLENGTHS.TERMINALID + 1, FIELDLENGTHS.PINCODE)

                ElseIf (cmbExchange.Text = EX_ZALVITRO OrElse cmbExchange.Text = EX_USE) Then
                    ' ZALVITRO/USE offsets are pin 0-5, branch 6-9, terminal 10-12, program code 13,
                    ' and vendor from 14 to the end. A 17-character value gives a 3-character
                    ' vendor code.
                    txtPincode.Text = pstrDataForControls.Substring(0, FIELDLENGTHS.PINCODE)

                    txtBrCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE, FIELDLENGTHS.BRCODE)

                    txtTerminalID.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE, FIELDLENGTHS.TERMINALID)

                    txtPrgCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE + FIELDLENGTHS.TERMINALID, FIELDLENGTHS.PROGRAMCODE)
                    ' A value of exactly 14 characters yields an empty vendor code. A shorter
                    ' value makes a Substring call throw, and the Catch swallows it.
                    shtVenderCodeLen = (pstrDataForControls.Length) - (FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE)
                    txtVenderCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE, shtVenderCodeLen)

                Else
                    ' Offsets for other exchanges are pin 0-5, branch 6-8, terminal 9-11, program
                    ' code 12, and vendor from 13 onward. For example, "6543211234561999" gives
                    ' the vendor code 999, because 16 - 13 = 3.
                    shtBrCodeLen = FIELDLENGTHS.BRCODE - 1
                    txtPincode.Text = pstrDataForControls.Substring(0, FIELDLENGTHS.PINCODE)

                    txtBrCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE, shtBrCodeLen)

                    txtTerminalID.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + shtBrCodeLen, FIELDLENGTHS.TERMINALID)

                    txtPrgCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + shtBrCodeLen + FIELDLENGTHS.TERMINALID, FIELDLENGTHS.PROGRAMCODE)
                    shtVenderCodeLen = (pstrDataForControls.Length) - (FIELDLENGTHS.PINCODE + shtBrCodeLen + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE)

                    txtVenderCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + shtBrCodeLen + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE, shtVenderCodeLen)


                End If
                Return ""
            End If

        Catch ex As Exception
        End Try
        ' Reached only after a swallowed exception. In pack mode, the caller then receives an
        ' empty identifier.
        Return ""
    End Function

    ''' <summary>
    ''' Abandons the entry without touching the list: the edit record is dropped, the browse buttons
    ''' return and the fields are cleared.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mobjEditRH = Nothing

        ToggleButtonVisibility(False)
        Clear_Fields()
    End Sub

    ''' <summary>
    ''' Clearing mobjEditRH before showing Save makes the next Save post an add.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mobjEditRH = Nothing
        Clear_Fields()
        ToggleButtonVisibility(True)
    End Sub

    ''' <summary>
    ''' True switches to entry mode, where only Save and Cancel are visible and Enter triggers Save.
    ''' False switches to browse mode, where Enter triggers Find.
    ''' </summary>
    Private Sub ToggleButtonVisibility(ByVal pblnVisible As Boolean)
        btnCancel.Visible = pblnVisible
        btnSave.Visible = pblnVisible
        btnFind.Visible = Not pblnVisible
        btnAdd.Visible = Not pblnVisible
        btnEdit.Visible = Not pblnVisible
        btnDelete.Visible = Not pblnVisible
        If pblnVisible Then
            Me.AcceptButton = Me.btnSave
        Else
            Me.AcceptButton = Me.btnFind
        End If
    End Sub

    ''' <summary>
    ''' Does nothing without a selection. The form switches to entry mode before the server call and
    ''' switches back if the call throws or the reply status is not SUCCESS_FLAG, so Save is never
    ''' left visible without a loaded record.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim astrFieldValues(2) As String
        Dim astrAddValue(2) As String
        Dim pstrDBResults As String

        If ctlExchangeIdentifier.SelectedItems.Count > 0 Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ToggleButtonVisibility(True)

                astrFieldValues(0) = UserExchangeIdentifier.f_Id
                ' SubItems(0) is the text of the row itself, which holds the identifier id sent to
                ' the pre-edit URL.
                astrAddValue(0) = ctlExchangeIdentifier.SelectedItems(0).SubItems(0).Text
                pstrDBResults = GetDataFromServer(UserConstants.URL_PRE_EDIT_EXCHANGEIDENTIFIER, astrFieldValues, astrAddValue, False, Nothing, False, "")
                mobjEditRH = New RecordSplitter.RecordHelper(pstrDBResults)

                If mobjEditRH.getField(0, 0) = SUCCESS_FLAG Then

                    SetDataInControls()

                Else
                    MyMessage.Show(mobjEditRH.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjEditRH = Nothing
                    ToggleButtonVisibility(False)
                End If
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                mobjEditRH = Nothing
                ToggleButtonVisibility(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Does nothing on an empty list, asks for a selection when none is made, and proceeds only on
    ''' an explicit Yes. The id is the text of the first selected row. A server exception aborts
    ''' with a message before the reply is parsed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim objResultRecordHelper As RecordHelper = Nothing
        Dim strFieldNames(3) As String
        Dim strFieldValues(3) As String
        Dim pstrDBResults As String

        If ctlExchangeIdentifier.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlExchangeIdentifier.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select a Record ", gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Exit Sub
        End If

        If MyMessage.Show("Are you sure you want to the delete the record ", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) <> CustomDialogResults.Yes Then Exit Sub

        Try
            strFieldNames(0) = UserExchangeIdentifier.f_Id
            strFieldValues(0) = ctlExchangeIdentifier.SelectedItems(0).Text
            pstrDBResults = GetDataFromServer(UserExchangeIdentifier.SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER, strFieldNames, strFieldValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
            Exit Sub
        End Try

        objResultRecordHelper = New RecordHelper(pstrDBResults)
        ' A status of 0 refreshes the list through btnFind_Click; any other status shows the
        ' server message in field (0,1).
        If Convert.ToInt16(objResultRecordHelper.getField(0, 0)) = 0 Then
            btnFind_Click(Me, New System.EventArgs)
        Else
            MyMessage.Show(objResultRecordHelper.getField(0, 1), gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
        End If

    End Sub

    ''' <summary>
    ''' The three combos are passed to gobjUtilityEMS.OnExchangesChanged. Then the vendor and
    ''' program codes are preset for the recognised exchanges; any other exchange keeps the previous
    ''' codes. The vendor box is read-only except for MCX.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cmbExchange, cmbMarket, cmbSegment, True, Nothing, False)
        txtVenderCode.ReadOnly = True

        If cmbExchange.Text = EX_ZALVITRO Then
            txtVenderCode.Text = ZALVITRO_VENDOR_CODE
            txtPrgCode.Text = PROGRAM_CODE_ZERO

        ElseIf cmbExchange.Text = EX_NSE Then
            ' gblnIsNowModel chooses between the two NSE vendor codes.
            If gblnIsNowModel Then
                txtVenderCode.Text = NSE_FOW_VENDOR_CODE
            Else
                txtVenderCode.Text = NSE_VENDOR_CODE
            End If
            txtPrgCode.Text = PROGRAM_CODE_ONE

        ElseIf cmbExchange.Text = EX_USE Then
            txtVenderCode.Text = USE_VENDOR_CODE
            txtPrgCode.Text = PROGRAM_CODE_ONE

        ElseIf cmbExchange.Text = EX_MCX Then
            txtVenderCode.Text = MCX_VENDOR_CODE_BOLTPlus
            txtPrgCode.Text = PROGRAM_CODE_ZERO
            txtVenderCode.ReadOnly = False

        ElseIf cmbExchange.Text = EX_NCDEX Then
            txtVenderCode.Text = NCDEX_VENDOR_CODE
            txtPrgCode.Text = PROGRAM_CODE_ZERO
        End If
        ' The branch code is always cleared, because its allowed width changes with the exchange.
        txtBrCode.Text = ""
        ' MaxLength follows the branch code width: 4 for ZALVITRO and USE, 3 for all others.
        If cmbExchange.Text = EX_ZALVITRO OrElse cmbExchange.Text = EX_USE Then
            txtBrCode.MaxLength = 4
        Else
            txtBrCode.MaxLength = 3
        End If
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        ' For ZALVITRO, the vendor code chosen below replaces the one set by the exchange handler,
        ' so for that exchange the market handler determines the final vendor code.
        gobjUtilityEMS.OnMarketChanged(cmbExchange, cmbMarket, cmbSegment, True, Nothing, False)
        ' For ZALVITRO the vendor code is recomputed on every market change, overriding the value set
        ' by the exchange handler. With IS_BOLTPlus on, ZALVITRO_VENDOR_CODE is used only when the
        ' title contains "BOLTPlusOnWeb" or "BOW".
        If gobjUtilityEMS.GetExchangeId(cmbExchange.Text) = EX_ZALVITRO_VALUE Then
            If mblnIs_BotlPlus Then
                If GUI.Constants.MY_TITLE.Contains("BOLTPlusOnWeb") OrElse GUI.Constants.MY_TITLE.Contains("BOW") Then
                    txtVenderCode.Text = ZALVITRO_VENDOR_CODE
                Else
                    txtVenderCode.Text = BOLTPlus_VENDOR_CODE
                End If
            Else
                txtVenderCode.Text = ZALVITRO_VENDOR_CODE
            End If
        End If
        ' The REPO market forces the segment to ALL and locks the segment combo; any other market
        ' unlocks it again.
        If cmbMarket.Text.Trim() = MKT_REPO Then
            cmbSegment.Text = ALL
            cmbSegment.Enabled = False
        Else
            cmbSegment.Enabled = True
        End If

    End Sub

#End Region

End Class
