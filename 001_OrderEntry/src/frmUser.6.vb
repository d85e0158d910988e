' Drives the user-maintenance form: it sets field limits, fills the combo boxes, and starts with
' every tab and control disabled. It also links the embedded list controls to this form and
' listens for picks from the user search form. Field-name strings for the server are built from
' the control names on each tab. FetchAllData must succeed, which needs mlngUserId above zero,
' before FillConrolsWithValues or GetId run, because both read the RecordHelper it creates.
' Permission check boxes carry their bit position in Tag, which SetPermissionsTagValues assigns.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization

Imports RecordSplitter
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports Constants.UserConstants
Imports Constants.UserBean
Imports Constants.General
Imports Utilities
Imports Search
Imports GetDataForStocks
Imports GUI

Partial Public Class frmUser
    Inherits cmpForm

#Region " Web Form Designer Generated Code "

    Private Sub InitializeComponentCustom()
        'Set max length of text boxes
        With txtUSOWNERLOGINID
            .MaxLength = 12
        End With
        With txtUSLOGINID
            .MaxLength = 10
        End With
        With txtUSPassword
            .MaxLength = 62
        End With
        With txtUSMobilePassword
            .MaxLength = 62
        End With
        With txtUSTransactionPassword
            .MaxLength = 62
        End With
        With txtUSSalutation
            .MaxLength = 14
        End With
        With txtUSFirstName
            .MaxLength = 62
        End With
        With txtUSMiddleName
            .MaxLength = 62
        End With
        With txtUSLastName
            .MaxLength = 62
        End With
        With txtUSMobileNumber
            .MaxLength = 14
        End With
        With txtUSEmail
            .MaxLength = 126
        End With
        With txtUSBackOfficeId
            .MaxLength = 30
        End With
        With txtUSFIELD3
            .MaxLength = 30
        End With
        With txtADLine1
            .MaxLength = 126
        End With
        With txtADLine2
            .MaxLength = 126
        End With
        With txtADLine3
            .MaxLength = 126
        End With
        With txtADCity
            .MaxLength = 62
        End With
        With txtADState
            .MaxLength = 62
        End With
        With txtADCountry
            .MaxLength = 62
        End With
        With txtADPinCode
            .MaxLength = 14
        End With
        With txtADFaxNumber
            .MaxLength = 14
        End With
        With txtADEmail
            .MaxLength = 126
        End With
        With txtADFIELD3
            .MaxLength = 30
        End With
        With txtADLine11
            .MaxLength = 126
        End With
        With txtADLine21
            .MaxLength = 126
        End With
        With txtADLine31
            .MaxLength = 126
        End With
        With txtADCity1
            .MaxLength = 62
        End With
        With txtADState1
            .MaxLength = 62
        End With
        With txtADCountry1
            .MaxLength = 62
        End With
        With txtADPinCode1
            .MaxLength = 14
        End With
        With txtADFaxNumber1
            .MaxLength = 14
        End With
        With txtADEmail1
            .MaxLength = 126
        End With
        With txtADFIELD31
            .MaxLength = 30
        End With
        With txtFirstName
            .MaxLength = 62
        End With
        With txtLoginId
            .MaxLength = 30
        End With

        'Fill combobox 
        FillStatus(cboUSStatus)
        FillEntityType(cboUSType)
        FillEntityType(cboADEntityType)
        FillAddressType(cboADType)
        FillEntityType(cboADEntityType1)
        FillAddressType(cboADType1)

        'Disable controls in main form
        EnableDisableControls(tapUser.Controls, False)
        EnableDisableControls(tapAddress.Controls, False)
        EnableDisableControls(tapAddress1.Controls, False)

        btnSearchUser.Enabled = False

        'Disable entire tabs
        EnableDisableTabs(False)

        flgAdd = False
        flgEdit = False
        flgAddUserAddress = False
        flgEditUserAddress = False
        flgAddUserAddress1 = False
        flgEditUserAddress1 = False

        cboUserStatus.Text = "ALL"

        InitializeContractMargin()
        InitializeTradingRights()
        InitializeRightsLimits()
        InitializeMarkToMarket()
        InitializeUserConfiguration()
        InitializeDealerCertificate()

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        'Map Key events
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        AddHandler txtUSOWNERID.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtADEntityId.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtUSLOGINID.KeyPress, AddressOf UtilityKeyEvents.TextBox_SpecialCharCustom_KeyPress
    End Sub

    ''' <summary>
    ''' Gives the contract margin list a reference back to this form and marks it as hosted in an
    ''' MDI child; the Initialize methods below repeat this pattern for their own list controls.
    ''' </summary>
    Private Sub InitializeContractMargin()
        ctlListContractMargin.GetParentForm = Me
        ctlListContractMargin.IsMdiChild = True
    End Sub
    Private Sub InitializeTradingRights()
        ctlListTradingRights.GetParentForm = Me
        ctlListTradingRights.IsMdiChild = True
    End Sub
    Private Sub InitializeRightsLimits()
        ctlListRightLimits.GetParentForm = Me
        ctlListRightLimits.IsMdiChild = True
    End Sub
    Private Sub InitializeMarkToMarket()
        ctlListMarkToMarket.GetParentForm = Me
        ctlListMarkToMarket.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Unlike the list controls, this control also receives the global server-data object and
    ''' business layer before being marked as an MDI child.
    ''' </summary>
    Private Sub InitializeUserConfiguration()
        ctlUserConfigurationDetails.GetParentForm = Me
        ctlUserConfigurationDetails.GetDataFromServer = gobjGetDataForStocks
        ctlUserConfigurationDetails.BusinessLayer = gobjBusinessLogic
        ctlUserConfigurationDetails.IsMdiChild = True
    End Sub

    ''' <summary>
    ''' Only the parent form is set here; IsMdiChild keeps whatever value the control already has.
    ''' </summary>
    Private Sub InitializeDealerCertificate()
        ctlListDealerCertificate.GetParentForm = Me
    End Sub

#End Region

    ''' <summary>
    ''' All seven area flags always get the same value, so access to every detail area is granted or
    ''' withdrawn together.
    ''' </summary>
    Private Sub AccessRights(ByVal pblnAccessed As Boolean)
        mblnContractMargin = pblnAccessed
        mblnTradingRights = pblnAccessed
        mblnRightLimits = pblnAccessed
        mblnMarkToMarket = pblnAccessed
        mblnUserProfiles = pblnAccessed
        mblnUserConfiguration = pblnAccessed
        mblnDealerCertificate = pblnAccessed
    End Sub
    'This function rdereives the string for the corresponding text boxes on form 1 which has to sent onto the backend

    Private Shared Function MakeDataString(ByRef pobjControls As Control.ControlCollection) As String

        ' Both start as Nothing, which + concatenation treats as an empty string. At least one
        ' matching control must exist, because Replace is called on lstrUserString after the loop.
        Dim lstrUserString As String = Nothing
        Dim lstrBlankString As String = Nothing

        ' Only direct children are scanned; a group box adds its own name, but the controls inside
        ' it are not visited. The type test compares full type-name strings, so a control of a
        ' derived class matches only if its own type name is one of the four constants.
        For Each lobjControl As Control In pobjControls
            'If control type if textbox
            If lobjControl.GetType().ToString() = _
                TYPE_TEXT_BOX Or _
                lobjControl.GetType().ToString() = _
                TYPE_DATE_TIME_PICKER Or _
                lobjControl.GetType().ToString() = _
                TYPE_GROUP_BOX Or _
                lobjControl.GetType().ToString() = _
                TYPE_COMBO_BOX Then
                ' Substring(3) drops the three-letter prefix, so "txtUSFirstName" contributes
                ' "USFirstName|".
                lstrUserString = lstrUserString + lobjControl.Name.ToString().Substring(3) + "|"
                ' One empty slot is added per name, so the blank list stays aligned with the name
                ' list.
                lstrBlankString = lstrBlankString + "|"
            End If
        Next
        ' Only when USOWNERID, USBrokerId and USID appear consecutively in this order are two more
        ' names inserted before them. Without that exact run nothing is inserted, yet the next
        ' line still adds two blank slots.
        lstrUserString = lstrUserString.Replace("|USOWNERID|USBrokerId|USID|", "|USMarginProductPref|USDeliveryProductPref|USOWNERID|USBrokerId|USID|")
        lstrBlankString = lstrBlankString + "||"
        ' For example, two text boxes txtUSA and txtUSB (no replacement) give
        ' "0||~1|~USA|USB|~||||": two blanks from the loop plus the two added above.
        Return ("0||~1|~" & lstrUserString & "~" & lstrBlankString)
    End Function
    'This function rdereives the string for the corresponding text boxes on form 2 which has to sent onto the backend

    Private Shared Function MakeAddressDataString(ByRef pobjControls As Control.ControlCollection) As String

        Dim lstrUserString As String = Nothing
        Dim lstrBlankString As String = Nothing

        For Each lobjControl As Control In pobjControls

            'If control type if textbox
            If lobjControl.GetType().ToString() = _
                TYPE_TEXT_BOX Or _
                lobjControl.GetType().ToString() = _
                TYPE_DATE_TIME_PICKER Or _
                lobjControl.GetType().ToString() = _
                TYPE_GROUP_BOX Or _
                lobjControl.GetType().ToString() = _
                TYPE_COMBO_BOX Then

                lstrUserString = lstrUserString + lobjControl.Name.ToString().Substring(3) + "|"
                lstrBlankString = lstrBlankString + "|"
            End If
        Next
        ' Same scan as MakeDataString, but the header has two extra "~", there is no name
        ' replacement and no extra blanks are added.
        Return ("0||~1|~~~" & lstrUserString & "~" & lstrBlankString)
    End Function
    'This function rdereives the string for the corresponding text boxes on form 2 which has to sent onto the backend

    Private Shared Function MakeAddress1DataString(ByRef pobjControls As Control.ControlCollection) As String

        Dim lstrUserString As String = Nothing
        Dim lstrBlankString As String = Nothing

        For Each lobjControl As Control In pobjControls

            'If control type if textbox
            If lobjControl.GetType().ToString() = _
                TYPE_TEXT_BOX Or _
                lobjControl.GetType().ToString() = _
                TYPE_DATE_TIME_PICKER Or _
                lobjControl.GetType().ToString() = _
                TYPE_GROUP_BOX Or _
                lobjControl.GetType().ToString() = _
                 TYPE_COMBO_BOX Then

                lstrUserString = lstrUserString + lobjControl.Name.ToString().Substring(3) + "|"
                lstrBlankString = lstrBlankString + "|"
            End If
        Next
        ' Differs from MakeAddressDataString only by the "~~" before the blank list, which moves
        ' the blanks one section further on.
        Return ("0||~1|~~~" & lstrUserString & "~~" & lstrBlankString)
    End Function
    'For a given record number this sub fills the corresponding text box with values 

    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, _
                                      ByVal pintRecordNumber As Integer, _
                                      ByVal pintNameRow As Integer)

        ' Each control's name without its prefix is used as the field name in record
        ' pintRecordNumber, while pintNameRow says which row holds the names. Only direct-child
        ' text boxes, date pickers and check boxes are filled; combo boxes are left unchanged.
        For Each lobjControl As Control In pobjControls

            'If control type if textbox
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then

                If lobjControl.Name = "txtUSLOGINID" OrElse lobjControl.Name = "txtUSBackOfficeId" Then
                    lobjControl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber _
                                        , lobjControl.Name.Substring(3), pintNameRow)
                    ' A stored value such as "ABC-12" shows "ABC" as the login and "12" in the
                    ' read-only trade code box. With "A-B-C" only "A" and "B" are kept. The back
                    ' office id keeps only the part before the first dash.
                    If lobjControl.Text.IndexOf("-") > -1 Then
                        If lobjControl.Name = "txtUSLOGINID" Then
                            txtTrdCode.Text = lobjControl.Text.Split("-"c)(1)
                            lobjControl.Text = lobjControl.Text.Split("-"c)(0)
                            txtTrdCode.Visible = True
                            txtTrdCode.Enabled = False
                        Else
                            lobjControl.Text = lobjControl.Text.Split("-"c)(0)
                        End If

                    Else
                        ' A login id without a dash hides the trade code box.
                        If lobjControl.Name = "txtUSLOGINID" Then txtTrdCode.Visible = False
                    End If
                Else
                    ' All other text boxes show the stored field unchanged.
                    lobjControl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber _
                                        , lobjControl.Name.Substring(3), pintNameRow)
                End If


                'If control type if datetimeoicker type
            ElseIf lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then

                ' Converting the field text into the picker's value is left to
                ' SetDateControlValue.
                SetDateControlValue(CType(lobjControl, DateTimePicker), mobjRecordHelper.getFieldByName(pintRecordNumber _
                , lobjControl.Name.Substring(3), pintNameRow))

                'If control type if checkbox
            ElseIf lobjControl.GetType().ToString() = TYPE_CHECK_BOX Then

                ' Converting the field text into the checked state is left to
                ' SetCheckControlValue.
                SetCheckControlValue(CType(lobjControl, CheckBox), mobjRecordHelper.getFieldByName(pintRecordNumber _
                , lobjControl.Name.Substring(3), pintNameRow))

            End If
        Next
    End Sub

    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)

        ' Text boxes are emptied and check boxes unchecked; combo boxes are not touched. Unlike
        ' FillConrolsWithValues, this recurses into group boxes.
        For Each lobjControl As Control In pobjControls
            'If control type if textbox
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If
            If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                ' A picker with a check box is only unchecked and keeps its date; any other picker
                ' is set to the current time.
                If CType(lobjControl, DateTimePicker).ShowCheckBox Then
                    CType(lobjControl, DateTimePicker).Checked = False
                Else
                    CType(lobjControl, DateTimePicker).Value = Now
                End If
            End If
            If lobjControl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
            If lobjControl.GetType().ToString() = TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)
            End If
        Next
    End Sub

    Private Sub ResetAllControls()
        ResetControls(tapUser.Controls)
        ResetControls(tapAddress.Controls)
        ResetControls(tapAddress1.Controls)
    End Sub

    ''' <summary>
    ''' Returns False without calling the server when no user is chosen (id zero or negative).
    ''' </summary>
    Private Function FetchAllData() As Boolean
        If mlngUserId <= 0 Then Return False
        Cursor = Cursors.WaitCursor

        ' Each array holds four slots, but only slot 0 is filled; the rest stay Nothing.
        Dim lstrKeys(3), lstrValues(3), lstrdata As String

        lstrKeys(0) = f_Id
        lstrValues(0) = mlngUserId

        Try
            lstrdata = GetDataFromServer(SERVLET_GET_USER_DETAILS, lstrKeys, lstrValues, False, Nothing, False, "")
        Catch ex As Exception
            ' The cursor is restored before every message and every return, including this failure
            ' path.
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return False
        End Try
        ' A leading "1" marks a server error, and the rest of the text is the message. The
        ' response must not be empty, or Substring(0, 1) throws.
        If lstrdata.Substring(0, 1) = "1" Then
            Cursor = Cursors.Default
            MyMessage.Show(lstrdata.Substring(1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return False
        Else
            ' The parsed response replaces any earlier record set. FillIdArray runs after this, so
            ' it reads the new data.
            mobjRecordHelper = New RecordHelper(lstrdata)
            FillIdArray()
            Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Only direct children are switched; in WinForms, controls inside a disabled group box or
    ''' panel are disabled along with their container.
    ''' </summary>
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection,
                                ByVal pblnEnable As Boolean)
        For Each lobjControl As Control In pobjControls
            ' Labels and buttons are not among these types, so they keep their state;
            ' btnSearchUser is switched separately.
            If lobjControl.GetType().ToString() = _
                    TYPE_TEXT_BOX Or _
                    lobjControl.GetType().ToString() = _
                    TYPE_DATE_TIME_PICKER Or _
                    lobjControl.GetType().ToString() = _
                    TYPE_COMBO_BOX Or _
                        lobjControl.GetType().ToString() = _
                  TYPE_GROUP_BOX Or _
               lobjControl.GetType().ToString() = _
                 TYPE_PANEL Or _
                 lobjControl.GetType().ToString() = _
                 TYPE_CHECK_BOX Then
                lobjControl.Enabled = pblnEnable
            End If
        Next

    End Sub
    'this function takes the value row number and and gets the value of the id if present else it returns zero

    Private Function GetId(ByVal pstrIdName As String, ByVal pintNameRow As Integer, ByVal pintValueRow As Integer) As Integer
        Dim lstrId As String
        Try
            ' A blank field counts as "0". A missing field or non-numeric text throws and is
            ' caught, so both also give 0. For example, "12" gives 12 and "abc" gives 0, so a 0
            ' result cannot tell "absent" from a real zero.
            lstrId = mobjRecordHelper.getFieldByName(pintValueRow, pstrIdName, pintNameRow)
            If lstrId = "" Then lstrId = "0"
            GetId = CType(lstrId, Integer)
        Catch ex As Exception
            GetId = 0
        End Try
        Return GetId
    End Function


    ''' <summary>
    ''' Returns True at the first direct-child text box whose trimmed text is not empty, so a box
    ''' holding only spaces counts as empty. No text boxes at all gives False.
    ''' </summary>
    Private Shared Function IsDataPresentInControls(ByRef pobjControls As Control.ControlCollection) As Boolean

        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                If CType(lobjControl, TextBox).Text.Trim() <> "" Then Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Bit positions of the user's permission flags: each check box's Tag holds its position, and the
    ''' permission value sent to the server is the sum of 2 ^ position over the checked boxes.
    ''' </summary>
    Private Enum enumPermissionField
        ''' <summary>
        ''' Member order fixes the bit positions: LoginWeb is 0, LoginCTCL 1, LoginMobile 2, so
        ''' checking just LoginWeb and LoginMobile gives 1 + 4 = 5. Inserting or reordering members
        ''' shifts every later bit. The forty members run up to position 39, beyond the range of a
        ''' 32-bit Integer.
        ''' </summary>
        LoginWeb
        LoginCTCL
        LoginMobile
        ChangePassword
        ChangeTransactinalPassword
        OrderApproval
        ExceedLimits
        IsSpeculative
        AllowCredit
        MobileCredit
        SeperateDepost
        CheckExpiryPassword
        CheckExpiryTransactionPassword
        CheckExpiryMobilePassword
        AllowFetchFromServer
        SendAllData
        EnableZALRORO
        LoadGroupMargin
        UseUserMargin
        UseVaRMargin
        UseHighestMargin
        Institutional
        ProClient
        EnforceTradingRights
        AutoSquareOff
        MTMCutOff
        UseSPANMargin
        UseSPANExposure
        AllowTradeModify
        DepositHoldings
        AllowTradeWithZeroDepositOrMargin
        AllowBTST
        AllowOnlyCurrentMonthTrading
        ExculdeFromSquareOff
        AllowTradeWithoutDP
        AllowExchangeAlert
        FillSLBPosotion
        UpFrontMargin
        ViewOnlyUser
        UpFrontMarignForPoolT1
    End Enum

    ''' <summary>
    ''' Several box names differ from the member they carry, for example chkInstitutionClient uses
    ''' AllowTradeWithZeroDepositOrMargin and chkDontCheckDepositForUser uses DepositHoldings. The
    ''' Tag, not the name, decides the bit, and each member is assigned to exactly one box.
    ''' </summary>
    Private Sub SetPermissionsTagValues()
        'Assign tags
        chkLoginWeb.Tag = enumPermissionField.LoginWeb
        chkLoginThickClient.Tag = enumPermissionField.LoginCTCL
        chkLoginMobile.Tag = enumPermissionField.LoginMobile
        chkChangePassword.Tag = enumPermissionField.ChangePassword
        chkChangeTransactionalPassword.Tag = enumPermissionField.ChangeTransactinalPassword
        chkOrderApproval.Tag = enumPermissionField.OrderApproval
        chkExceedLimits.Tag = enumPermissionField.ExceedLimits
        chkSpeculativeUser.Tag = enumPermissionField.IsSpeculative
        chkAllowCredit.Tag = enumPermissionField.AllowCredit
        chkMobileCredit.Tag = enumPermissionField.MobileCredit
        chkSeperateDepost.Tag = enumPermissionField.SeperateDepost
        chkExpirePassword.Tag = enumPermissionField.CheckExpiryPassword
        chkExpireTransactionPassword.Tag = enumPermissionField.CheckExpiryTransactionPassword
        chkExpireMobilePassword.Tag = enumPermissionField.CheckExpiryMobilePassword
        chkAllowFetchFromServer.Tag = enumPermissionField.AllowFetchFromServer
        chkSendAllData.Tag = enumPermissionField.SendAllData
        chkEnableZALRORO.Tag = enumPermissionField.EnableZALRORO
        chkCheckGroupMargin.Tag = enumPermissionField.LoadGroupMargin
        chkUseUserMargin.Tag = enumPermissionField.UseUserMargin
        chkUseVarMargin.Tag = enumPermissionField.UseVaRMargin
        chkUseHighestMargin.Tag = enumPermissionField.UseHighestMargin
        chkInstitutional.Tag = enumPermissionField.Institutional
        chkProClient.Tag = enumPermissionField.ProClient
        chkEnforceTradingRights.Tag = enumPermissionField.EnforceTradingRights
        chkAutoSquareOff.Tag = enumPermissionField.AutoSquareOff
        chkBlockTradingOnMTMCutOff.Tag = enumPermissionField.MTMCutOff
        chkUseSpanMargin.Tag = enumPermissionField.UseSPANMargin
        chkUseSpanExposure.Tag = enumPermissionField.UseSPANExposure
        chkAllowTradeModify.Tag = enumPermissionField.AllowTradeModify
        chkDontCheckDepositForUser.Tag = enumPermissionField.DepositHoldings
        chkInstitutionClient.Tag = enumPermissionField.AllowTradeWithZeroDepositOrMargin
        chkAllowBTST.Tag = enumPermissionField.AllowBTST
        chkAllowOnlyCurrentMonthTrading.Tag = enumPermissionField.AllowOnlyCurrentMonthTrading
        chkExcludeFromSquareOff.Tag = enumPermissionField.ExculdeFromSquareOff
        chkDontCheckDPForUser.Tag = enumPermissionField.AllowTradeWithoutDP
        chkAllowExchangeAlert.Tag = enumPermissionField.AllowExchangeAlert
        chkDisplaySLBPosotion.Tag = enumPermissionField.FillSLBPosotion
        chkUpfrontMargin.Tag = enumPermissionField.UpFrontMargin
        chkViewOnlyUser.Tag = enumPermissionField.ViewOnlyUser
        chkUpfrontMarginForPoolT1.Tag = enumPermissionField.UpFrontMarignForPoolT1


    End Sub

    ''' <summary>
    ''' Receives the selected user from the search form.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        ' VB Collection indexes start at 1, so Item(1) is the first selected user and any others
        ' are ignored.
        If (Not e Is Nothing AndAlso Not e.Users Is Nothing) Then
            If (e.Users.Count > 0) Then
                Dim lobjUser As SearchedUser
                Dim lobjUsers As Collection = e.Users
                lobjUser = lobjUsers.Item(1)
                ' Only a search started from btnSearchUser fills the owner fields; other button
                ' names leave the form unchanged.
                Select Case mstrButtonName
                    Case "btnSearchUser"
                        txtUSOWNERID.Text = lobjUser.Id
                        txtUSOWNERLOGINID.Text = lobjUser.LoginId
                End Select
            End If
        End If
        ' Whether or not a user was picked, the search form is hidden and this form is shown
        ' again.
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        Me.Visible = True
    End Sub

#Region "Search User"

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        ' Stores which button opened the search, so ReceiveSelectedUser knows which fields to
        ' fill.
        mstrButtonName = DirectCast(sender, Button).Name
        ' A closed search form is recreated, and the handler is attached again because the new
        ' instance has none.
        If mobjFrmUserSearch.IsDisposed Then
            mobjFrmUserSearch = New frmUserSearch
            AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        ' Single selection is forced and old results cleared on every open; the MDI parent is set
        ' only when the application runs as an MDI child.
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        If gblnMDIChild Then mobjFrmUserSearch.MdiParent = Me.MdiParent
        mobjFrmUserSearch.Show()
    End Sub


#End Region

    Private Sub chkChangePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangePassword.CheckedChanged
        ' While adding a user, unchecking is undone at once, so new users always keep
        ' ChangePassword checked. The re-check raises CheckedChanged once more, but that setting
        ' changes nothing, so it does not loop.
        If flgAdd Then chkChangePassword.Checked = True
    End Sub


End Class
