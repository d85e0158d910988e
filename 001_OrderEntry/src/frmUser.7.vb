' Moves user records between a RecordHelper and the form's controls, searches users on the server,
' and tracks deposit preferences as bit flags. A control's field name is its own name with the
' three-character prefix and a given number of trailing characters dropped. Text boxes tagged as
' amount or percentage are scaled by a factor when saved and divided by it when shown. A search
' fills lstUsers from a header-spliced server response. Choosing a user (button or double click)
' calls FetchAllData, then fills the user tab from record 3 and the two address tabs from records
' 5 and 6. The deposit preference check boxes each add two to the power of their Tag, and the
' totals are held in USMarginProductPref, USDeliveryProductPref, ValDepositPreference and
' ValDepositPreference_Del.
Imports GUI
Imports RecordSplitter
Imports InheritedList
Imports UserConfiguration
Imports CommonDialog

Partial Public Class frmUser

    Inherits cmpForm
#Region "Control Overrides"

#End Region

#Region "Variables"

#End Region

#Region "Constants"

#End Region


    ''' <summary>
    ''' Writes each text box, date picker, check box and combo box in pobjControls into record
    ''' pintRecordNumber, under the field name taken from the control name. That name is
    ''' Substring(3, length after the prefix minus pintLengthToRemove), so "txtXYZ1" with
    ''' pintLengthToRemove 1 gives "XYZ". Controls are matched by comparing their runtime type name
    ''' with constants, and any other type is ignored.
    ''' </summary>
    Private Sub FillValuesFromControl(ByRef pobjControls As Control.ControlCollection, ByRef pobjRecordHelper As RecordHelper, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer, ByVal pintLengthToRemove As Integer)

        Dim strTemp As String
        Dim objTemp As ComboBox
        For Each objControl As Control In pobjControls

            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                'Handling for Amount and Percentage textbox to handle if Amount is not entered at mtm tab
                If CType(objControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                    ' An empty amount is stored as an empty string rather than zero. Non-numeric
                    ' text makes CDbl throw, and this method does not catch it.
                    If objControl.Text.Trim.Length > 0 Then
                        strTemp = CDbl(objControl.Text.Trim) * Constants.General.AMOUNT_FACTOR
                    Else
                        strTemp = ""
                    End If
                    pobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), strTemp, pintNameRow)
                ElseIf CType(objControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                    If objControl.Text.Trim.Length > 0 Then
                        strTemp = CDbl(objControl.Text.Trim) * Constants.General.PERCENTAGE_FACTOR
                    Else
                        strTemp = ""
                    End If
                    pobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), strTemp, pintNameRow)
                ElseIf CType(objControl, TextBox).Tag = "" Then
                    ' txtTrdCode is never stored under its own field. When it is visible, its text
                    ' is appended to the login id and back office id instead, so "ABC" with trade
                    ' code "01" is stored as "ABC-01".
                    If objControl.Name <> "txtTrdCode" Then
                        strTemp = objControl.Text.Trim
                        If (objControl.Name = "txtUSLOGINID" OrElse objControl.Name = "txtUSBackOfficeId") AndAlso txtTrdCode.Visible Then
                            strTemp = objControl.Text.Trim & "-" & txtTrdCode.Text
                        End If
                        pobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), strTemp, pintNameRow)
                    End If
                End If


            ElseIf objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                ' Dates are stored as text in CUSTOM_DATE_FORMAT, which FillConrolsWithValues
                ' hands back to SetDateControlValue.
                pobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), Format(CType(objControl, DateTimePicker).Value, Constants.General.CUSTOM_DATE_FORMAT), pintNameRow)
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                ' Check boxes are stored as "Y" or "N".
                If CType(objControl, CheckBox).Checked = True Then
                    pobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), "Y", pintNameRow)
                Else
                    pobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), "N", pintNameRow)
                End If
            ElseIf objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                ' Contains also matches the second address tab's "cboADEntityType1" and
                ' "cboADType1", so those keep their display text too. Every other combo is stored
                ' through GetMarginTypeId.
                If objControl.Name.Contains("cboADEntityType") Then
                    strTemp = objControl.Text
                ElseIf objControl.Name.Contains("cboADType") Then
                    strTemp = objControl.Text
                Else
                    objTemp = objControl
                    strTemp = GetMarginTypeId(objTemp)
                End If
                mobjRecordHelper.setFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), strTemp, pintNameRow)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The reverse of FillValuesFromControl, reading from mobjRecordHelper with the same field-name
    ''' mapping. pintLengthToRemove defaults to 0 for tabs whose control names carry no suffix.
    ''' </summary>
    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer, Optional ByVal pintLengthToRemove As Integer = 0)

        Dim strTemp As String
        For Each objControl As Control In pobjControls
            If objControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                strTemp = mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow)
                ' "" and "0" are shown as stored rather than being divided. For example, an amount
                ' stored as "0" shows "0", and a stored value equal to AMOUNT_FACTOR shows 1.
                If objControl.Tag = Constants.General.AMOUNT_TAG And (strTemp <> "" And strTemp <> "0") Then
                    objControl.Text = CDbl(strTemp) / Constants.General.AMOUNT_FACTOR
                ElseIf objControl.Tag = Constants.General.PERCENTAGE_TAG And (strTemp <> "" And strTemp <> "0") Then
                    objControl.Text = CDbl(strTemp) / Constants.General.PERCENTAGE_FACTOR
                Else
                    objControl.Text = strTemp
                End If
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                SetDateControlValue(objControl, mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow))
            End If
            If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                SetCheckControlValue(objControl, mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow))
            End If
            ' Every combo, including the address type combos, goes through SetMarginTypeId.
            ' btnGetSelectedUser_Click therefore sets those combos' text again afterwards.
            If objControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                strTemp = mobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3, objControl.Name.Substring(3).Length - pintLengthToRemove), pintNameRow)
                SetMarginTypeId(CType(objControl, ComboBox), strTemp)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds lstUsers from records ROW_DATA_START to the last one, adding one UserItem per
    ''' record. When there are no data rows, only the header is rebuilt and focus is not moved.
    ''' </summary>
    Private Sub FillSecurityListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        Dim intCount As Integer

        Dim strLastName, strFirstName, strUSStatus As String
        Dim strUSID, strBackOfficeId, strUSLoginId, strUSMTMAdmin As String

        ' Layout is suspended while the list is cleared and refilled, and resumed on both paths.
        Me.lstUsers.SuspendLayout()
        Me.lstUsers.Items.Clear()

        FillUserHeader()

        If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
            For intCount = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                strUSID = pobjRecordHelper.getFieldByName(intCount, Constants.UserBean.f_Id)
                strFirstName = pobjRecordHelper.getFieldByName(intCount, Constants.UserBean.f_FirstName)
                strLastName = pobjRecordHelper.getFieldByName(intCount, Constants.UserBean.f_LastName)
                strUSStatus = pobjRecordHelper.getFieldByName(intCount, Constants.UserBean.f_Status)
                strUSLoginId = pobjRecordHelper.getFieldByName(intCount, Constants.UserBean.f_LoginId)
                strBackOfficeId = pobjRecordHelper.getFieldByName(intCount, Constants.UserBean.f_BackOfficeId)
                strUSMTMAdmin = pobjRecordHelper.getFieldByName(intCount, Constants.MTMPercentage.f_MTMADMIN)

                lstUsers.Items.Add(New UserItem(strUSID, strUSLoginId, strUSStatus, strFirstName, strLastName, strBackOfficeId, strUSMTMAdmin))
            Next
            Me.lstUsers.Focus()
        End If
        lstUsers.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Builds parameter and value arrays for the user search servlet. Eight slots are declared but
    ''' only 0 to 4 are filled, so slots 5 to 7 stay Nothing.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        ' To find users through input field parameters.

        Dim arrParameters(7) As String
        Dim arrValues(7) As String
        Dim strResponse As String = Nothing
        Dim strResult As String
        Dim objRecordHelper As RecordHelper

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        arrParameters(0) = Constants.UserConstants.PARAMUSERFIRSTNAME
        arrValues(0) = txtFirstName.Text
        arrParameters(1) = Constants.UserConstants.PARAMUSERLOGINID
        arrValues(1) = txtLoginId.Text
        arrParameters(2) = Constants.UserConstants.PARAMUSERSTATUS
        arrValues(2) = GetStatusId(cboUserStatus)

        'Added AccessMode to fetch users of one particular access Mode

        arrParameters(3) = Constants.UserConstants.PARAMUSERACCESSMODES

        ' Empty text and "ALL" both search every access mode. Any text other than ALL, ZALRORO or NON
        ' ZALRORO leaves arrValues(3) unset.
        If cboAccessMode.Text.Trim.Length = 0 OrElse (cboAccessMode.Text.Trim.ToUpper = "ALL") Then
            arrValues(3) = "A"
        ElseIf cboAccessMode.Text.Trim.ToUpper = "ZALRORO" Then
            arrValues(3) = "L"
        ElseIf cboAccessMode.Text.Trim.ToUpper = "NON ZALRORO" Then
            arrValues(3) = "N"
        End If

        ' An empty owner login id is sent as empty text.
        arrParameters(4) = Constants.UserConstants.PARAMUSEROWNERID
        arrValues(4) = txtOwnerLoginId.Text


        'Call the delegated function to search for users.
        Try
            ' A server exception is shown to the user and leaves strResponse as Nothing, so the
            ' next check resets the cursor and leaves.
            strResponse = GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, arrParameters, arrValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

        If strResponse Is Nothing Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' Neither a leading "1" nor "NULL" in characters 2 to 5 counts as success. Otherwise the
        ' list is cleared and the message shown is the response minus its first two and last two
        ' characters.
        If Not strResponse.Substring(0, 1) = "1" And Not strResponse.Substring(2, 4).ToUpper = "NULL" Then
            If strResponse.Contains("~") Then
                ' A column-name header is spliced in before the first "~" so RecordHelper can
                ' resolve fields by name. A response without "~" leaves the list as it was.
                strResult = strResponse.Substring(0, strResponse.IndexOf("~")) + "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId|USStatus|||||USMTMAdmin" + strResponse.Substring(strResponse.IndexOf("~"))
                objRecordHelper = New RecordHelper(strResult)
                FillSecurityListBox(objRecordHelper)
                ' Detail tabs stay disabled after a new search until a user is picked again.
                EnableDisableTabs(False)
            End If

        Else
            lstUsers.Items.Clear()
            MyMessage.Show(strResponse.Substring(2, strResponse.Substring(2).Length - 2), gstrMyTitle, Me.Text, CustomDialogIcons.Error)

        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the first selected user into the detail tabs. The ids kept in members are used by
    ''' FetchAllData and later saves. Nothing is filled unless FetchAllData returns True.
    ''' </summary>
    Private Sub btnGetSelectedUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedUser.Click

        Dim objSelectedUser As UserItem
        Dim strTemp As String

        If Me.lstUsers.SelectedItems.Count > 0 Then 'If user is selected then only populate the values for him.
            objSelectedUser = lstUsers.SelectedItems(0)
            mlngUserId = objSelectedUser.USId
            mstrUSBackofficeId = objSelectedUser.BackOfficeId
            mstrUSLOGINID = objSelectedUser.LoginId
            mstrUSID = objSelectedUser.USId
            ctlCPCode.BackOfficeId = objSelectedUser.BackOfficeId.Trim
            ctlCPCode.strUSLoginID = objSelectedUser.BackOfficeId.Trim
            If FetchAllData() Then

                ' The user record is record 3 with names in row 2. The address records are 5 and 6
                ' with names in row 4. The second address tab's control names carry one extra
                ' trailing character, hence the length to remove of 1.
                FillConrolsWithValues(tapUser.Controls, 3, 2)

                strTemp = mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_Status)
                SetStatusId(cboUSStatus, strTemp)

                strTemp = mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_Type)
                SetTypeId(cboUSType, strTemp)

                SetPermissionsControls(grpUSFlags.Controls, mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_Flags))

                FillConrolsWithValues(tapAddress.Controls, 5, 4)
                ' Set after FillConrolsWithValues so the record's display text replaces whatever
                ' SetMarginTypeId chose for these combos.
                cboADType.Text = mobjRecordHelper.getFieldByName(5, Constants.AddressBean.f_Type, 4)
                cboADEntityType.Text = mobjRecordHelper.getFieldByName(5, Constants.AddressBean.f_EntityType, 4)

                FillConrolsWithValues(tapAddress1.Controls, 6, 4, 1)
                cboADType1.Text = mobjRecordHelper.getFieldByName(6, Constants.AddressBean.f_Type, 4)
                cboADEntityType1.Text = mobjRecordHelper.getFieldByName(6, Constants.AddressBean.f_EntityType, 4)

                EnableDisableTabs(True)
                btnSetDefaultMW.Enabled = True
                AccessRights(True)

                ' Calls the tab-change handler directly so the current tab is refreshed for the
                ' new user.
                tabUserDetails_SelectedIndexChanged(Me, New System.EventArgs())
                tabUserDetails.Focus()

                If Not mobjRecordHelper Is Nothing Then
                    ' The IntraDay value is stored first, as SetDepositPrefPermissionsControls shows it.
                    ' The Delivery boxes' handlers add onto the held Delivery value, so that one is
                    ' stored after them.
                    ValDepositPreference = CLng(mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_MarginProductPref))
                    SetDepositPrefPermissionsControls(mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_MarginProductPref).ToString(), mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_DeliveryProductPref).ToString())
                    ValDepositPreference_Del = CLng(mobjRecordHelper.getFieldByName(3, Constants.UserBean.f_DeliveryProductPref))
                End If
            End If

        End If

        ' This runs whether or not a user was selected or fetched. The tabs are always left
        ' read-only with Edit enabled.
        EnableDisableControls(tapUser.Controls, False)
        EnableDisableControls(tapAddress.Controls, False)
        EnableDisableControls(tapAddress1.Controls, False)
        btnEditUser.Enabled = True
        txtUSOWNERID.Enabled = False
        ctlCPCode.Visible = True
        ctlCPCode.EnableControls()
        ' The CP code control's institutional flag follows the check box just filled from the
        ' record.
        If chkInstitutionClient.Checked = True Then
            ctlCPCode.IsINSTClient = True
        Else
            ctlCPCode.IsINSTClient = False
        End If

    End Sub

    ''' <summary>
    ''' Recomputes USMarginProductPref and USDeliveryProductPref as sums of two to the power of each
    ''' checked box's Tag. The local ValDepositPreference hides the form member of the same name.
    ''' The local copies equal the totals only until the first checked box resets them to 0, so the
    ''' reset happens once. For example, boxes tagged 0 and 3 give 1 + 8 = 9. With no box checked,
    ''' the old total is kept.
    ''' </summary>
    Private Sub SetMultipleDepositsPermissionsTagValues()
        Try
            Dim ValDepositPreference As Long = USMarginProductPref
            Dim val_Del_DepositPreference As Long = USDeliveryProductPref
            Dim Powerval As Long
            For Each objControl As Control In grpMultipleDepFlags.Controls
                If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    If CType(objControl, CheckBox).Checked = True Then
                        If ValDepositPreference = USMarginProductPref Then
                            USMarginProductPref = 0
                            ValDepositPreference = 0
                        End If
                        Powerval = System.Math.Pow(2, CLng(CType(objControl, CheckBox).Tag))
                        ' Math.Pow returns a Double, which is converted back to Long on
                        ' assignment. A non-numeric Tag is caught and only logged.
                        USMarginProductPref += System.Math.Pow(2, CLng(CType(objControl, CheckBox).Tag))
                    End If
                End If
            Next
            For Each objControl As Control In grpDeliveryMultipleDepFlags.Controls
                If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    If CType(objControl, CheckBox).Checked = True Then
                        If val_Del_DepositPreference = USDeliveryProductPref Then
                            USDeliveryProductPref = 0
                            val_Del_DepositPreference = 0
                        End If
                        USDeliveryProductPref += System.Math.Pow(2, CLng(CType(objControl, CheckBox).Tag))
                    End If
                End If
            Next
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetMultipleDepositsPermissionsTagValues : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears every check box in both deposit groups, then stores both strings as the current
    ''' preferences. It ticks only the group matching cboProduct, where Product(0) is intraday and
    ''' Product(1) is delivery. An empty string leaves that group cleared.
    ''' </summary>
    Public Sub SetDepositPrefPermissionsControls(ByVal pstrIntraPermissions As String, ByVal pstrDeliveryPermissions As String)

        'objControl1 = Current objControl of IntraDeposit Permission GroupBox
        'objControl2 = Current objControl of DeliveryDeposit Permission GroupBox

        gDepositFlag = True

        For Each objControl1 As Control In grpMultipleDepFlags.Controls
            If objControl1.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(objControl1, CheckBox).Checked = False
            End If
        Next

        For Each objControl2 As Control In grpDeliveryMultipleDepFlags.Controls
            If objControl2.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(objControl2, CheckBox).Checked = False
            End If
        Next

        Try

            'Set IntraPermissions(DepositPref) and DeliverPermissions(DepositPref_Del) values

            USMarginProductPref = pstrIntraPermissions
            USDeliveryProductPref = pstrDeliveryPermissions

            'If value is empty or and Combo selectedItem!= IntraProduct then Exit
            If pstrIntraPermissions = "" OrElse cboProduct.Text.Trim <> Product(0) Then
            Else

                'Setting Values for Intra Product

                For Each objControl As Control In grpMultipleDepFlags.Controls
                    If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        ' The string and the power of two are ANDed as numbers. Given "9", a box
                        ' tagged 3 is ticked (9 And 8 = 8), and one tagged 1 is not (9 And 2 = 0).
                        If (pstrIntraPermissions And System.Math.Pow(2, CLng(objControl.Tag))) <> 0 Then
                            CType(objControl, CheckBox).Checked = True
                        End If
                    End If
                Next
                ' Shows the held member value rather than pstrIntraPermissions, which is why
                ' callers set ValDepositPreference first.
                txtDepositPrefValue.Text = ValDepositPreference
            End If

            'If value is empty or and Combo selectedItem!= DeliveryProduct then Exit
            If pstrDeliveryPermissions = "" OrElse cboProduct.Text.Trim <> Product(1) Then

            Else
                'Setting values for Delivery Product
                For Each objControl As Control In grpDeliveryMultipleDepFlags.Controls
                    If objControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        If (pstrDeliveryPermissions And System.Math.Pow(2, CLng(objControl.Tag))) <> 0 Then
                            CType(objControl, CheckBox).Checked = True
                        End If
                    End If
                Next
                txtDepositPrefValue.Text = ValDepositPreference_Del
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetDepositPrefPermissionsControls : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables every detail tab at once. tapUser is not among them, so the user tab
    ''' stays usable for entering a new user while the others are off.
    ''' </summary>
    Private Sub EnableDisableTabs(ByVal pblnEnabled As Boolean)

        tapAddress.Enabled = pblnEnabled
        tapAddress1.Enabled = pblnEnabled
        tapContractMargin.Enabled = pblnEnabled
        tapTradingRights.Enabled = pblnEnabled
        tapRightsLimits.Enabled = pblnEnabled
        tapMarkToMarket.Enabled = pblnEnabled
        tapUserConfiguration.Enabled = pblnEnabled
        tapUserProfiles.Enabled = pblnEnabled

        tapCPCode.Enabled = pblnEnabled
        tapDealerCertificate.Enabled = pblnEnabled

    End Sub

    ''' <summary>
    ''' The columns follow the order of the arguments given to UserItem. The Id column has width 0
    ''' so it is kept but hidden.
    ''' </summary>
    Private Sub FillUserHeader()
        lstUsers.Columns.Clear()
        lstUsers.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstUsers.Columns.Add("Login Id", 50, HorizontalAlignment.Left)
        lstUsers.Columns.Add("Status", 50, HorizontalAlignment.Center)
        lstUsers.Columns.Add("First Name", 100, HorizontalAlignment.Left)
        lstUsers.Columns.Add("Last Name", 120, HorizontalAlignment.Left)
        lstUsers.Columns.Add("BackOffice Id", 50, HorizontalAlignment.Left)
        lstUsers.Columns.Add("MTM Admin", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A second click on the same column sorts with AltSort and resets mintselectedcol to -1, so a
    ''' third click sorts the first way again. Assigning a new sorter makes the ListView sort right
    ''' away.
    ''' </summary>
    Private Sub lstUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstUsers.ColumnClick
        Dim objListSort As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass
        objListSort.column = e.Column
        If mintselectedcol = e.Column Then
            objListSort.AltSort = True
            mintselectedcol = -1
        Else
            mintselectedcol = e.Column
        End If
        lstUsers.ListViewItemSorter = objListSort
    End Sub

    Private Sub lstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUsers.DoubleClick
        ' Opens the user only for exactly one selection. The button itself takes the first of any
        ' selection.
        If Me.lstUsers.SelectedItems.Count = 1 Then
            btnGetSelectedUser_Click(Me, New System.EventArgs())
        End If
    End Sub

End Class
