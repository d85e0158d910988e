' Implements a user control for adding and editing a dealer's certificate-expiry record. The
' record is held as a RecordSplitter.RecordHelper that maps field names to values, where each
' field name is a control's name with its three-letter prefix removed. CheckMode starts a blank
' record when Id is 0, or fetches the record through GetData and copies it into the controls.
' btnSave_Click validates the inputs, copies the controls back with FillValuesFromControls, sends
' the Add or Edit request, and then parses a "|"-separated reply. The hosting form and an optional
' calling form or list control are hidden and shown around searches, saves and cancels, so
' GetParentForm must be set before those paths run.
Imports Constants
Imports Search
Imports Utilities.UtilitiesHelper
Imports Utilities
Imports ContractSelector
Imports GUI
Imports System.Text
Imports System.ComponentModel
Imports System.Resources
Imports InheritedList

Public Class DealerCertificate
    Inherits GUI.cmpUserControl
    ''' <summary>
    ''' The record being edited. Nothing means no record is loaded yet; btnSave_Click then builds a
    ''' blank one from MakeDataString.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Record id. Zero means a new record, so the Add request is used; any other value selects Edit
    ''' and is also the key GetData fetches.
    ''' </summary>
    Private mlngId As Long
    Dim mobjFrmUserSearch As frmUserSearch
    Private mlngTRGType As Long
    Private mlngTRGBrokerId As Long
    Private mlngUserLevel As Long
    Private mlngSecurityGroup As Long
    Dim mobjFrmProfileSearch As frmProfileSearch

    ''' <summary>
    ''' True while CheckMode or a duplicate-record reload fills the controls, so fills can be told
    ''' apart from user edits.
    ''' </summary>
    Private mblnLoading As Boolean
    Private mblnFillingFromSearch As Boolean
    Private mblnFillingOnEdit As Boolean
    Private mblnMDIChild As Boolean
    Private mobjCallingForm As Form
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As Form
    Private mobjUtilityConnParameters As UtilityConnParameters
    ''' <summary>
    ''' Shared by every instance of this control and reassigned on each non-designer Load.
    ''' </summary>
    Public Shared mobjUtilityScript As UtilityScript
    Private mobjUtilityEMS As UtilityEMS
    Private mobjListDealerCertificate As ListDealerCertificate
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnProfileVisible As Boolean
    Private mintPreviousIndex As Integer = -1
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Dim mobjSearchedScriptSearchForm As frmSearchContracts
    ''' <summary>
    ''' No_Of_Keys_To_Check is last and holds the value 4, the count of the members before it,
    ''' because enum members number from 0.
    ''' </summary>
    Public Enum ValidCombinationKeys
        User
        Exchange
        Segment
        Group
        No_Of_Keys_To_Check
    End Enum

    Public ReadOnly Property GetAcceptButton() As Button
        Get
            GetAcceptButton = btnSave
        End Get
    End Property


    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal pobjGetControlParent As Form)
            mobjGetControlParent = pobjGetControlParent
        End Set
    End Property

    Public Property ListDealerCertificate() As ListDealerCertificate
        Get
            ListDealerCertificate = mobjListDealerCertificate
        End Get
        Set(ByVal Value As ListDealerCertificate)
            mobjListDealerCertificate = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this always clears every control first. That happens even when the same id is set
    ''' again.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            ProfileId = mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            ResetControls(Me.Controls)
            If Not mstrProfileId Is Nothing Then
                If Not (mobjListDealerCertificate Is Nothing) Then
                End If
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            ProfileName = mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property Id() As Long
        Get
            Id = mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    Public Property [Type]() As Long
        Get
            [Type] = mlngTRGType
        End Get
        Set(ByVal Value As Long)
            mlngTRGType = Value
        End Set
    End Property

    Public Property BrokerId() As Long
        Get
            BrokerId = mlngTRGBrokerId
        End Get
        Set(ByVal Value As Long)
            mlngTRGBrokerId = Value
        End Set
    End Property

    Public Property UserLevel() As Long
        Get
            UserLevel = mlngUserLevel
        End Get
        Set(ByVal Value As Long)
            mlngUserLevel = Value
        End Set
    End Property

    Public Property SecurityGroup() As Long
        Get
            SecurityGroup = mlngSecurityGroup
        End Get
        Set(ByVal Value As Long)
            mlngSecurityGroup = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is cast to Form, so a non-Form object throws InvalidCastException. Nothing is
    ''' stored as Nothing, which makes save and cancel take the list-control path.
    ''' </summary>
    Public Property CallingForm() As Object
        Get
            CallingForm = mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = CType(Value, Form)
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            ProfileVisible = mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
        End Set
    End Property


    ''' <summary>
    ''' Creates the search forms once on Load. btnFindUser_Click recreates the user search if it has
    ''' been disposed since.
    ''' </summary>
    Private Sub InitializeDealerCertificate()

        mobjFrmUserSearch = New frmUserSearch
        mobjFrmProfileSearch = New frmProfileSearch

    End Sub

    ''' <summary>
    ''' Builds a blank record text for RecordHelper. Sections are joined by "~" and fields by "|".
    ''' Each text box, group box, combo box, date picker and check box adds its name without the
    ''' three-letter prefix (for example "txtUCECertificateNo" becomes "UCECertificateNo"), plus an
    ''' empty value slot. The field list therefore follows the order of Me.Controls.
    ''' </summary>
    Private Function MakeDataString() As String

        Dim objControl As Control
        Dim strControlNames As String = ""
        Dim strControlValues As String = ""
        For Each objControl In Controls
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Or objControl.GetType().ToString() = TYPE_GROUP_BOX Or objControl.GetType().ToString() = TYPE_COMBO_BOX Or objControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Or objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                ' Substring(3) assumes every matched control name has at least three characters. A
                ' shorter name throws ArgumentOutOfRangeException.
                strControlNames = strControlNames & objControl.Name.ToString().Substring(3) & "|"
                strControlValues = strControlValues & "|"
            End If
        Next
        Return "0||~1|~" & strControlNames & "~" & strControlValues
    End Function

    ''' <summary>
    ''' Copies the control values into the data row of mobjRecordHelper, using field names that
    ''' match those from MakeDataString. Combo boxes store ids rather than text. Check boxes store
    ''' "Y" or "N", and the date picker stores a number of seconds.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim objControl As Control
        Dim strDate As String
        Dim strTime As String
        For Each objControl In Controls
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3), objControl.Text.Trim())
            ElseIf objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                ' Only the exchange and market combos are written. Any other combo box leaves its
                ' field unchanged.
                If objControl.Name.ToString() = "cboUCEExchange" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3), mobjUtilityEMS.GetExchangeId(cboUCEExchange))
                End If
                If objControl.Name.ToString() = "cboUCEMarket" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3), mobjUtilityEMS.GetMarketId(cboUCEMarket))
                End If
            ElseIf objControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                ' The expiry date is stored as whole seconds from this fixed base date, counted to
                ' midnight of the chosen day. For example, the day after the base gives 86400.
                ' SetDateControlValuefordate reverses this conversion.
                strDate = "1980-01-01"
                ' Always reads dtpUCECertificateExpiryDate, whatever date picker the loop is on.
                ' The result goes to the field named after the current control.
                strTime = DateDiff(DateInterval.Second, CDate(strDate), dtpUCECertificateExpiryDate.Value.Date)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3), strTime)
            ElseIf objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                If CType(objControl, CheckBox).Checked Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3), "Y")
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3), "N")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the loaded record into the controls, the reverse of FillValuesFromControls. Exchange
    ''' and market ids are collected during the loop and applied after it. Blank date or check-box
    ''' fields leave those controls as ResetControls left them.
    ''' </summary>
    Private Sub FillConrolsWithValues()
        Dim objControl As Control
        Dim strExchStatus As String = ""
        Dim strMktSatus As String = ""
        Dim strGroupName As String = ""
        Dim strDate As String = ""
        For Each objControl In Me.Controls
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                objControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
            ElseIf objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                If objControl.Name.ToString() = "cboUCEExchange" Then
                    strExchStatus = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString() = "cboUCEMarket" Then
                    strMktSatus = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                End If
            ElseIf objControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                If (mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3)) <> "") Then
                    SetDateControlValuefordate(CType(objControl, DateTimePicker), mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3)))
                End If
            ElseIf objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                If (mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3)) <> "") Then
                    SetCheckControlValuefortrade(CType(objControl, CheckBox), mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString().Substring(3)))
                End If
            End If

        Next
        ' The exchange is applied before the market. Changing the exchange selection fires
        ' cboUCEExchange_SelectedIndexChanged, which rebuilds the market list, so a market set
        ' earlier could be lost.
        mobjUtilityEMS.SetExchangeId(cboUCEExchange, strExchStatus)
        mblnFillingOnEdit = True
        mobjUtilityEMS.SetMarketId(cboUCEMarket, strMktSatus)
    End Sub

    ''' <summary>
    ''' Turns a stored seconds count back into a date from the same base date as
    ''' FillValuesFromControls. For example, "86400" shows the day after the base. Blank input
    ''' unchecks the picker instead, and non-numeric input makes CDbl throw.
    ''' </summary>
    Public Sub SetDateControlValuefordate(ByRef dtpControl As System.Windows.Forms.DateTimePicker, ByVal strData As String)

        If Trim(strData) = "" Then
            dtpControl.Checked = False
        Else
            Dim dtCheck As Date = DateAdd(DateInterval.Second, CDbl(strData), CDate("1980-01-01"))
            dtpControl.Value = dtCheck
        End If
    End Sub

    ''' <summary>
    ''' Only "Y", after trimming, checks the box. "N", "y" or any other text leaves it unchecked.
    ''' </summary>
    Public Sub SetCheckControlValuefortrade(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)
        If Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Clears the control types that the record uses. Text boxes become empty, check boxes
    ''' unchecked and combos unselected. Date pickers are set to the current time, not left blank.
    ''' Only the given collection is walked, not nested containers.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)

        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType.ToString() = TYPE_TEXT_BOX Then
                objControl.Text = ""
            End If
            If objControl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False

            End If
            If objControl.GetType.ToString() = TYPE_COMBO_BOX Then
                CType(objControl, ComboBox).SelectedIndex = -1
            End If

            If objControl.GetType.ToString() = TYPE_DATE_TIME_PICKER Then
                CType(objControl, System.Windows.Forms.DateTimePicker).Value = Date.Now
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles SelectionFinished from the user search. Only the first selected user is used;
    ''' Collection items start at 1. The search is hidden, the host form is shown again and the
    ''' handler is detached so the next click does not add a second one.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As System.Object, ByVal e As UserSearchEventArgs)
        Dim pobjUsers As Collection
        Dim pobjSearchedUser As SearchedUser

        If Not (e Is Nothing) AndAlso Not (e.Users Is Nothing) Then
            pobjUsers = e.Users
            If pobjUsers.Count > 0 Then
                pobjSearchedUser = pobjUsers.Item(1)
                ' The flag is raised only around the text assignment, so the login id can be known
                ' to come from a search.
                mblnFillingFromSearch = True
                txtUSLOGINID.Text = pobjSearchedUser.LoginId
                mblnFillingFromSearch = False
            End If
        End If
        If Not (sender Is Nothing) Then
            sender.Hide()
        End If


        If Not (mobjGetControlParent Is Nothing) Then
            mobjGetControlParent.Visible = True
        End If

        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

    End Sub

    ''' <summary>
    ''' Opens the user search as a modal dialog, single selection, cleared of earlier results. The
    ''' handler is attached on every click and detached in ReceiveSelectedUser.
    ''' </summary>
    Private Sub btnFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mobjFrmUserSearch.IsDisposed Then
            mobjFrmUserSearch = New frmUserSearch
        End If

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        mobjFrmUserSearch.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the profile search without blocking, while the host form is hidden. The form is shown
    ''' again by ReceiveSelectedProfile. mobjGetControlParent must not be Nothing here because it is
    ''' used without a check.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()

        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If

        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()

    End Sub

    ''' <summary>
    ''' Receives the profile search result, then restores the host form and detaches itself in the
    ''' same way as ReceiveSelectedUser.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As System.Object, ByVal e As ProfileSearchEventArgs)
        Dim pobjProfiles As Collection
        Dim pobjSearchedProfile As SearchedProfile

        If Not (e Is Nothing) AndAlso Not (e.Profiles Is Nothing) Then
            pobjProfiles = e.Profiles
            If pobjProfiles.Count > 0 Then
                pobjSearchedProfile = pobjProfiles.Item(1)
                mblnFillingFromSearch = True
                mblnFillingFromSearch = False
            End If
        End If
        If Not (sender Is Nothing) Then
            sender.Hide()
        End If
        If Not (mobjGetControlParent Is Nothing) Then
            mobjGetControlParent.Visible = True
        End If
        RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

    End Sub

    ''' <summary>
    ''' Prepares the control for the current Id. Zero starts a blank record with the login id
    ''' locked, prefilled from the list control when it has both a login id and a back-office id and
    ''' no ProfileId is set. Any other id fetches and displays the stored record. mblnLoading is
    ''' held True for the whole fill.
    ''' </summary>
    Public Sub CheckMode()

        mblnLoading = True

        ResetControls(Me.Controls)

        If mlngId = 0 Then
            mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
            EnableDisableControls(False)
            If Not (mstrProfileId Is Nothing) Then
                If mblnProfileVisible Then
                End If
                If Not (mstrProfileName Is Nothing) Then
                End If
            Else
                If Not (mobjListDealerCertificate Is Nothing) Then
                    ' And evaluates both sides, so both null checks always run. The login id is
                    ' copied only when both ids are present.
                    If Not (mobjListDealerCertificate.LoginId Is Nothing) And Not (mobjListDealerCertificate.BackOfficeId Is Nothing) Then
                        txtUSLOGINID.Text = mobjListDealerCertificate.LoginId
                    End If
                    EnableDisableControls(False)
                End If
            End If
            If Not (mobjCallingForm Is Nothing) Then
                If mblnProfileVisible Then
                Else
                End If
            End If

        Else

            GetData(mlngId)
            If Not (mobjRecordHelper Is Nothing) Then
                FillConrolsWithValues()
            End If
            EnableDisableControls(False)
        End If
        mblnLoading = False

    End Sub
    ''' <summary>
    ''' Returns True when the text contains only ASCII letters, digits and hyphens. For example,
    ''' "AB-12" passes and "AB_12" fails. An empty string also passes, but blank certificate numbers
    ''' are rejected before this is called.
    ''' </summary>
    Public Function IsSpecialChar(ByVal strspcahr As String) As Boolean
        Dim objregex As New System.Text.RegularExpressions.Regex("^[A-Za-z0-9-]*$")
        Return objregex.IsMatch(strspcahr)
    End Function
    ''' <summary>
    ''' Validates in a fixed order and stops at the first failure, focusing the field involved. The
    ''' order is login id, exchange, market, certificate number and its characters, expiry-warning
    ''' days (present, digits only, at most 180), and an expiry date after today. It then saves and
    ''' handles the server reply.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim strValue As String = mobjUtilityEMS.GetMarketId(cboUCEMarket)
        Dim strDate As String

        If txtUSLOGINID.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please enter login id.", "", Me.Text, CommonDialog.CustomDialogIcons.Information)

        ElseIf cboUCEExchange.Text.Trim() = "" OrElse cboUCEExchange.Text.Trim() = "ALL" Then
            CommonDialog.MyMessage.Show("Exchange value can not be blank or All for Dealer Certificate", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            cboUCEExchange.Focus()

        ElseIf cboUCEMarket.Text.Trim() = "" Then
            CommonDialog.MyMessage.Show("Market value can not be blank for Dealer Certificate", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            cboUCEMarket.Focus()
        ElseIf txtUCECertificateNo.Text.Trim() = "" Then
            CommonDialog.MyMessage.Show("Certificate Number can not be blank for Dealer Certificate", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            txtUCECertificateNo.Focus()
        ElseIf IsSpecialChar(txtUCECertificateNo.Text.Trim()) = False Then
            CommonDialog.MyMessage.Show("Special Characters are not allowed.", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            txtUCECertificateNo.Focus()

        ElseIf txtUCENoOFDaysForExpiryWarning.Text.Trim() = "" Then
            CommonDialog.MyMessage.Show("Number of Expiry Warning Days can not be blank for Dealer Certificate", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            txtUCENoOFDaysForExpiryWarning.Focus()
        Else

            Dim lngLength As Integer
            ' The declared size does not matter because ToCharArray replaces the array, so the
            ' loop covers every character. For example, "12a" fails at index 2.
            Dim chrString(3) As Char
            Dim intCounter As Integer

            lngLength = txtUCENoOFDaysForExpiryWarning.Text.Length
            chrString = txtUCENoOFDaysForExpiryWarning.Text.ToCharArray

            For intCounter = 0 To lngLength - 1

                If Not IsNumeric(chrString(intCounter)) Then
                    MsgBox("Value for number of days for expiry is not numeric")
                    txtUCENoOFDaysForExpiryWarning.Focus()
                    Exit Sub
                End If
            Next

            ' Both dates are zero-padded "yyyy/MM/dd" strings, so comparing them as text follows
            ' calendar order. The same day gives equal strings, so the expiry must be at least
            ' tomorrow.
            strDate = Format(dtpUCECertificateExpiryDate.Value(), "yyyy/MM/dd")
            Dim todaysdate As String = Format(Date.Now, "yyyy/MM/dd").ToString()


            If (strDate <> "0") Then
                If (strDate <= todaysdate) Then
                    CommonDialog.MyMessage.Show("Entered Date should be Greater than Current Date ", "", Me.Text, CommonDialog.CustomDialogIcons.Error)

                    dtpUCECertificateExpiryDate.Focus()
                    Exit Sub
                End If

            End If

            ' Only digits reached this point, so the conversion succeeds unless the value is too
            ' large for Int64. For example, 180 is accepted and 181 is rejected.
            If Convert.ToInt64((txtUCENoOFDaysForExpiryWarning.Text)) > 180 Then
                CommonDialog.MyMessage.Show("Value for number of days for expiry warning should not be greater than 180 days.", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
                txtUCENoOFDaysForExpiryWarning.Focus()
            Else

                ' A save can come before any record exists, so a blank one is built to give
                ' FillValuesFromControls field names to write into.
                If mobjRecordHelper Is Nothing Then
                    mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
                End If

                FillValuesFromControls()

                Dim strColumns() As String
                Dim strValues() As String
                Dim strMessage As String = ""

                strColumns = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
                strValues = mobjRecordHelper.getRecord(ROW_DATA_START)

                ' A new upper bound of Length + 2 makes each array three elements longer, with
                ' Nothing in the new slots. For example, 5 columns become 8.
                ReDim Preserve strColumns(strColumns.Length + 2)
                ReDim Preserve strValues(strValues.Length + 2)

                Try
                    If mlngId = 0 Then
                        strMessage = mobjGetDataFromServer.GetDataFromServer("AddUserCertificateExpiry", strColumns, strValues, False, Nothing)
                    Else
                        strMessage = mobjGetDataFromServer.GetDataFromServer("EditUserCertificateExpiry", strColumns, strValues, False, Nothing)
                    End If
                Catch objException As Exception
                    CommonDialog.MyMessage.Show(objException.Message, "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
                    Exit Sub
                End Try

                ' The reply is split on "|". Element 0 is compared with SUCCESS_FLAG and element 1
                ' is the message to show. On failure, an element 2 that is not "NULL" or empty is
                ' read as the id of an existing matching record.
                Dim arrMessage() As String = strMessage.Split("|"c)

                If arrMessage(0) <> SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show(arrMessage(1).ToString(), "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)

                    If arrMessage.Length >= 3 Then
                        If arrMessage(2).ToUpper() <> "NULL" And arrMessage(2).ToUpper() <> "" Then
                            ' Implicit conversion from String to Long. Text that is not a number
                            ' throws here.
                            mlngId = arrMessage(2).ToString()

                            If mlngId > 0 Then
                                Dim dlgResult As CommonDialog.CustomDialogResults
                                dlgResult = CommonDialog.MyMessage.Show("Do You Want to Modify the Existing Record" + vbCrLf + _
                                                               " 'Yes' will fetch the existing record to be modified ", "", _
                                                                mobjGetControlParent.Text, CommonDialog.CustomDialogButtons.YesNoCancel, CommonDialog.CustomDialogIcons.Question)

                                ' Yes loads the existing record into the form for editing, so the
                                ' next save goes through Edit. No or Cancel clears the form and
                                ' returns to new-record mode with id 0.
                                If dlgResult = CommonDialog.CustomDialogResults.Yes Then
                                    mblnLoading = True
                                    ResetControls(Me.Controls)
                                    GetData(mlngId)
                                    If Not (mobjRecordHelper Is Nothing) Then
                                        FillConrolsWithValues()
                                    End If
                                Else

                                    ResetControls(Me.Controls)
                                    mobjRecordHelper = Nothing
                                    mlngId = 0
                                    If Not (mobjListDealerCertificate Is Nothing) Then
                                    End If

                                End If

                            End If
                        End If
                    End If
                Else
                    CommonDialog.MyMessage.Show(arrMessage(1).ToString(), "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)

                    ResetControls(Me.Controls)
                    ' When opened from a calling form, the host form is closed, the caller is
                    ' shown again and the list is marked for refresh. Otherwise the editor is
                    ' hidden inside the list control and the list is reloaded at once.
                    If Not (mobjCallingForm Is Nothing) Then
                        mobjGetControlParent.Close()
                        mobjCallingForm.Visible = True

                        If Not (mobjListDealerCertificate Is Nothing) Then
                            mobjListDealerCertificate.DoRefresh = True
                        End If
                    Else
                        If Not (mobjListDealerCertificate Is Nothing) Then
                            mobjListDealerCertificate.ShowDealerCertificate = False
                            mobjListDealerCertificate.GetData()
                        End If
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fetches one record by id. Only the first slot of each array is filled; the other three stay
    ''' Nothing. If the call throws, the error is shown and mobjRecordHelper is left Nothing, so
    ''' callers skip FillConrolsWithValues. A reply string is parsed as a new record without
    ''' checking a status.
    ''' </summary>
    Private Sub GetData(ByVal pintTRGId As Integer)
        Dim arrFieldNames(3) As String
        Dim arrFieldValues(3) As String
        Dim strMessage As String = ""

        arrFieldNames(0) = Constants.DealerCertificate.f_Id
        arrFieldValues(0) = pintTRGId
        Try
            strMessage = mobjGetDataFromServer.GetDataFromServer("PreEditUserCertificateExpiry", arrFieldNames, arrFieldValues, False, Nothing)
        Catch objException As Exception
            CommonDialog.MyMessage.Show(objException.Message, "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
            mobjRecordHelper = Nothing
            Exit Sub
        End Try
        mobjRecordHelper = New RecordSplitter.RecordHelper(strMessage)
    End Sub

    ''' <summary>
    ''' Looks up the exchange and market ids for the current combo texts. A lookup error is shown,
    ''' and the host form's cursor is reset to the default either way.
    ''' </summary>
    Private Sub btnFindContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        Try
            intExchangeId = mobjUtilityEMS.GetExchangeId(cboUCEExchange.Text)
            intMarketId = mobjUtilityEMS.GetMarketId(cboUCEMarket.Text)
        Catch objException As Exception
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(objException.Message, "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

        mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles SelectionFinished from a contract search. Only the first script is used; this
    ''' collection starts at index 0. Scripts whose market id is at or above MKT_DERIVATIVE_VALUE
    ''' have their exchange, market and contract details copied into ctlContractSelector. The search
    ''' is then hidden, the host form is shown and the handler is detached.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As System.Object, ByVal e As ISearchEventArgs)
        Try
            Dim pclsScripts As ScriptCollection
            Dim pobjScript As IScript
            Dim pobjContract As ContractBase

            If Not (e Is Nothing) AndAlso Not (e.Script Is Nothing) Then
                pclsScripts = e.Script
                If pclsScripts.Count > 0 Then
                    pobjScript = pclsScripts.Item(0)

                    If pobjScript.MarketId >= MKT_DERIVATIVE_VALUE Then
                        pobjContract = pobjScript
                        ctlContractSelector.SetExchangeMarket(pobjContract.ExchangeId, pobjContract.MarketId, "")
                        ctlContractSelector.InstrumentName = pobjContract.InstrumentName
                        ctlContractSelector.Symbol = pobjContract.Symbol
                        ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
                        ctlContractSelector.DisplayStrikePrice = pobjContract.DisplayStrikePrice
                        ctlContractSelector.OptionType = pobjContract.OptionType

                    ElseIf pobjScript.ExchangeId = EX_ZALVITRO_VALUE Then
                    Else

                    End If

                End If
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

        If Not (sender Is Nothing) Then
            sender.Hide()
        End If

        If Not (mobjGetControlParent Is Nothing) Then
            mobjGetControlParent.Visible = True
        End If
        ' This runs after the null check above but does not depend on it, so mobjGetControlParent
        ' must be set when this handler runs.
        mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
        RemoveHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript

    End Sub

    ''' <summary>
    ''' Skipped in the designer, where the singletons and server access are not wanted. At run time
    ''' the shared helpers are fetched before InitializeEMS, because it needs mobjUtilityEMS to fill
    ''' the combos.
    ''' </summary>
    Private Sub DealerCertificate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not modGeneralUtility.IsInDesignerMode Then
            mobjUtilityEMS = UtilityEMS.GetInstance
            mobjUtilityConnParameters = UtilityConnParameters.GetInstance
            mobjUtilityScript = UtilityScript.GetInstance
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            InitializeEMS()
            Try
                InitializeDealerCertificate()
            Catch objException As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the form. With a calling form, the host form is closed and the caller is shown again
    ''' only when its base type's full name equals TYPE_FORM. Otherwise the editor is hidden inside
    ''' the list control.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ResetControls(Me.Controls)
        If Not (mobjCallingForm Is Nothing) Then
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType().BaseType.FullName = TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If

        Else
            If Not (mobjListDealerCertificate Is Nothing) Then
                mobjListDealerCertificate.ShowDealerCertificate = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the login id box is affected by this. Every call shown passes False, apart from the
    ''' user-level handler.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtUSLOGINID.Enabled = pblnEnable
    End Sub
    ''' <summary>
    ''' Maps level "1" to "USER" and "2" to "PROFILE". The string is compared with numbers through
    ''' implicit conversion, and any other value leaves the text unchanged. getUserProfile does the
    ''' reverse and returns "" for any other text.
    ''' </summary>
    Private Shared Sub SetUserProfile(ByRef pcboLevel As GUI.cmpCombobox, ByVal pLevel As String)
        If pLevel = 1 Then
            pcboLevel.Text = "USER"
        ElseIf pLevel = 2 Then
            pcboLevel.Text = "PROFILE"
        End If
    End Sub

    Private Shared Function getUserProfile(ByRef pcboLevel As System.Windows.Forms.ComboBox) As String

        getUserProfile = ""

        If pcboLevel.Text = "USER" Then
            getUserProfile = CStr(1)
        ElseIf pcboLevel.Text = "PROFILE" Then
            getUserProfile = CStr(2)
        End If

    End Function

    Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As GUI.cmpCombobox)
        pcboLevel.Items.Clear()
        pcboLevel.Items.Add("USER")
        pcboLevel.Items.Add("PROFILE")
    End Sub

    ''' <summary>
    ''' Fills the exchange and market combos, then removes the entries a certificate cannot use:
    ''' EX_ALL from exchanges, "ALL" and "MutualFund" from markets. This matches the save check that
    ''' rejects a blank or "ALL" exchange.
    ''' </summary>
    Private Sub InitializeEMS()
        If Not (mobjUtilityEMS Is Nothing) Then
            mobjUtilityEMS.FillExchangeCombo(cboUCEExchange, True)
            cboUCEExchange.Items.Remove(EX_ALL)

            mobjUtilityEMS.FillMarketCombo(cboUCEMarket, True)
            cboUCEMarket.Items.Remove("ALL")
            cboUCEMarket.Items.Remove("MutualFund")


            UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

        End If
    End Sub
    Private Sub cboUserLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' And evaluates both sides. The login id is unlocked and cleared only for a new record
        ' opened from a calling form.
        If Not (mobjCallingForm Is Nothing) And mlngId = 0 Then
            EnableDisableControls(True)
            txtUSLOGINID.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Each time the control is placed on a form, it offers btnSave and btnCancel as that form's
    ''' Accept and Cancel buttons if those slots are empty and UseAcceptButton or UseCancelButton is
    ''' on. It removes them again if they are already this control's buttons and the flag is off.
    ''' Window handles tell whether the form's button is this control's own.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm Is Nothing = False Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnSave
                End If
            ElseIf CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = btnCancel
                End If
            ElseIf CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                If Not mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub chkSelectALL_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Rebuilding the market list for the new exchange brings back "ALL" and "MutualFund", so they
    ''' are removed again. Errors are logged rather than shown to the user.
    ''' </summary>
    Private Sub cboUCEExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUCEExchange.SelectedIndexChanged
        Try
            mobjUtilityEMS.OnExchangesChangedNEW(cboUCEExchange, cboUCEMarket, Nothing, True, Nothing, False)
            cboUCEMarket.Items.Remove("ALL")
            cboUCEMarket.Items.Remove("MutualFund")

        Catch objException As Exception
            Infrastructure.Logger.WriteLog("Error in cboUCEExchange_SelectedIndexChanged : " + objException.Message)
        End Try

    End Sub
    Private Sub cboUCEMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUCEMarket.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Detaches the search handlers that may still be attached, so closed search forms no longer
    ''' call back into this control. Removing a handler that was never added does nothing.
    ''' </summary>
    Public Sub Close()
        If Not (mobjFrmUserSearch Is Nothing) Then
            RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        If Not (mobjFrmProfileSearch Is Nothing) Then
            RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        End If

    End Sub

End Class
