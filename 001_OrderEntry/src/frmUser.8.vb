' Drives the user-maintenance form: setup on load, requesting a default market watch for the
' current user, and preparing the form for a new user. Load reads a config switch, sets visibility
' by the login's role and trading model, docks the search panel, and stores flag constants in the
' Tag of each deposit-permission checkbox. Adding a user clears the form, fills defaults, and
' saves a baseline record in mobjRecordHelper. That snapshot is taken after the defaults are set,
' so it already holds them.
Option Explicit On
Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports RecordSplitter
Imports CommonDialog
Imports Constants
Imports Infrastructure.Utilities
Imports GUI
Imports Infrastructure
Imports Infrastructure.Delegates

Partial Public Class frmUser
    Inherits cmpForm

    ''' <summary>
    ''' Where the search panel docks, as the docking manager numbers its positions.
    ''' </summary>
    Private Enum enumDockPositions
        ''' <summary>
        ''' The value 3 is passed to ShowDockableMsgPnl on load to dock pnlUserSearch.
        ''' </summary>
        DockLeft = 3
    End Enum

#Region "Form events"
    Private Sub frmUser_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any failure in findMTMAdminUser or in reading the setting ends up in the same Catch.
        ' Either way the rest of this block is skipped, and chkAutoSquareOff keeps its designer
        ' visibility.
        Try
            If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                findMTMAdminUser() ' added for the validation of the  Only one Admin user can have the MTM Rights.
            End If
            Dim appsetting As AppSettingsReader = New AppSettingsReader
            ' AppSettingsReader throws when the key is missing or cannot be read as Boolean. The
            ' Catch below turns that into a log entry instead of stopping the load.
            Dim showAutoSqOffInUserDtls As Boolean = CBool(appsetting.GetValue("ShowAutoSquareOffInUserDetails", GetType(Boolean)))
            If (showAutoSqOffInUserDtls) Then
                chkAutoSquareOff.Visible = True
            Else
                chkAutoSquareOff.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while fetching value of  from the config file." + ex.Message)
        End Try

        ' Reduces to: administrator, OrElse (a non-empty exchange trade code AndAlso the model
        ' flag set). A non-admin with trade code "" or with gblnIsNowModel False does not reach
        ' these lines, so the two controls keep their designer visibility.
        If Not (gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gstrExchLimitTrdCd.Length <= 0 OrElse Not gblnIsNowModel)) Then
            txtTrdCode.Visible = True
            chkInstitutionClient.Visible = True
        End If
        ' Stays disabled until a user is loaded. btnAddUser_Click also disables it, because a user
        ' being added has no id yet.
        btnSetDefaultMW.Enabled = False
        AccessRights(False)
        SetPermissionsTagValues()
        ' The search panel is docked into the dock manager next to pnlAllControls.
        ShowDockableMsgPnl(Me, pnlUserSearch, "UserSearch", enumDockPositions.DockLeft, pnlAllControls, Me.dockmanger)

        txtFirstName.Focus()
        FillProductCombo()
        SetIntraPermissionsTagValues()
        SetDeliveryPermissionsTagValues()
    End Sub
