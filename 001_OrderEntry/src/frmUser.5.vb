Partial Public Class frmUser
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        '
        'txtUSBrokerId
        '
        Me.txtUSBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBrokerId.Location = New System.Drawing.Point(160, 472)
        Me.txtUSBrokerId.Name = "txtUSBrokerId"
        Me.txtUSBrokerId.Size = New System.Drawing.Size(100, 20)
        Me.txtUSBrokerId.TabIndex = 82
        Me.txtUSBrokerId.Visible = False
        '
        'txtUSID
        '
        Me.txtUSID.BackColor = System.Drawing.Color.White
        Me.txtUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSID.Location = New System.Drawing.Point(160, 448)
        Me.txtUSID.Name = "txtUSID"
        Me.txtUSID.Size = New System.Drawing.Size(100, 20)
        Me.txtUSID.TabIndex = 81
        Me.txtUSID.Visible = False
        '
        'lblUSROWSTATE
        '
        Me.lblUSROWSTATE.AutoSize = True
        Me.lblUSROWSTATE.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSROWSTATE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSROWSTATE.Location = New System.Drawing.Point(280, 472)
        Me.lblUSROWSTATE.Name = "lblUSROWSTATE"
        Me.lblUSROWSTATE.Size = New System.Drawing.Size(69, 13)
        Me.lblUSROWSTATE.SkipBackColorOverride = False
        Me.lblUSROWSTATE.SkipFontOverride = False
        Me.lblUSROWSTATE.SkipForeColorOverride = False
        Me.lblUSROWSTATE.TabIndex = 80
        Me.lblUSROWSTATE.Text = "ROWSTATE"
        Me.lblUSROWSTATE.Visible = False
        '
        'lblUSFIELD3
        '
        Me.lblUSFIELD3.AutoSize = True
        Me.lblUSFIELD3.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSFIELD3.Location = New System.Drawing.Point(8, 376)
        Me.lblUSFIELD3.Name = "lblUSFIELD3"
        Me.lblUSFIELD3.Size = New System.Drawing.Size(121, 13)
        Me.lblUSFIELD3.SkipBackColorOverride = False
        Me.lblUSFIELD3.SkipFontOverride = False
        Me.lblUSFIELD3.SkipForeColorOverride = False
        Me.lblUSFIELD3.TabIndex = 78
        Me.lblUSFIELD3.Text = "Client Code for ProOrder"
        Me.lblUSFIELD3.Visible = False
        '
        'lblUSFIELD2
        '
        Me.lblUSFIELD2.AutoSize = True
        Me.lblUSFIELD2.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSFIELD2.Location = New System.Drawing.Point(280, 472)
        Me.lblUSFIELD2.Name = "lblUSFIELD2"
        Me.lblUSFIELD2.Size = New System.Drawing.Size(43, 13)
        Me.lblUSFIELD2.SkipBackColorOverride = False
        Me.lblUSFIELD2.SkipFontOverride = False
        Me.lblUSFIELD2.SkipForeColorOverride = False
        Me.lblUSFIELD2.TabIndex = 77
        Me.lblUSFIELD2.Text = "FIELD2"
        Me.lblUSFIELD2.Visible = False
        '
        'lblUSFIELD1
        '
        Me.lblUSFIELD1.AutoSize = True
        Me.lblUSFIELD1.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSFIELD1.Location = New System.Drawing.Point(280, 448)
        Me.lblUSFIELD1.Name = "lblUSFIELD1"
        Me.lblUSFIELD1.Size = New System.Drawing.Size(43, 13)
        Me.lblUSFIELD1.SkipBackColorOverride = False
        Me.lblUSFIELD1.SkipFontOverride = False
        Me.lblUSFIELD1.SkipForeColorOverride = False
        Me.lblUSFIELD1.TabIndex = 76
        Me.lblUSFIELD1.Text = "FIELD1"
        Me.lblUSFIELD1.Visible = False
        '
        'lblUSLastUpdatedAt
        '
        Me.lblUSLastUpdatedAt.AutoSize = True
        Me.lblUSLastUpdatedAt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSLastUpdatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSLastUpdatedAt.Location = New System.Drawing.Point(280, 480)
        Me.lblUSLastUpdatedAt.Name = "lblUSLastUpdatedAt"
        Me.lblUSLastUpdatedAt.Size = New System.Drawing.Size(78, 13)
        Me.lblUSLastUpdatedAt.SkipBackColorOverride = False
        Me.lblUSLastUpdatedAt.SkipFontOverride = False
        Me.lblUSLastUpdatedAt.SkipForeColorOverride = False
        Me.lblUSLastUpdatedAt.TabIndex = 75
        Me.lblUSLastUpdatedAt.Text = "LastUpdatedAt"
        Me.lblUSLastUpdatedAt.Visible = False
        '
        'lblUSLastUpdatedBy
        '
        Me.lblUSLastUpdatedBy.AutoSize = True
        Me.lblUSLastUpdatedBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSLastUpdatedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSLastUpdatedBy.Location = New System.Drawing.Point(32, 488)
        Me.lblUSLastUpdatedBy.Name = "lblUSLastUpdatedBy"
        Me.lblUSLastUpdatedBy.Size = New System.Drawing.Size(80, 13)
        Me.lblUSLastUpdatedBy.SkipBackColorOverride = False
        Me.lblUSLastUpdatedBy.SkipFontOverride = False
        Me.lblUSLastUpdatedBy.SkipForeColorOverride = False
        Me.lblUSLastUpdatedBy.TabIndex = 74
        Me.lblUSLastUpdatedBy.Text = "LastUpdatedBy"
        Me.lblUSLastUpdatedBy.Visible = False
        '
        'lblUSCreatedAt
        '
        Me.lblUSCreatedAt.AutoSize = True
        Me.lblUSCreatedAt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSCreatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSCreatedAt.Location = New System.Drawing.Point(32, 464)
        Me.lblUSCreatedAt.Name = "lblUSCreatedAt"
        Me.lblUSCreatedAt.Size = New System.Drawing.Size(54, 13)
        Me.lblUSCreatedAt.SkipBackColorOverride = False
        Me.lblUSCreatedAt.SkipFontOverride = False
        Me.lblUSCreatedAt.SkipForeColorOverride = False
        Me.lblUSCreatedAt.TabIndex = 73
        Me.lblUSCreatedAt.Text = "CreatedAt"
        Me.lblUSCreatedAt.Visible = False
        '
        'lblUSCreatedBy
        '
        Me.lblUSCreatedBy.AutoSize = True
        Me.lblUSCreatedBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSCreatedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSCreatedBy.Location = New System.Drawing.Point(32, 481)
        Me.lblUSCreatedBy.Name = "lblUSCreatedBy"
        Me.lblUSCreatedBy.Size = New System.Drawing.Size(56, 13)
        Me.lblUSCreatedBy.SkipBackColorOverride = False
        Me.lblUSCreatedBy.SkipFontOverride = False
        Me.lblUSCreatedBy.SkipForeColorOverride = False
        Me.lblUSCreatedBy.TabIndex = 72
        Me.lblUSCreatedBy.Text = "CreatedBy"
        Me.lblUSCreatedBy.Visible = False
        '
        'lblUSBackOfficeId
        '
        Me.lblUSBackOfficeId.AutoSize = True
        Me.lblUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSBackOfficeId.Location = New System.Drawing.Point(8, 400)
        Me.lblUSBackOfficeId.Name = "lblUSBackOfficeId"
        Me.lblUSBackOfficeId.Size = New System.Drawing.Size(76, 13)
        Me.lblUSBackOfficeId.SkipBackColorOverride = False
        Me.lblUSBackOfficeId.SkipFontOverride = False
        Me.lblUSBackOfficeId.SkipForeColorOverride = False
        Me.lblUSBackOfficeId.TabIndex = 71
        Me.lblUSBackOfficeId.Text = "* BackOfficeId"
        Me.lblUSBackOfficeId.Visible = False
        '
        'lblUSEmail
        '
        Me.lblUSEmail.AutoSize = True
        Me.lblUSEmail.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSEmail.Location = New System.Drawing.Point(8, 304)
        Me.lblUSEmail.Name = "lblUSEmail"
        Me.lblUSEmail.Size = New System.Drawing.Size(38, 13)
        Me.lblUSEmail.SkipBackColorOverride = False
        Me.lblUSEmail.SkipFontOverride = False
        Me.lblUSEmail.SkipForeColorOverride = False
        Me.lblUSEmail.TabIndex = 70
        Me.lblUSEmail.Text = "  Email"
        '
        'lblUSMobileNumber
        '
        Me.lblUSMobileNumber.AutoSize = True
        Me.lblUSMobileNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSMobileNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSMobileNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSMobileNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSMobileNumber.Location = New System.Drawing.Point(8, 280)
        Me.lblUSMobileNumber.Name = "lblUSMobileNumber"
        Me.lblUSMobileNumber.Size = New System.Drawing.Size(81, 13)
        Me.lblUSMobileNumber.SkipBackColorOverride = False
        Me.lblUSMobileNumber.SkipFontOverride = False
        Me.lblUSMobileNumber.SkipForeColorOverride = False
        Me.lblUSMobileNumber.TabIndex = 69
        Me.lblUSMobileNumber.Text = "  MobileNumber"
        '
        'lblUSLastName
        '
        Me.lblUSLastName.AutoSize = True
        Me.lblUSLastName.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSLastName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSLastName.Location = New System.Drawing.Point(8, 256)
        Me.lblUSLastName.Name = "lblUSLastName"
        Me.lblUSLastName.Size = New System.Drawing.Size(61, 13)
        Me.lblUSLastName.SkipBackColorOverride = False
        Me.lblUSLastName.SkipFontOverride = False
        Me.lblUSLastName.SkipForeColorOverride = False
        Me.lblUSLastName.TabIndex = 68
        Me.lblUSLastName.Text = "  LastName"
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(8, 208)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(61, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 67
        Me.lblLoginId.Text = "* FirstName"
        '
        'lblUSSalutation
        '
        Me.lblUSSalutation.AutoSize = True
        Me.lblUSSalutation.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSSalutation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSSalutation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSSalutation.Location = New System.Drawing.Point(8, 328)
        Me.lblUSSalutation.Name = "lblUSSalutation"
        Me.lblUSSalutation.Size = New System.Drawing.Size(60, 13)
        Me.lblUSSalutation.SkipBackColorOverride = False
        Me.lblUSSalutation.SkipFontOverride = False
        Me.lblUSSalutation.SkipForeColorOverride = False
        Me.lblUSSalutation.TabIndex = 66
        Me.lblUSSalutation.Text = "  Salutation"
        '
        'lblUSTransactionPassword
        '
        Me.lblUSTransactionPassword.AutoSize = True
        Me.lblUSTransactionPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSTransactionPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSTransactionPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSTransactionPassword.Location = New System.Drawing.Point(8, 184)
        Me.lblUSTransactionPassword.Name = "lblUSTransactionPassword"
        Me.lblUSTransactionPassword.Size = New System.Drawing.Size(99, 13)
        Me.lblUSTransactionPassword.SkipBackColorOverride = False
        Me.lblUSTransactionPassword.SkipFontOverride = False
        Me.lblUSTransactionPassword.SkipForeColorOverride = False
        Me.lblUSTransactionPassword.TabIndex = 64
        Me.lblUSTransactionPassword.Text = "* Transaction Pswd"
        '
        'lblUSMobilePassword
        '
        Me.lblUSMobilePassword.AutoSize = True
        Me.lblUSMobilePassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSMobilePassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSMobilePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSMobilePassword.Location = New System.Drawing.Point(8, 160)
        Me.lblUSMobilePassword.Name = "lblUSMobilePassword"
        Me.lblUSMobilePassword.Size = New System.Drawing.Size(91, 13)
        Me.lblUSMobilePassword.SkipBackColorOverride = False
        Me.lblUSMobilePassword.SkipFontOverride = False
        Me.lblUSMobilePassword.SkipForeColorOverride = False
        Me.lblUSMobilePassword.TabIndex = 63
        Me.lblUSMobilePassword.Text = "* MobilePassword"
        '
        'lblUSPassword
        '
        Me.lblUSPassword.AutoSize = True
        Me.lblUSPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSPassword.Location = New System.Drawing.Point(8, 136)
        Me.lblUSPassword.Name = "lblUSPassword"
        Me.lblUSPassword.Size = New System.Drawing.Size(60, 13)
        Me.lblUSPassword.SkipBackColorOverride = False
        Me.lblUSPassword.SkipFontOverride = False
        Me.lblUSPassword.SkipForeColorOverride = False
        Me.lblUSPassword.TabIndex = 62
        Me.lblUSPassword.Text = "* Password"
        '
        'lblUSType
        '
        Me.lblUSType.AutoSize = True
        Me.lblUSType.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSType.Location = New System.Drawing.Point(8, 112)
        Me.lblUSType.Name = "lblUSType"
        Me.lblUSType.Size = New System.Drawing.Size(38, 13)
        Me.lblUSType.SkipBackColorOverride = False
        Me.lblUSType.SkipFontOverride = False
        Me.lblUSType.SkipForeColorOverride = False
        Me.lblUSType.TabIndex = 61
        Me.lblUSType.Text = "* Type"
        '
        'lblUSStatus
        '
        Me.lblUSStatus.AutoSize = True
        Me.lblUSStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSStatus.Location = New System.Drawing.Point(8, 88)
        Me.lblUSStatus.Name = "lblUSStatus"
        Me.lblUSStatus.Size = New System.Drawing.Size(44, 13)
        Me.lblUSStatus.SkipBackColorOverride = False
        Me.lblUSStatus.SkipFontOverride = False
        Me.lblUSStatus.SkipForeColorOverride = False
        Me.lblUSStatus.TabIndex = 60
        Me.lblUSStatus.Text = "* Status"
        '
        'lblUSLOGINID
        '
        Me.lblUSLOGINID.AutoSize = True
        Me.lblUSLOGINID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSLOGINID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSLOGINID.Location = New System.Drawing.Point(8, 64)
        Me.lblUSLOGINID.Name = "lblUSLOGINID"
        Me.lblUSLOGINID.Size = New System.Drawing.Size(74, 13)
        Me.lblUSLOGINID.SkipBackColorOverride = False
        Me.lblUSLOGINID.SkipFontOverride = False
        Me.lblUSLOGINID.SkipForeColorOverride = False
        Me.lblUSLOGINID.TabIndex = 59
        Me.lblUSLOGINID.Text = "* User LoginId"
        '
        'lblUSOWNERID
        '
        Me.lblUSOWNERID.AutoSize = True
        Me.lblUSOWNERID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSOWNERID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSOWNERID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSOWNERID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSOWNERID.Location = New System.Drawing.Point(8, 16)
        Me.lblUSOWNERID.Name = "lblUSOWNERID"
        Me.lblUSOWNERID.Size = New System.Drawing.Size(57, 13)
        Me.lblUSOWNERID.SkipBackColorOverride = False
        Me.lblUSOWNERID.SkipFontOverride = False
        Me.lblUSOWNERID.SkipForeColorOverride = False
        Me.lblUSOWNERID.TabIndex = 58
        Me.lblUSOWNERID.Text = "* Owner Id"
        Me.lblUSOWNERID.Visible = False
        '
        'lblUSBrokerId
        '
        Me.lblUSBrokerId.AutoSize = True
        Me.lblUSBrokerId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSBrokerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSBrokerId.Location = New System.Drawing.Point(32, 480)
        Me.lblUSBrokerId.Name = "lblUSBrokerId"
        Me.lblUSBrokerId.Size = New System.Drawing.Size(47, 13)
        Me.lblUSBrokerId.SkipBackColorOverride = False
        Me.lblUSBrokerId.SkipFontOverride = False
        Me.lblUSBrokerId.SkipForeColorOverride = False
        Me.lblUSBrokerId.TabIndex = 57
        Me.lblUSBrokerId.Text = "BrokerId"
        Me.lblUSBrokerId.Visible = False
        '
        'lblUSID
        '
        Me.lblUSID.AutoSize = True
        Me.lblUSID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSID.Location = New System.Drawing.Point(32, 456)
        Me.lblUSID.Name = "lblUSID"
        Me.lblUSID.Size = New System.Drawing.Size(18, 13)
        Me.lblUSID.SkipBackColorOverride = False
        Me.lblUSID.SkipFontOverride = False
        Me.lblUSID.SkipForeColorOverride = False
        Me.lblUSID.TabIndex = 56
        Me.lblUSID.Text = "ID"
        Me.lblUSID.Visible = False
        '
        'lblUSMiddleName
        '
        Me.lblUSMiddleName.AutoSize = True
        Me.lblUSMiddleName.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSMiddleName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSMiddleName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSMiddleName.Location = New System.Drawing.Point(8, 232)
        Me.lblUSMiddleName.Name = "lblUSMiddleName"
        Me.lblUSMiddleName.Size = New System.Drawing.Size(72, 13)
        Me.lblUSMiddleName.SkipBackColorOverride = False
        Me.lblUSMiddleName.SkipFontOverride = False
        Me.lblUSMiddleName.SkipForeColorOverride = False
        Me.lblUSMiddleName.TabIndex = 55
        Me.lblUSMiddleName.Text = "  MiddleName"
        '
        'lblMandatory1
        '
        Me.lblMandatory1.AutoSize = True
        Me.lblMandatory1.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory1.Location = New System.Drawing.Point(8, 432)
        Me.lblMandatory1.Name = "lblMandatory1"
        Me.lblMandatory1.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory1.SkipBackColorOverride = False
        Me.lblMandatory1.SkipFontOverride = False
        Me.lblMandatory1.SkipForeColorOverride = False
        Me.lblMandatory1.TabIndex = 117
        Me.lblMandatory1.Text = "* Represents Mandatory Fields"
        '
        'tapContractMargin
        '
        Me.tapContractMargin.BackColor = System.Drawing.SystemColors.Control
        Me.tapContractMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapContractMargin.Controls.Add(Me.ctlListContractMargin)
        Me.tapContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapContractMargin.Location = New System.Drawing.Point(4, 30)
        Me.tapContractMargin.MyText = "Contract Margin   "
        Me.tapContractMargin.Name = "tapContractMargin"
        Me.tapContractMargin.ShowCloseButton = False
        Me.tapContractMargin.Size = New System.Drawing.Size(192, 66)
        Me.tapContractMargin.TabIndex = 3
        Me.tapContractMargin.Text = "Contract Margin   "
        '
        'ctlListContractMargin
        '
        Me.ctlListContractMargin.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListContractMargin.BackofficeId = Nothing
        Me.ctlListContractMargin.CalledForm = Nothing
        Me.ctlListContractMargin.ContractMargin = Nothing
        Me.ctlListContractMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListContractMargin.IsMdiChild = False
        Me.ctlListContractMargin.Location = New System.Drawing.Point(0, 0)
        Me.ctlListContractMargin.LoginId = Nothing
        Me.ctlListContractMargin.MakeSearchPnlDockable = True
        Me.ctlListContractMargin.Name = "ctlListContractMargin"
        Me.ctlListContractMargin.ProfileId = Nothing
        Me.ctlListContractMargin.ProfileName = Nothing
        Me.ctlListContractMargin.ProfileVisible = False
        Me.ctlListContractMargin.ShowContractMargin = False
        Me.ctlListContractMargin.Size = New System.Drawing.Size(190, 64)
        Me.ctlListContractMargin.SkipOverride = False
        Me.ctlListContractMargin.TabIndex = 0
        Me.ctlListContractMargin.UseAcceptButton = False
        Me.ctlListContractMargin.UseCancelButton = False
        '
        'tapMarkToMarket
        '
        Me.tapMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.tapMarkToMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapMarkToMarket.Controls.Add(Me.ctlListMarkToMarket)
        Me.tapMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapMarkToMarket.Location = New System.Drawing.Point(4, 30)
        Me.tapMarkToMarket.MyText = "Mark To Market   "
        Me.tapMarkToMarket.Name = "tapMarkToMarket"
        Me.tapMarkToMarket.ShowCloseButton = False
        Me.tapMarkToMarket.Size = New System.Drawing.Size(192, 66)
        Me.tapMarkToMarket.TabIndex = 6
        Me.tapMarkToMarket.Text = "Mark To Market   "
        '
        'ctlListMarkToMarket
        '
        Me.ctlListMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListMarkToMarket.BackofficeId = Nothing
        Me.ctlListMarkToMarket.CalledForm = Nothing
        Me.ctlListMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListMarkToMarket.IsMdiChild = False
        Me.ctlListMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.ctlListMarkToMarket.LoginId = Nothing
        Me.ctlListMarkToMarket.MarkToMarket = Nothing
        Me.ctlListMarkToMarket.Name = "ctlListMarkToMarket"
        Me.ctlListMarkToMarket.ProfileId = Nothing
        Me.ctlListMarkToMarket.ProfileName = Nothing
        Me.ctlListMarkToMarket.ProfileVisible = False
        Me.ctlListMarkToMarket.ShowMarkToMarket = False
        Me.ctlListMarkToMarket.Size = New System.Drawing.Size(190, 64)
        Me.ctlListMarkToMarket.SkipOverride = False
        Me.ctlListMarkToMarket.TabIndex = 0
        Me.ctlListMarkToMarket.UseAcceptButton = False
        Me.ctlListMarkToMarket.UseCancelButton = False
        '
        'tapTradingRights
        '
        Me.tapTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.tapTradingRights.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapTradingRights.Controls.Add(Me.ctlListTradingRights)
        Me.tapTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapTradingRights.Location = New System.Drawing.Point(4, 30)
        Me.tapTradingRights.MyText = "Trading Rights   "
        Me.tapTradingRights.Name = "tapTradingRights"
        Me.tapTradingRights.ShowCloseButton = False
        Me.tapTradingRights.Size = New System.Drawing.Size(192, 66)
        Me.tapTradingRights.TabIndex = 4
        Me.tapTradingRights.Text = "Trading Rights   "
        '
        'ctlListTradingRights
        '
        Me.ctlListTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListTradingRights.BackOfficeId = Nothing
        Me.ctlListTradingRights.CalledForm = Nothing
        Me.ctlListTradingRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListTradingRights.IsMdiChild = False
        Me.ctlListTradingRights.Location = New System.Drawing.Point(0, 0)
        Me.ctlListTradingRights.LoginId = Nothing
        Me.ctlListTradingRights.MakeSearchPnlDockable = True
        Me.ctlListTradingRights.Name = "ctlListTradingRights"
        Me.ctlListTradingRights.ProfileId = Nothing
        Me.ctlListTradingRights.ProfileName = Nothing
        Me.ctlListTradingRights.ProfileVisible = False
        Me.ctlListTradingRights.ShowTradingRights = False
        Me.ctlListTradingRights.Size = New System.Drawing.Size(190, 64)
        Me.ctlListTradingRights.SkipOverride = False
        Me.ctlListTradingRights.TabIndex = 0
        Me.ctlListTradingRights.TradingRights = Nothing
        Me.ctlListTradingRights.UseAcceptButton = False
        Me.ctlListTradingRights.UseCancelButton = False
        '
        'tapCPCode
        '
        Me.tapCPCode.BackColor = System.Drawing.SystemColors.Control
        Me.tapCPCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapCPCode.Controls.Add(Me.ctlCPCode)
        Me.tapCPCode.Controls.Add(Me.lblNonInstCLient)
        Me.tapCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapCPCode.Location = New System.Drawing.Point(4, 30)
        Me.tapCPCode.MyText = "CP Code Mapping   "
        Me.tapCPCode.Name = "tapCPCode"
        Me.tapCPCode.ShowCloseButton = False
        Me.tapCPCode.Size = New System.Drawing.Size(192, 66)
        Me.tapCPCode.TabIndex = 9
        Me.tapCPCode.Text = "CP Code Mapping   "
        '
        'ctlCPCode
        '
        Me.ctlCPCode.AutoScroll = True
        Me.ctlCPCode.BackColor = System.Drawing.SystemColors.Control
        Me.ctlCPCode.CallingForm = Nothing
        Me.ctlCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlCPCode.IsINSTClient = False
        Me.ctlCPCode.IsMdiChild = False
        Me.ctlCPCode.IsNotCalledFromTab = False
        Me.ctlCPCode.Location = New System.Drawing.Point(-1, -1)
        Me.ctlCPCode.Name = "ctlCPCode"
        Me.ctlCPCode.Size = New System.Drawing.Size(1150, 518)
        Me.ctlCPCode.SkipOverride = False
        Me.ctlCPCode.strUSLoginID = Nothing
        Me.ctlCPCode.TabIndex = 0
        '
        'tapAddress
        '
        Me.tapAddress.AutoScroll = True
        Me.tapAddress.BackColor = System.Drawing.SystemColors.Control
        Me.tapAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapAddress.Controls.Add(Me.lblMandatory3)
        Me.tapAddress.Controls.Add(Me.btnCloseAddress1)
        Me.tapAddress.Controls.Add(Me.btnCancelUserAddress)
        Me.tapAddress.Controls.Add(Me.txtADROWSTATE)
        Me.tapAddress.Controls.Add(Me.cboADEntityType)
        Me.tapAddress.Controls.Add(Me.cboADType)
        Me.tapAddress.Controls.Add(Me.btnSaveAddress)
        Me.tapAddress.Controls.Add(Me.btnEditAddress)
        Me.tapAddress.Controls.Add(Me.btnAddAddress)
        Me.tapAddress.Controls.Add(Me.txtADFIELD4)
        Me.tapAddress.Controls.Add(Me.txtADCreatedBy)
        Me.tapAddress.Controls.Add(Me.txtADCreatedAt)
        Me.tapAddress.Controls.Add(Me.txtADFIELD1)
        Me.tapAddress.Controls.Add(Me.txtADLastUpdatedAt)
        Me.tapAddress.Controls.Add(Me.txtADID)
        Me.tapAddress.Controls.Add(Me.txtADFIELD3)
        Me.tapAddress.Controls.Add(Me.txtADFIELD2)
        Me.tapAddress.Controls.Add(Me.txtADLastUpdateBy)
        Me.tapAddress.Controls.Add(Me.txtADEmail)
        Me.tapAddress.Controls.Add(Me.txtADFaxNumber)
        Me.tapAddress.Controls.Add(Me.txtADPinCode)
        Me.tapAddress.Controls.Add(Me.txtADState)
        Me.tapAddress.Controls.Add(Me.txtADLine3)
        Me.tapAddress.Controls.Add(Me.txtADLine1)
        Me.tapAddress.Controls.Add(Me.txtADEntityId)
        Me.tapAddress.Controls.Add(Me.txtADPhoneNumber)
        Me.tapAddress.Controls.Add(Me.txtADCountry)
        Me.tapAddress.Controls.Add(Me.txtADCity)
        Me.tapAddress.Controls.Add(Me.txtADLine2)
        Me.tapAddress.Controls.Add(Me.lblADEmail)
        Me.tapAddress.Controls.Add(Me.lblADFaxNumber)
        Me.tapAddress.Controls.Add(Me.lblADPinCode)
        Me.tapAddress.Controls.Add(Me.lblADState)
        Me.tapAddress.Controls.Add(Me.lblADLine3)
        Me.tapAddress.Controls.Add(Me.lblADLine1)
        Me.tapAddress.Controls.Add(Me.lblADEntityId)
        Me.tapAddress.Controls.Add(Me.lblADPhoneNumber)
        Me.tapAddress.Controls.Add(Me.lblADCountry)
        Me.tapAddress.Controls.Add(Me.lblADCity)
        Me.tapAddress.Controls.Add(Me.lblADLine2)
        Me.tapAddress.Controls.Add(Me.lblADEntityType)
        Me.tapAddress.Controls.Add(Me.lblADType)
        Me.tapAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapAddress.Location = New System.Drawing.Point(4, 30)
        Me.tapAddress.MyText = "Res Address   "
        Me.tapAddress.Name = "tapAddress"
        Me.tapAddress.ShowCloseButton = False
        Me.tapAddress.Size = New System.Drawing.Size(192, 66)
        Me.tapAddress.TabIndex = 1
        Me.tapAddress.Text = "Res Address   "
        '
        'lblMandatory3
        '
        Me.lblMandatory3.AutoSize = True
        Me.lblMandatory3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory3.Location = New System.Drawing.Point(16, 245)
        Me.lblMandatory3.Name = "lblMandatory3"
        Me.lblMandatory3.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory3.SkipBackColorOverride = False
        Me.lblMandatory3.SkipFontOverride = False
        Me.lblMandatory3.SkipForeColorOverride = False
        Me.lblMandatory3.TabIndex = 119
        Me.lblMandatory3.Text = "* Represents Mandatory Fields"
        '
        'btnCloseAddress1
        '
        Me.btnCloseAddress1.ChangeBackGroundImageAtRunTime = False
        Me.btnCloseAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCloseAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCloseAddress1.Location = New System.Drawing.Point(448, 215)
        Me.btnCloseAddress1.Name = "btnCloseAddress1"
        Me.btnCloseAddress1.OverrideForeColor = False
        Me.btnCloseAddress1.Size = New System.Drawing.Size(60, 24)
        Me.btnCloseAddress1.TabIndex = 52
        Me.btnCloseAddress1.Text = "&Close"
        '
        'btnCancelUserAddress
        '
        Me.btnCancelUserAddress.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelUserAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserAddress.Location = New System.Drawing.Point(386, 215)
        Me.btnCancelUserAddress.Name = "btnCancelUserAddress"
        Me.btnCancelUserAddress.OverrideForeColor = False
        Me.btnCancelUserAddress.Size = New System.Drawing.Size(60, 24)
        Me.btnCancelUserAddress.TabIndex = 16
        Me.btnCancelUserAddress.Text = "&Cancel"
        '
        'txtADROWSTATE
        '
        Me.txtADROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtADROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADROWSTATE.Location = New System.Drawing.Point(416, 352)
        Me.txtADROWSTATE.Name = "txtADROWSTATE"
        Me.txtADROWSTATE.Size = New System.Drawing.Size(100, 20)
        Me.txtADROWSTATE.TabIndex = 51
        Me.txtADROWSTATE.Visible = False
        '
        'cboADEntityType
        '
        Me.cboADEntityType.BackColor = System.Drawing.Color.White
        Me.cboADEntityType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboADEntityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboADEntityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADEntityType.ForeColor = System.Drawing.Color.Black
        Me.cboADEntityType.IS_ReadOnly = False
        Me.cboADEntityType.Items.AddRange(New Object() {"User", "Employee"})
        Me.cboADEntityType.Location = New System.Drawing.Point(96, 30)
        Me.cboADEntityType.Name = "cboADEntityType"
        Me.cboADEntityType.Size = New System.Drawing.Size(136, 21)
        Me.cboADEntityType.TabIndex = 2
        '
        'cboADType
        '
        Me.cboADType.BackColor = System.Drawing.Color.White
        Me.cboADType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboADType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboADType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADType.ForeColor = System.Drawing.Color.Black
        Me.cboADType.IS_ReadOnly = False
        Me.cboADType.Items.AddRange(New Object() {"Residence", "Office", "Permanent", "Communication"})
        Me.cboADType.Location = New System.Drawing.Point(96, 7)
        Me.cboADType.Name = "cboADType"
        Me.cboADType.Size = New System.Drawing.Size(136, 21)
        Me.cboADType.TabIndex = 0
        '
        'btnSaveAddress
        '
        Me.btnSaveAddress.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveAddress.Location = New System.Drawing.Point(324, 215)
        Me.btnSaveAddress.Name = "btnSaveAddress"
        Me.btnSaveAddress.OverrideForeColor = False
        Me.btnSaveAddress.Size = New System.Drawing.Size(60, 24)
        Me.btnSaveAddress.TabIndex = 15
        Me.btnSaveAddress.Text = "&Save"
        '
        'btnEditAddress
        '
        Me.btnEditAddress.ChangeBackGroundImageAtRunTime = False
        Me.btnEditAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditAddress.Location = New System.Drawing.Point(262, 215)
        Me.btnEditAddress.Name = "btnEditAddress"
        Me.btnEditAddress.OverrideForeColor = False
        Me.btnEditAddress.Size = New System.Drawing.Size(60, 24)
        Me.btnEditAddress.TabIndex = 14
        Me.btnEditAddress.Text = "&Edit"
        '
        'btnAddAddress
        '
        Me.btnAddAddress.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAddress.Location = New System.Drawing.Point(200, 215)
        Me.btnAddAddress.Name = "btnAddAddress"
        Me.btnAddAddress.OverrideForeColor = False
        Me.btnAddAddress.Size = New System.Drawing.Size(60, 24)
        Me.btnAddAddress.TabIndex = 13
        Me.btnAddAddress.Text = "&Add"
        '
        'txtADFIELD4
        '
        Me.txtADFIELD4.BackColor = System.Drawing.Color.White
        Me.txtADFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD4.Location = New System.Drawing.Point(416, 328)
        Me.txtADFIELD4.Name = "txtADFIELD4"
        Me.txtADFIELD4.Size = New System.Drawing.Size(100, 20)
    End Sub

End Class
