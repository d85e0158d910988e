Partial Class frmUser
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlUserSearch = New GUI.cmpPanel(Me.components)
        Me.lstUsers = New System.Windows.Forms.ListView()
        Me.splUserSearch = New System.Windows.Forms.Splitter()
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.btnSetMTMAdmin = New GUI.cmpButton(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtMTMUser = New GUI.cmpTextbox(Me.components)
        Me.txtOwnerLoginId = New GUI.cmpTextbox(Me.components)
        Me.lblownerId = New GUI.cmpLabel(Me.components)
        Me.lblLogin = New GUI.cmpLabel(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.lblAccessControl = New GUI.cmpLabel(Me.components)
        Me.cboAccessMode = New GUI.cmpCombobox(Me.components)
        Me.cboUserStatus = New GUI.cmpCombobox(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.txtFirstName = New GUI.cmpTextbox(Me.components)
        Me.btnGetSelectedUser = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.lblNonInstCLient = New System.Windows.Forms.Label()
        Me.tabUserDetails = New GUI.cmpTabControl(Me.components)
        Me.tapUser = New GUI.cmpTabPage(Me.components)
        Me.txtTrdCode = New GUI.cmpTextbox(Me.components)
        Me.txtUSFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.lblUSFIELD4 = New GUI.cmpLabel(Me.components)
        Me.btnSetDefaultMW = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.txtUSOWNERLOGINID = New GUI.cmpTextbox(Me.components)
        Me.lblOwnerLoginId = New GUI.cmpLabel(Me.components)
        Me.btnSearchUser = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.grpUSFlags = New GUI.cmpGroupBox(Me.components)
        Me.grpDepPref = New GUI.cmpGroupBox(Me.components)
        Me.lblRemarkGrp = New GUI.cmpLabel(Me.components)
        Me.btnUncheckAll = New GUI.cmpButton(Me.components)
        Me.btnCheckAll = New GUI.cmpButton(Me.components)
        Me.txtDepositPrefValue = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel24 = New GUI.cmpLabel(Me.components)
        Me.pnlDelDepositPreferences = New GUI.cmpPanel(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.grpDeliveryMultipleDepFlags = New GUI.cmpGroupBox(Me.components)
        Me.chkOthers_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkOthers_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Opt_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Opt_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Fut_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Fut_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Opt_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Opt_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Fut_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Fut_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Opt_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Opt_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Fut_CFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Fut_OtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQCFS_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQOtherDep_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkOthers_Manual_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Opt_Manual_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Fut_Manual_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Opt_Manual_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Fut_ManualColl_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Opt_Manual_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Fut_ManualColl_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQManualColl_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkOthers_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkOthers_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Opt_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Opt_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Fut_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCommD_Fut_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Opt_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Opt_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Fut_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrD_Fut_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Opt_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Opt_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Fut_Adhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQD_Fut_Deposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQAdhoc_Del = New GUI.cmpCheckbox(Me.components)
        Me.chkEQDeposit_Del = New GUI.cmpCheckbox(Me.components)
        Me.CmpLabel15 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel17 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel18 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel19 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel20 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel21 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel22 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel23 = New GUI.cmpLabel(Me.components)
        Me.cboProduct = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.pnlDepositPreferences = New GUI.cmpPanel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.grpMultipleDepFlags = New GUI.cmpGroupBox(Me.components)
        Me.chkOTHERS_SEG_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkOTHERS_SEG_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_OPT_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_OPT_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_FUT_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_FUT_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_OPT_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_OPT_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_FUT_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_FUT_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_OPT_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_OPT_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_FUT_CFS = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_FUT_OtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkEQCFS = New GUI.cmpCheckbox(Me.components)
        Me.chkEQOtherDep = New GUI.cmpCheckbox(Me.components)
        Me.chkOTHERS_SEG_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_OPT_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_FUT_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_OPT_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_FUT_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_OPT_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_FUT_ManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkEQManualColl = New GUI.cmpCheckbox(Me.components)
        Me.chkOTHERS_SEG_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkOTHERS_SEG_DEPOSIT = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_OPT_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_OPT_Deposit = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_FUT_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkCOM_DER_FUT_Deposit = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_OPT_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_OPT_Deposit = New GUI.cmpCheckbox(Me.components)
        Me.chkCUR_DER_FUT_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chk_CUR_DER_FUT_Deposit = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_OPT_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_OPT_Deposit = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_FUT_Adhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkEQ_DER_FUT_Deposit = New GUI.cmpCheckbox(Me.components)
        Me.chkEQAdhoc = New GUI.cmpCheckbox(Me.components)
        Me.chkEQDeposit = New GUI.cmpCheckbox(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalOrderValue = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalNetQuantity = New GUI.cmpLabel(Me.components)
        Me.lblBuyOutstandingAmount = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalBuyAmount = New GUI.cmpLabel(Me.components)
        Me.chkUpfrontMargin = New GUI.cmpCheckbox(Me.components)
        Me.chkUpfrontMarginForPoolT1 = New GUI.cmpCheckbox(Me.components)
        Me.chkViewOnlyUser = New GUI.cmpCheckbox(Me.components)
        Me.chkDisplaySLBPosotion = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowExchangeAlert = New GUI.cmpCheckbox(Me.components)
        Me.chkDontCheckDPForUser = New GUI.cmpCheckbox(Me.components)
        Me.chkChangeTransactionalPassword = New GUI.cmpCheckbox(Me.components)
        Me.chkSeperateDepost = New GUI.cmpCheckbox(Me.components)
        Me.chkCheckGroupMargin = New GUI.cmpCheckbox(Me.components)
        Me.chkOrderApproval = New GUI.cmpCheckbox(Me.components)
        Me.grpder = New GUI.cmpGroupBox(Me.components)
        Me.rdoUserMarginDer = New GUI.cmpRadioButton(Me.components)
        Me.chkUseSpanMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkUseSpanExposure = New GUI.cmpRadioButton(Me.components)
        Me.chkExceedLimits = New GUI.cmpCheckbox(Me.components)
        Me.grpEquity = New GUI.cmpGroupBox(Me.components)
        Me.chkUseUserMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkUseHighestMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkUseVarMargin = New GUI.cmpRadioButton(Me.components)
        Me.chkChangePassword = New GUI.cmpCheckbox(Me.components)
        Me.chkMobileCredit = New GUI.cmpCheckbox(Me.components)
        Me.chkExcludeFromSquareOff = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowBTST = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowOnlyCurrentMonthTrading = New GUI.cmpCheckbox(Me.components)
        Me.chkExpirePassword = New GUI.cmpCheckbox(Me.components)
        Me.chkInstitutionClient = New GUI.cmpCheckbox(Me.components)
        Me.chkExpireTransactionPassword = New GUI.cmpCheckbox(Me.components)
        Me.chkDontCheckDepositForUser = New GUI.cmpCheckbox(Me.components)
        Me.chkExpireMobilePassword = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowTradeModify = New GUI.cmpCheckbox(Me.components)
        Me.chkSendAllData = New GUI.cmpCheckbox(Me.components)
        Me.chkBlockTradingOnMTMCutOff = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowFetchFromServer = New GUI.cmpCheckbox(Me.components)
        Me.chkEnforceTradingRights = New GUI.cmpCheckbox(Me.components)
        Me.chkEnableZALRORO = New GUI.cmpCheckbox(Me.components)
        Me.chkLoginWeb = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowCredit = New GUI.cmpCheckbox(Me.components)
        Me.chkSpeculativeUser = New GUI.cmpCheckbox(Me.components)
        Me.chkLoginMobile = New GUI.cmpCheckbox(Me.components)
        Me.chkLoginThickClient = New GUI.cmpCheckbox(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.chkInstitutional = New GUI.cmpCheckbox(Me.components)
        Me.chkAutoSquareOff = New GUI.cmpCheckbox(Me.components)
        Me.cboUSType = New GUI.cmpCombobox(Me.components)
        Me.cboUSStatus = New GUI.cmpCombobox(Me.components)
        Me.btnEditUser = New GUI.cmpButton(Me.components)
        Me.btnSaveUser = New GUI.cmpButton(Me.components)
        Me.btnAddUser = New GUI.cmpButton(Me.components)
        Me.dtpUSFIELD2 = New System.Windows.Forms.DateTimePicker()
        Me.dtpUSLastUpdatedAt = New System.Windows.Forms.DateTimePicker()
        Me.dtpUSCreatedAt = New System.Windows.Forms.DateTimePicker()
        Me.txtUSROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.txtUSFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtUSFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtUSLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtUSCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.txtUSEmail = New GUI.cmpTextbox(Me.components)
        Me.txtUSMobileNumber = New GUI.cmpTextbox(Me.components)
        Me.txtUSLastName = New GUI.cmpTextbox(Me.components)
        Me.txtUSMiddleName = New GUI.cmpTextbox(Me.components)
        Me.txtUSFirstName = New GUI.cmpTextbox(Me.components)
        Me.txtUSSalutation = New GUI.cmpTextbox(Me.components)
        Me.txtUSTransactionPassword = New GUI.cmpTextbox(Me.components)
        Me.txtUSMobilePassword = New GUI.cmpTextbox(Me.components)
        Me.txtUSPassword = New GUI.cmpTextbox(Me.components)
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.txtUSOWNERID = New GUI.cmpTextbox(Me.components)
        Me.txtUSBrokerId = New GUI.cmpTextbox(Me.components)
        Me.txtUSID = New GUI.cmpTextbox(Me.components)
        Me.lblUSROWSTATE = New GUI.cmpLabel(Me.components)
        Me.lblUSFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblUSFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblUSFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblUSLastUpdatedAt = New GUI.cmpLabel(Me.components)
        Me.lblUSLastUpdatedBy = New GUI.cmpLabel(Me.components)
        Me.lblUSCreatedAt = New GUI.cmpLabel(Me.components)
        Me.lblUSCreatedBy = New GUI.cmpLabel(Me.components)
        Me.lblUSBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblUSEmail = New GUI.cmpLabel(Me.components)
        Me.lblUSMobileNumber = New GUI.cmpLabel(Me.components)
        Me.lblUSLastName = New GUI.cmpLabel(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.lblUSSalutation = New GUI.cmpLabel(Me.components)
        Me.lblUSTransactionPassword = New GUI.cmpLabel(Me.components)
        Me.lblUSMobilePassword = New GUI.cmpLabel(Me.components)
        Me.lblUSPassword = New GUI.cmpLabel(Me.components)
        Me.lblUSType = New GUI.cmpLabel(Me.components)
        Me.lblUSStatus = New GUI.cmpLabel(Me.components)
        Me.lblUSLOGINID = New GUI.cmpLabel(Me.components)
        Me.lblUSOWNERID = New GUI.cmpLabel(Me.components)
        Me.lblUSBrokerId = New GUI.cmpLabel(Me.components)
        Me.lblUSID = New GUI.cmpLabel(Me.components)
        Me.lblUSMiddleName = New GUI.cmpLabel(Me.components)
        Me.lblMandatory1 = New GUI.cmpLabel(Me.components)
        Me.tapContractMargin = New GUI.cmpTabPage(Me.components)
        Me.ctlListContractMargin = New UserConfiguration.ListContractMargin()
        Me.tapMarkToMarket = New GUI.cmpTabPage(Me.components)
        Me.ctlListMarkToMarket = New UserConfiguration.ListMarkToMarket()
        Me.tapTradingRights = New GUI.cmpTabPage(Me.components)
        Me.ctlListTradingRights = New UserConfiguration.ListTradingRights()
        Me.tapCPCode = New GUI.cmpTabPage(Me.components)
        Me.ctlCPCode = New UserConfiguration.CPCode()
        Me.tapAddress = New GUI.cmpTabPage(Me.components)
        Me.lblMandatory3 = New GUI.cmpLabel(Me.components)
        Me.btnCloseAddress1 = New GUI.cmpButton(Me.components)
        Me.btnCancelUserAddress = New GUI.cmpButton(Me.components)
        Me.txtADROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.cboADEntityType = New GUI.cmpCombobox(Me.components)
        Me.cboADType = New GUI.cmpCombobox(Me.components)
        Me.btnSaveAddress = New GUI.cmpButton(Me.components)
        Me.btnEditAddress = New GUI.cmpButton(Me.components)
        Me.btnAddAddress = New GUI.cmpButton(Me.components)
        Me.txtADFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtADID = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdateBy = New GUI.cmpTextbox(Me.components)
        Me.txtADEmail = New GUI.cmpTextbox(Me.components)
        Me.txtADFaxNumber = New GUI.cmpTextbox(Me.components)
        Me.txtADPinCode = New GUI.cmpTextbox(Me.components)
        Me.txtADState = New GUI.cmpTextbox(Me.components)
        Me.txtADLine3 = New GUI.cmpTextbox(Me.components)
        Me.txtADLine1 = New GUI.cmpTextbox(Me.components)
        Me.txtADEntityId = New GUI.cmpTextbox(Me.components)
        Me.txtADPhoneNumber = New GUI.cmpTextbox(Me.components)
        Me.txtADCountry = New GUI.cmpTextbox(Me.components)
        Me.txtADCity = New GUI.cmpTextbox(Me.components)
        Me.txtADLine2 = New GUI.cmpTextbox(Me.components)
        Me.lblADEmail = New GUI.cmpLabel(Me.components)
        Me.lblADFaxNumber = New GUI.cmpLabel(Me.components)
        Me.lblADPinCode = New GUI.cmpLabel(Me.components)
        Me.lblADState = New GUI.cmpLabel(Me.components)
        Me.lblADLine3 = New GUI.cmpLabel(Me.components)
        Me.lblADLine1 = New GUI.cmpLabel(Me.components)
        Me.lblADEntityId = New GUI.cmpLabel(Me.components)
        Me.lblADPhoneNumber = New GUI.cmpLabel(Me.components)
        Me.lblADCountry = New GUI.cmpLabel(Me.components)
        Me.lblADCity = New GUI.cmpLabel(Me.components)
        Me.lblADLine2 = New GUI.cmpLabel(Me.components)
        Me.lblADEntityType = New GUI.cmpLabel(Me.components)
        Me.lblADType = New GUI.cmpLabel(Me.components)
        Me.tapRightsLimits = New GUI.cmpTabPage(Me.components)
        Me.ctlListRightLimits = New UserConfiguration.ListRightLimits()
        Me.tapUserProfiles = New GUI.cmpTabPage(Me.components)
        Me.btnCancelUserProfiles = New GUI.cmpButton(Me.components)
        Me.btnEditUserProfiles = New GUI.cmpButton(Me.components)
        Me.btnSaveUserProfiles = New GUI.cmpButton(Me.components)
        Me.tapUserConfiguration = New GUI.cmpTabPage(Me.components)
        Me.ctlUserConfigurationDetails = New UserConfiguration.UserConfigurationDetails()
        Me.tapAddress1 = New GUI.cmpTabPage(Me.components)
        Me.lblMandatory2 = New GUI.cmpLabel(Me.components)
        Me.btnCloseAddress = New GUI.cmpButton(Me.components)
        Me.lblADEntityId1 = New GUI.cmpLabel(Me.components)
        Me.btnCancelUserAddress1 = New GUI.cmpButton(Me.components)
        Me.txtADROWSTATE1 = New GUI.cmpTextbox(Me.components)
        Me.cboADEntityType1 = New GUI.cmpCombobox(Me.components)
        Me.cboADType1 = New GUI.cmpCombobox(Me.components)
        Me.btnSaveAddress1 = New GUI.cmpButton(Me.components)
        Me.btnEditUserAddress1 = New GUI.cmpButton(Me.components)
        Me.btnAddUserAddress1 = New GUI.cmpButton(Me.components)
        Me.txtADFIELD41 = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedBy1 = New GUI.cmpTextbox(Me.components)
        Me.txtADCreatedAt1 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD11 = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdatedAt1 = New GUI.cmpTextbox(Me.components)
        Me.txtADID1 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD31 = New GUI.cmpTextbox(Me.components)
        Me.txtADFIELD21 = New GUI.cmpTextbox(Me.components)
        Me.txtADLastUpdateBy1 = New GUI.cmpTextbox(Me.components)
        Me.txtADEmail1 = New GUI.cmpTextbox(Me.components)
        Me.txtADFaxNumber1 = New GUI.cmpTextbox(Me.components)
        Me.txtADPinCode1 = New GUI.cmpTextbox(Me.components)
        Me.txtADState1 = New GUI.cmpTextbox(Me.components)
        Me.txtADLine31 = New GUI.cmpTextbox(Me.components)
        Me.txtADLine11 = New GUI.cmpTextbox(Me.components)
        Me.txtADEntityId1 = New GUI.cmpTextbox(Me.components)
        Me.txtADPhoneNumber1 = New GUI.cmpTextbox(Me.components)
        Me.txtADCountry1 = New GUI.cmpTextbox(Me.components)
        Me.txtADCity1 = New GUI.cmpTextbox(Me.components)
        Me.txtADLine21 = New GUI.cmpTextbox(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.tapDealerCertificate = New GUI.cmpTabPage(Me.components)
        Me.ctlListDealerCertificate = New UserConfiguration.ListDealerCertificate()
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.pnlUserSearch.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.tabUserDetails.SuspendLayout()
        Me.tapUser.SuspendLayout()
        Me.grpUSFlags.SuspendLayout()
        Me.grpDepPref.SuspendLayout()
        Me.pnlDelDepositPreferences.SuspendLayout()
        Me.grpDeliveryMultipleDepFlags.SuspendLayout()
        Me.pnlDepositPreferences.SuspendLayout()
        Me.grpMultipleDepFlags.SuspendLayout()
        Me.grpder.SuspendLayout()
        Me.grpEquity.SuspendLayout()
        Me.tapContractMargin.SuspendLayout()
        Me.tapMarkToMarket.SuspendLayout()
        Me.tapTradingRights.SuspendLayout()
        Me.tapCPCode.SuspendLayout()
        Me.tapAddress.SuspendLayout()
        Me.tapRightsLimits.SuspendLayout()
        Me.tapUserProfiles.SuspendLayout()
        Me.tapUserConfiguration.SuspendLayout()
        Me.tapAddress1.SuspendLayout()
        Me.tapDealerCertificate.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUserSearch
        '
        Me.pnlUserSearch.AutoScroll = True
        Me.pnlUserSearch.Controls.Add(Me.lstUsers)
        Me.pnlUserSearch.Controls.Add(Me.splUserSearch)
        Me.pnlUserSearch.Controls.Add(Me.pnlFind)
        Me.pnlUserSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUserSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUserSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserSearch.Name = "pnlUserSearch"
        Me.pnlUserSearch.Size = New System.Drawing.Size(245, 552)
        Me.pnlUserSearch.SkipBackColorOverride = True
        Me.pnlUserSearch.SkipForeColorOverride = True
        Me.pnlUserSearch.TabIndex = 0
        Me.pnlUserSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lstUsers
        '
        Me.lstUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstUsers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUsers.FullRowSelect = True
        Me.lstUsers.HideSelection = False
        Me.lstUsers.Location = New System.Drawing.Point(0, 0)
        Me.lstUsers.MultiSelect = False
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(245, 294)
        Me.lstUsers.TabIndex = 3
        Me.lstUsers.UseCompatibleStateImageBehavior = False
        Me.lstUsers.View = System.Windows.Forms.View.Details
        '
        'splUserSearch
        '
        Me.splUserSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splUserSearch.Location = New System.Drawing.Point(0, 294)
        Me.splUserSearch.Name = "splUserSearch"
        Me.splUserSearch.Size = New System.Drawing.Size(245, 8)
        Me.splUserSearch.TabIndex = 2
        Me.splUserSearch.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.CmpGroupBox1)
        Me.pnlFind.Controls.Add(Me.txtOwnerLoginId)
        Me.pnlFind.Controls.Add(Me.lblownerId)
        Me.pnlFind.Controls.Add(Me.lblLogin)
        Me.pnlFind.Controls.Add(Me.lblName)
        Me.pnlFind.Controls.Add(Me.lblStatus)
        Me.pnlFind.Controls.Add(Me.lblAccessControl)
        Me.pnlFind.Controls.Add(Me.cboAccessMode)
        Me.pnlFind.Controls.Add(Me.cboUserStatus)
        Me.pnlFind.Controls.Add(Me.txtLoginId)
        Me.pnlFind.Controls.Add(Me.txtFirstName)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedUser)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 302)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 250)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox1.Controls.Add(Me.btnSetMTMAdmin)
        Me.CmpGroupBox1.Controls.Add(Me.CmpLabel1)
        Me.CmpGroupBox1.Controls.Add(Me.txtMTMUser)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox1.Location = New System.Drawing.Point(8, 161)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(227, 77)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = False
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 28
        Me.CmpGroupBox1.TabStop = False
        Me.CmpGroupBox1.Text = "Set MTM Admin"
        Me.CmpGroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'btnSetMTMAdmin
        '
        Me.btnSetMTMAdmin.ChangeBackGroundImageAtRunTime = False
        Me.btnSetMTMAdmin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetMTMAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSetMTMAdmin.Location = New System.Drawing.Point(127, 45)
        Me.btnSetMTMAdmin.Name = "btnSetMTMAdmin"
        Me.btnSetMTMAdmin.OverrideForeColor = False
        Me.btnSetMTMAdmin.Size = New System.Drawing.Size(60, 24)
        Me.btnSetMTMAdmin.TabIndex = 29
        Me.btnSetMTMAdmin.Text = "Submit"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(6, 24)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(98, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 28
        Me.CmpLabel1.Text = "MTM Admin UserId"
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'txtMTMUser
        '
        Me.txtMTMUser.BackColor = System.Drawing.Color.White
        Me.txtMTMUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMTMUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMTMUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMTMUser.Location = New System.Drawing.Point(117, 20)
        Me.txtMTMUser.Name = "txtMTMUser"
        Me.txtMTMUser.Size = New System.Drawing.Size(100, 20)
        Me.txtMTMUser.TabIndex = 27
        '
        'txtOwnerLoginId
        '
        Me.txtOwnerLoginId.BackColor = System.Drawing.Color.White
        Me.txtOwnerLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOwnerLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOwnerLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOwnerLoginId.Location = New System.Drawing.Point(120, 101)
        Me.txtOwnerLoginId.Name = "txtOwnerLoginId"
        Me.txtOwnerLoginId.Size = New System.Drawing.Size(109, 20)
        Me.txtOwnerLoginId.TabIndex = 4
        '
        'lblownerId
        '
        Me.lblownerId.AutoSize = True
        Me.lblownerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblownerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblownerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblownerId.Location = New System.Drawing.Point(8, 104)
        Me.lblownerId.Name = "lblownerId"
        Me.lblownerId.Size = New System.Drawing.Size(76, 13)
        Me.lblownerId.SkipBackColorOverride = False
        Me.lblownerId.SkipFontOverride = False
        Me.lblownerId.SkipForeColorOverride = False
        Me.lblownerId.TabIndex = 27
        Me.lblownerId.Text = "Owner LoginId"
        Me.lblownerId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogin.Location = New System.Drawing.Point(8, 32)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(42, 13)
        Me.lblLogin.SkipBackColorOverride = False
        Me.lblLogin.SkipFontOverride = False
        Me.lblLogin.SkipForeColorOverride = False
        Me.lblLogin.TabIndex = 26
        Me.lblLogin.Text = "LoginId"
        Me.lblLogin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.SkipBackColorOverride = False
        Me.lblName.SkipFontOverride = False
        Me.lblName.SkipForeColorOverride = False
        Me.lblName.TabIndex = 25
        Me.lblName.Text = "Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 80)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 24
        Me.lblStatus.Text = "Status"
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lblAccessControl
        '
        Me.lblAccessControl.AutoSize = True
        Me.lblAccessControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccessControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccessControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccessControl.Location = New System.Drawing.Point(8, 56)
        Me.lblAccessControl.Name = "lblAccessControl"
        Me.lblAccessControl.Size = New System.Drawing.Size(97, 13)
        Me.lblAccessControl.SkipBackColorOverride = False
        Me.lblAccessControl.SkipFontOverride = False
        Me.lblAccessControl.SkipForeColorOverride = False
        Me.lblAccessControl.TabIndex = 23
        Me.lblAccessControl.Text = "User Access Mode"
        Me.lblAccessControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'cboAccessMode
        '
        Me.cboAccessMode.BackColor = System.Drawing.Color.White
        Me.cboAccessMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboAccessMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboAccessMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboAccessMode.IS_ReadOnly = False
        Me.cboAccessMode.Items.AddRange(New Object() {"ALL", "ZALRORO", "NON ZALRORO"})
        Me.cboAccessMode.Location = New System.Drawing.Point(120, 54)
        Me.cboAccessMode.Name = "cboAccessMode"
        Me.cboAccessMode.Size = New System.Drawing.Size(109, 21)
        Me.cboAccessMode.TabIndex = 2
        '
        'cboUserStatus
        '
        Me.cboUserStatus.BackColor = System.Drawing.Color.White
        Me.cboUserStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserStatus.IS_ReadOnly = False
        Me.cboUserStatus.Items.AddRange(New Object() {"ALL", "Active", "InActive", "Suspended"})
        Me.cboUserStatus.Location = New System.Drawing.Point(120, 77)
        Me.cboUserStatus.Name = "cboUserStatus"
        Me.cboUserStatus.Size = New System.Drawing.Size(109, 21)
        Me.cboUserStatus.TabIndex = 3
        '
        'txtLoginId
        '
        Me.txtLoginId.BackColor = System.Drawing.Color.White
        Me.txtLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginId.Location = New System.Drawing.Point(120, 31)
        Me.txtLoginId.Name = "txtLoginId"
        Me.txtLoginId.Size = New System.Drawing.Size(109, 20)
        Me.txtLoginId.TabIndex = 1
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.Color.White
        Me.txtFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFirstName.Location = New System.Drawing.Point(120, 8)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(109, 20)
        Me.txtFirstName.TabIndex = 0
        '
        'btnGetSelectedUser
        '
        Me.btnGetSelectedUser.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedUser.Location = New System.Drawing.Point(114, 131)
        Me.btnGetSelectedUser.Name = "btnGetSelectedUser"
        Me.btnGetSelectedUser.OverrideForeColor = False
        Me.btnGetSelectedUser.Size = New System.Drawing.Size(104, 24)
        Me.btnGetSelectedUser.TabIndex = 6
        Me.btnGetSelectedUser.Text = "&Get User Detail"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(27, 132)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 24)
        Me.btnFind.TabIndex = 5
        Me.btnFind.Text = "&Find"
        '
        'lblNonInstCLient
        '
        Me.lblNonInstCLient.AutoSize = True
        Me.lblNonInstCLient.BackColor = System.Drawing.SystemColors.Control
        Me.lblNonInstCLient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNonInstCLient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNonInstCLient.ForeColor = System.Drawing.Color.Red
        Me.lblNonInstCLient.Location = New System.Drawing.Point(5, 5)
        Me.lblNonInstCLient.Name = "lblNonInstCLient"
        Me.lblNonInstCLient.Size = New System.Drawing.Size(291, 13)
        Me.lblNonInstCLient.TabIndex = 1
        Me.lblNonInstCLient.Text = "Only Institutional Client can be mapped to Participant Codes."
        Me.lblNonInstCLient.Visible = False
        '
        'tabUserDetails
        '
        Me.tabUserDetails.Active = True
        Me.tabUserDetails.BackColor = System.Drawing.SystemColors.Control
        Me.tabUserDetails.Controls.Add(Me.tapUser)
        Me.tabUserDetails.Controls.Add(Me.tapContractMargin)
        Me.tabUserDetails.Controls.Add(Me.tapMarkToMarket)
        Me.tabUserDetails.Controls.Add(Me.tapTradingRights)
        Me.tabUserDetails.Controls.Add(Me.tapCPCode)
        Me.tabUserDetails.Controls.Add(Me.tapAddress)
        Me.tabUserDetails.Controls.Add(Me.tapRightsLimits)
        Me.tabUserDetails.Controls.Add(Me.tapUserProfiles)
        Me.tabUserDetails.Controls.Add(Me.tapUserConfiguration)
        Me.tabUserDetails.Controls.Add(Me.tapAddress1)
        Me.tabUserDetails.Controls.Add(Me.tapDealerCertificate)
        Me.tabUserDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabUserDetails.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabUserDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabUserDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUserDetails.HotTrack = True
        Me.tabUserDetails.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabUserDetails.Location = New System.Drawing.Point(0, 0)
        Me.tabUserDetails.Name = "tabUserDetails"
        Me.tabUserDetails.SelectedIndex = 0
        Me.tabUserDetails.Size = New System.Drawing.Size(1125, 552)
        Me.tabUserDetails.TabIndex = 1
        Me.tabUserDetails.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapUser
        '
        Me.tapUser.AutoScroll = True
        Me.tapUser.BackColor = System.Drawing.SystemColors.Control
        Me.tapUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapUser.Controls.Add(Me.txtTrdCode)
        Me.tapUser.Controls.Add(Me.txtUSFIELD3)
        Me.tapUser.Controls.Add(Me.lblUSFIELD4)
        Me.tapUser.Controls.Add(Me.btnSetDefaultMW)
        Me.tapUser.Controls.Add(Me.btnClose)
        Me.tapUser.Controls.Add(Me.txtUSOWNERLOGINID)
        Me.tapUser.Controls.Add(Me.lblOwnerLoginId)
        Me.tapUser.Controls.Add(Me.btnSearchUser)
        Me.tapUser.Controls.Add(Me.btnCancel)
        Me.tapUser.Controls.Add(Me.grpUSFlags)
        Me.tapUser.Controls.Add(Me.cboUSType)
        Me.tapUser.Controls.Add(Me.cboUSStatus)
        Me.tapUser.Controls.Add(Me.btnEditUser)
        Me.tapUser.Controls.Add(Me.btnSaveUser)
        Me.tapUser.Controls.Add(Me.btnAddUser)
        Me.tapUser.Controls.Add(Me.dtpUSFIELD2)
        Me.tapUser.Controls.Add(Me.dtpUSLastUpdatedAt)
        Me.tapUser.Controls.Add(Me.dtpUSCreatedAt)
        Me.tapUser.Controls.Add(Me.txtUSROWSTATE)
        Me.tapUser.Controls.Add(Me.txtUSFIELD4)
        Me.tapUser.Controls.Add(Me.txtUSFIELD1)
        Me.tapUser.Controls.Add(Me.txtUSLastUpdatedBy)
        Me.tapUser.Controls.Add(Me.txtUSCreatedBy)
        Me.tapUser.Controls.Add(Me.txtUSBackOfficeId)
        Me.tapUser.Controls.Add(Me.txtUSEmail)
        Me.tapUser.Controls.Add(Me.txtUSMobileNumber)
        Me.tapUser.Controls.Add(Me.txtUSLastName)
        Me.tapUser.Controls.Add(Me.txtUSMiddleName)
        Me.tapUser.Controls.Add(Me.txtUSFirstName)
        Me.tapUser.Controls.Add(Me.txtUSSalutation)
        Me.tapUser.Controls.Add(Me.txtUSTransactionPassword)
        Me.tapUser.Controls.Add(Me.txtUSMobilePassword)
        Me.tapUser.Controls.Add(Me.txtUSPassword)
        Me.tapUser.Controls.Add(Me.txtUSLOGINID)
        Me.tapUser.Controls.Add(Me.txtUSOWNERID)
        Me.tapUser.Controls.Add(Me.txtUSBrokerId)
        Me.tapUser.Controls.Add(Me.txtUSID)
        Me.tapUser.Controls.Add(Me.lblUSROWSTATE)
        Me.tapUser.Controls.Add(Me.lblUSFIELD3)
        Me.tapUser.Controls.Add(Me.lblUSFIELD2)
        Me.tapUser.Controls.Add(Me.lblUSFIELD1)
        Me.tapUser.Controls.Add(Me.lblUSLastUpdatedAt)
        Me.tapUser.Controls.Add(Me.lblUSLastUpdatedBy)
        Me.tapUser.Controls.Add(Me.lblUSCreatedAt)
        Me.tapUser.Controls.Add(Me.lblUSCreatedBy)
        Me.tapUser.Controls.Add(Me.lblUSBackOfficeId)
        Me.tapUser.Controls.Add(Me.lblUSEmail)
        Me.tapUser.Controls.Add(Me.lblUSMobileNumber)
        Me.tapUser.Controls.Add(Me.lblUSLastName)
        Me.tapUser.Controls.Add(Me.lblLoginId)
        Me.tapUser.Controls.Add(Me.lblUSSalutation)
        Me.tapUser.Controls.Add(Me.lblUSTransactionPassword)
        Me.tapUser.Controls.Add(Me.lblUSMobilePassword)
        Me.tapUser.Controls.Add(Me.lblUSPassword)
        Me.tapUser.Controls.Add(Me.lblUSType)
        Me.tapUser.Controls.Add(Me.lblUSStatus)
        Me.tapUser.Controls.Add(Me.lblUSLOGINID)
        Me.tapUser.Controls.Add(Me.lblUSOWNERID)
        Me.tapUser.Controls.Add(Me.lblUSBrokerId)
        Me.tapUser.Controls.Add(Me.lblUSID)
        Me.tapUser.Controls.Add(Me.lblUSMiddleName)
        Me.tapUser.Controls.Add(Me.lblMandatory1)
        Me.tapUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapUser.Location = New System.Drawing.Point(4, 30)
        Me.tapUser.MyText = "User Info   "
        Me.tapUser.Name = "tapUser"
        Me.tapUser.ShowCloseButton = False
        Me.tapUser.Size = New System.Drawing.Size(1117, 518)
        Me.tapUser.TabIndex = 0
        Me.tapUser.Text = "User Info   "
        '
        'txtTrdCode
        '
        Me.txtTrdCode.BackColor = System.Drawing.Color.White
        Me.txtTrdCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrdCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTrdCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTrdCode.Location = New System.Drawing.Point(230, 64)
        Me.txtTrdCode.Name = "txtTrdCode"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
        Me.InitializeComponentPart8()
    End Sub
End Class