#End Region ' Form events
    ''' <summary>
    ''' Stores a flag constant in the Tag of each intraday deposit checkbox: eight segment groups,
    ''' each with five kinds (deposit, ad hoc, manual collateral, other deposit, CFS). The value
    ''' lives on the control, so a checkbox and its flag are linked by the Tag alone.
    ''' </summary>
    Public Sub SetIntraPermissionsTagValues()
        chkEQDeposit.Tag = FLAG_EQ_DEPOSIT
        chkEQAdhoc.Tag = FLAG_EQ_ADHOC_DEPOSIT
        chkEQManualColl.Tag = FLAG_EQ_MANUAL_COLLATERAL
        chkEQOtherDep.Tag = FLAG_EQ_OTHER_DEPOSIT
        chkEQCFS.Tag = FLAG_EQ_CFS
        chkEQ_DER_FUT_Deposit.Tag = FLAG_EQ_DER_FUT_DEPOSIT
        chkEQ_DER_FUT_Adhoc.Tag = FLAG_EQ_DER_FUT_ADHOC_DEPOSIT
        chkEQ_DER_FUT_ManualColl.Tag = FLAG_EQ_DER_FUT_MANUAL_COLLATERAL
        chkEQ_DER_FUT_OtherDep.Tag = FLAG_EQ_DER_FUT_OTHER_DEPOSIT
        chkEQ_DER_FUT_CFS.Tag = FLAG_EQ_DER_FUT_CFS
        chkEQ_DER_OPT_Deposit.Tag = FLAG_EQ_DER_OPT_DEPOSIT
        chkEQ_DER_OPT_Adhoc.Tag = FLAG_EQ_DER_OPT_ADHOC_DEPOSIT
        chkEQ_DER_OPT_ManualColl.Tag = FLAG_EQ_DER_OPT_MANUAL_COLLATERAL
        chkEQ_DER_OPT_OtherDep.Tag = FLAG_EQ_DER_OPT_OTHER_DEPOSIT
        chkEQ_DER_OPT_CFS.Tag = FLAG_EQ_DER_OPT_CFS
        chk_CUR_DER_FUT_Deposit.Tag = FLAG_CUR_DER_FUT_DEPOSIT
        chkCUR_DER_FUT_Adhoc.Tag = FLAG_CUR_DER_FUT_ADHOC_DEPOSIT
        chkCUR_DER_FUT_ManualColl.Tag = FLAG_CUR_DER_FUT_MANUAL_COLLATERAL
        chkCUR_DER_FUT_OtherDep.Tag = FLAG_CUR_DER_FUT_OTHER_DEPOSIT
        chkCUR_DER_FUT_CFS.Tag = FLAG_CUR_DER_FUT_CFS

        chkCUR_DER_OPT_Deposit.Tag = FLAG_CUR_DER_OPT_DEPOSIT
        chkCUR_DER_OPT_Adhoc.Tag = FLAG_CUR_DER_OPT_ADHOC_DEPOSIT
        chkCUR_DER_OPT_ManualColl.Tag = FLAG_CUR_DER_OPT_MANUAL_COLLATERAL
        chkCUR_DER_OPT_OtherDep.Tag = FLAG_CUR_DER_OPT_OTHER_DEPOSIT
        chkCUR_DER_OPT_CFS.Tag = FLAG_CUR_DER_OPT_CFS
        chkCOM_DER_FUT_Deposit.Tag = FLAG_COM_DER_FUT_DEPOSIT
        chkCOM_DER_FUT_Adhoc.Tag = FLAG_COM_DER_FUT_ADHOC_DEPOSIT
        chkCOM_DER_FUT_ManualColl.Tag = FLAG_COM_DER_FUT_MANUAL_COLLATERAL
        chkCOM_DER_FUT_OtherDep.Tag = FLAG_COM_DER_FUT_OTHER_DEPOSIT
        chkCOM_DER_FUT_CFS.Tag = FLAG_COM_DER_FUT_CFS
        chkCOM_DER_OPT_Deposit.Tag = FLAG_COM_DER_OPT_DEPOSIT
        chkCOM_DER_OPT_Adhoc.Tag = FLAG_COM_DER_OPT_ADHOC_DEPOSIT
        chkCOM_DER_OPT_ManualColl.Tag = FLAG_COM_DER_OPT_MANUAL_COLLATERAL
        chkCOM_DER_OPT_OtherDep.Tag = FLAG_COM_DER_OPT_OTHER_DEPOSIT
        chkCOM_DER_OPT_CFS.Tag = FLAG_COM_DER_OPT_CFS
        chkOTHERS_SEG_DEPOSIT.Tag = FLAG_OTHERS_SEG_DEPOSIT
        chkOTHERS_SEG_Adhoc.Tag = FLAG_OTHERS_SEG_ADHOC_DEPOSIT
        chkOTHERS_SEG_ManualColl.Tag = FLAG_OTHERS_SEG_MANUAL_COLLATERAL
        chkOTHERS_SEG_OtherDep.Tag = FLAG_OTHERS_SEG_OTHER_DEPOSIT
        chkOTHERS_SEG_CFS.Tag = FLAG_OTHERS_SEG_CFS
    End Sub
    ''' <summary>
    ''' The delivery checkboxes get the same constants as the intraday set. So one flag value marks
    ''' the same segment and kind in both groups, and only the group tells them apart.
    ''' </summary>
    Public Sub SetDeliveryPermissionsTagValues()
        chkEQDeposit_Del.Tag = FLAG_EQ_DEPOSIT
        chkEQAdhoc_Del.Tag = FLAG_EQ_ADHOC_DEPOSIT
        chkEQManualColl_Del.Tag = FLAG_EQ_MANUAL_COLLATERAL
        chkEQOtherDep_Del.Tag = FLAG_EQ_OTHER_DEPOSIT
        chkEQCFS_Del.Tag = FLAG_EQ_CFS

        chkEQD_Fut_Deposit_Del.Tag = FLAG_EQ_DER_FUT_DEPOSIT
        chkEQD_Fut_Adhoc_Del.Tag = FLAG_EQ_DER_FUT_ADHOC_DEPOSIT
        chkEQD_Fut_ManualColl_Del.Tag = FLAG_EQ_DER_FUT_MANUAL_COLLATERAL
        chkEQD_Fut_OtherDep_Del.Tag = FLAG_EQ_DER_FUT_OTHER_DEPOSIT
        chkEQD_Fut_CFS_Del.Tag = FLAG_EQ_DER_FUT_CFS

        chkEQD_Opt_Deposit_Del.Tag = FLAG_EQ_DER_OPT_DEPOSIT
        chkEQD_Opt_Adhoc_Del.Tag = FLAG_EQ_DER_OPT_ADHOC_DEPOSIT
        chkEQD_Opt_Manual_Del.Tag = FLAG_EQ_DER_OPT_MANUAL_COLLATERAL
        chkEQD_Opt_OtherDep_Del.Tag = FLAG_EQ_DER_OPT_OTHER_DEPOSIT
        chkEQD_Opt_CFS_Del.Tag = FLAG_EQ_DER_OPT_CFS

        chkCurrD_Fut_Deposit_Del.Tag = FLAG_CUR_DER_FUT_DEPOSIT
        chkCurrD_Fut_Adhoc_Del.Tag = FLAG_CUR_DER_FUT_ADHOC_DEPOSIT
        chkCurrD_Fut_ManualColl_Del.Tag = FLAG_CUR_DER_FUT_MANUAL_COLLATERAL
        chkCurrD_Fut_OtherDep_Del.Tag = FLAG_CUR_DER_FUT_OTHER_DEPOSIT
        chkCurrD_Fut_CFS_Del.Tag = FLAG_CUR_DER_FUT_CFS

        chkCurrD_Opt_Deposit_Del.Tag = FLAG_CUR_DER_OPT_DEPOSIT
        chkCurrD_Opt_Adhoc_Del.Tag = FLAG_CUR_DER_OPT_ADHOC_DEPOSIT
        chkCurrD_Opt_Manual_Del.Tag = FLAG_CUR_DER_OPT_MANUAL_COLLATERAL
        chkCurrD_Opt_OtherDep_Del.Tag = FLAG_CUR_DER_OPT_OTHER_DEPOSIT
        chkCurrD_Opt_CFS_Del.Tag = FLAG_CUR_DER_OPT_CFS

        chkCommD_Fut_Deposit_Del.Tag = FLAG_COM_DER_FUT_DEPOSIT
        chkCommD_Fut_Adhoc_Del.Tag = FLAG_COM_DER_FUT_ADHOC_DEPOSIT
        chkCommD_Fut_Manual_Del.Tag = FLAG_COM_DER_FUT_MANUAL_COLLATERAL
        chkCommD_Fut_OtherDep_Del.Tag = FLAG_COM_DER_FUT_OTHER_DEPOSIT
        chkCommD_Fut_CFS_Del.Tag = FLAG_COM_DER_FUT_CFS

        chkCommD_Opt_Deposit_Del.Tag = FLAG_COM_DER_OPT_DEPOSIT
        chkCommD_Opt_Adhoc_Del.Tag = FLAG_COM_DER_OPT_ADHOC_DEPOSIT
        chkCommD_Opt_Manual_Del.Tag = FLAG_COM_DER_OPT_MANUAL_COLLATERAL
        chkCommD_Opt_OtherDep_Del.Tag = FLAG_COM_DER_OPT_OTHER_DEPOSIT
        chkCommD_Opt_CFS_Del.Tag = FLAG_COM_DER_OPT_CFS

        chkOthers_Deposit_Del.Tag = FLAG_OTHERS_SEG_DEPOSIT
        chkOthers_Adhoc_Del.Tag = FLAG_OTHERS_SEG_ADHOC_DEPOSIT
        chkOthers_Manual_Del.Tag = FLAG_OTHERS_SEG_MANUAL_COLLATERAL
        chkOthers_OtherDep_Del.Tag = FLAG_OTHERS_SEG_OTHER_DEPOSIT
        chkOthers_CFS_Del.Tag = FLAG_OTHERS_SEG_CFS

    End Sub
    Private Sub btnSetDefaultMW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetDefaultMW.Click
        ' An empty or blank id stops here with a warning, so no server request is made without a
        ' user.
        If txtUSID.Text.Trim = "" Then
            MyMessage.Show("No user for setting Default MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        Else
            ' Upper bound 3 gives four slots, but only slot 0, the user id, is filled.
            Dim arrstrKeys(3) As String
            Dim arrstrValues(3) As String
            arrstrKeys(0) = UserBean.f_Id
            arrstrValues(0) = txtUSID.Text.Trim()
            Dim strMarketWatch As String
            Try
                ' On an exception the message is shown and the handler returns, so RecordHelper
                ' never parses an unset response.
                strMarketWatch = GetDataFromServer(MarketwatchConstants.URL_ADD_DEFAULT_MARKET_WATCH, arrstrKeys, arrstrValues, False, Nothing, False, "")
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Return
            End Try

            Dim objRecordHelper As RecordHelper = New RecordHelper(strMarketWatch)

            ' Field 0 of the first record is compared with 0. When it matches, field 2 is shown;
            ' for any other value, field 1 is shown.
            If objRecordHelper.getField(0, 0) = 0 Then
                MyMessage.Show(objRecordHelper.getField(0, 2), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            End If

        End If
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddUser.Click
        Dim strUserRecord As String

        ' Clears the previous user's values before the add-mode defaults below are applied.
        ResetAllControls()
        cboUSType.SelectedIndex = 0
        EnableDisableTabs(False)
        chkChangePassword.Checked = True
        ' Sets the add-mode flag. With Add, Edit and Get Selected disabled, the form cannot leave
        ' this mode by starting another action.
        flgAdd = True
        btnAddUser.Enabled = False
        btnEditUser.Enabled = False
        btnGetSelectedUser.Enabled = False
        EnableDisableControls(tapUser.Controls, True)
        txtUSLOGINID.Enabled = True

        ' With the model flag set and a trade code present, the trade code is shown read-only as
        ' member type followed by trade code. For example, "M" and "1001" give "M1001". Otherwise
        ' the box is hidden.
        If gblnIsNowModel AndAlso gstrExchLimitTrdCd.Length > 0 Then
            txtTrdCode.Visible = True
            txtTrdCode.Text = gstrExchLimitMemType + gstrExchLimitTrdCd
            txtTrdCode.Enabled = False
        Else
            txtTrdCode.Visible = False
        End If
        btnSearchUser.Enabled = True

        ' New users start with broker id "1".
        txtUSBrokerId.Text = CStr(1)

        ' The baseline record is built after the defaults above are set, so it already contains
        ' broker id 1 and any prefilled trade code. Moving this line earlier would leave them out.
        strUserRecord = MakeDataString(tapUser.Controls)
        btnSetDefaultMW.Enabled = False
        mobjRecordHelper = New RecordHelper(strUserRecord)
        txtUSOWNERID.Enabled = False
        txtUSOWNERLOGINID.Enabled = False
        btnSearchUser.Focus()
        Try
            For Each objctl As Control In grpMultipleDepFlags.Controls()
                ' The full runtime type name is compared with General.TYPE_CHECK_BOX, so only
                ' controls whose exact type matches are ticked. Other controls in the group are
                ' left unchanged.
                If objctl.GetType.ToString() = General.TYPE_CHECK_BOX Then
                    DirectCast(objctl, CheckBox).Checked = True
                End If
            Next
            ' The same constant is written to both product preferences, the deposit text box and
            ' both deposit preference values, so a new user starts with all of them equal.
            USMarginProductPref = 1099511627775L
            USDeliveryProductPref = 1099511627775L
            txtDepositPrefValue.Text = CStr(1099511627775L)
            ValDepositPreference = 1099511627775L
            ValDepositPreference_Del = 1099511627775L
            ' A failure while setting these defaults is only logged. Defaults set before the
            ' failing line stay in place.
            lblRemarkGrp.ForeColor = Color.Red
        Catch ex As Exception
            Logger.WriteLog("Error in btnAddUser_Click : " + ex.Message)
        End Try
    End Sub

    Public Sub saveUser(ByVal sender As Object, ByVal e As EventArgs)
        Try

        Catch ex As Exception
        End Try
    End Sub

End Class
