Partial Public Class frmUser
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        '
        'txtADFIELD41
        '
        Me.txtADFIELD41.Location = New System.Drawing.Point(416, 384)
        Me.txtADFIELD41.Name = "txtADFIELD41"
        Me.txtADFIELD41.Size = New System.Drawing.Size(100, 20)
        Me.txtADFIELD41.TabIndex = 82
        Me.txtADFIELD41.Visible = False
        '
        'txtADCreatedBy1
        '
        Me.txtADCreatedBy1.BackColor = System.Drawing.Color.White
        Me.txtADCreatedBy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedBy1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCreatedBy1.Location = New System.Drawing.Point(104, 384)
        Me.txtADCreatedBy1.Name = "txtADCreatedBy1"
        Me.txtADCreatedBy1.Size = New System.Drawing.Size(100, 20)
        Me.txtADCreatedBy1.TabIndex = 81
        Me.txtADCreatedBy1.Visible = False
        '
        'txtADCreatedAt1
        '
        Me.txtADCreatedAt1.BackColor = System.Drawing.Color.White
        Me.txtADCreatedAt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedAt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedAt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCreatedAt1.Location = New System.Drawing.Point(208, 384)
        Me.txtADCreatedAt1.Name = "txtADCreatedAt1"
        Me.txtADCreatedAt1.Size = New System.Drawing.Size(100, 20)
        Me.txtADCreatedAt1.TabIndex = 80
        Me.txtADCreatedAt1.Visible = False
        '
        'txtADFIELD11
        '
        Me.txtADFIELD11.BackColor = System.Drawing.Color.White
        Me.txtADFIELD11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD11.Location = New System.Drawing.Point(104, 408)
        Me.txtADFIELD11.Name = "txtADFIELD11"
        Me.txtADFIELD11.Size = New System.Drawing.Size(100, 20)
        Me.txtADFIELD11.TabIndex = 79
        Me.txtADFIELD11.Visible = False
        '
        'txtADLastUpdatedAt1
        '
        Me.txtADLastUpdatedAt1.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdatedAt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdatedAt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdatedAt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLastUpdatedAt1.Location = New System.Drawing.Point(8, 408)
        Me.txtADLastUpdatedAt1.Name = "txtADLastUpdatedAt1"
        Me.txtADLastUpdatedAt1.Size = New System.Drawing.Size(100, 20)
        Me.txtADLastUpdatedAt1.TabIndex = 78
        Me.txtADLastUpdatedAt1.Visible = False
        '
        'txtADID1
        '
        Me.txtADID1.BackColor = System.Drawing.Color.White
        Me.txtADID1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADID1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADID1.Location = New System.Drawing.Point(8, 384)
        Me.txtADID1.Name = "txtADID1"
        Me.txtADID1.Size = New System.Drawing.Size(100, 20)
        Me.txtADID1.TabIndex = 77
        Me.txtADID1.Visible = False
        '
        'txtADFIELD31
        '
        Me.txtADFIELD31.BackColor = System.Drawing.Color.White
        Me.txtADFIELD31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD31.Location = New System.Drawing.Point(312, 408)
        Me.txtADFIELD31.Name = "txtADFIELD31"
        Me.txtADFIELD31.Size = New System.Drawing.Size(100, 20)
        Me.txtADFIELD31.TabIndex = 76
        Me.txtADFIELD31.Visible = False
        '
        'txtADFIELD21
        '
        Me.txtADFIELD21.BackColor = System.Drawing.Color.White
        Me.txtADFIELD21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD21.Location = New System.Drawing.Point(208, 408)
        Me.txtADFIELD21.Name = "txtADFIELD21"
        Me.txtADFIELD21.Size = New System.Drawing.Size(100, 20)
        Me.txtADFIELD21.TabIndex = 75
        Me.txtADFIELD21.Visible = False
        '
        'txtADLastUpdateBy1
        '
        Me.txtADLastUpdateBy1.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdateBy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdateBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdateBy1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLastUpdateBy1.Location = New System.Drawing.Point(312, 384)
        Me.txtADLastUpdateBy1.Name = "txtADLastUpdateBy1"
        Me.txtADLastUpdateBy1.Size = New System.Drawing.Size(100, 20)
        Me.txtADLastUpdateBy1.TabIndex = 74
        Me.txtADLastUpdateBy1.Visible = False
        '
        'txtADEmail1
        '
        Me.txtADEmail1.BackColor = System.Drawing.Color.White
        Me.txtADEmail1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEmail1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEmail1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADEmail1.Location = New System.Drawing.Point(102, 186)
        Me.txtADEmail1.Name = "txtADEmail1"
        Me.txtADEmail1.Size = New System.Drawing.Size(368, 20)
        Me.txtADEmail1.TabIndex = 12
        '
        'txtADFaxNumber1
        '
        Me.txtADFaxNumber1.BackColor = System.Drawing.Color.White
        Me.txtADFaxNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFaxNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFaxNumber1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFaxNumber1.Location = New System.Drawing.Point(326, 163)
        Me.txtADFaxNumber1.Name = "txtADFaxNumber1"
        Me.txtADFaxNumber1.Size = New System.Drawing.Size(144, 20)
        Me.txtADFaxNumber1.TabIndex = 11
        '
        'txtADPinCode1
        '
        Me.txtADPinCode1.BackColor = System.Drawing.Color.White
        Me.txtADPinCode1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPinCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPinCode1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADPinCode1.Location = New System.Drawing.Point(326, 141)
        Me.txtADPinCode1.Name = "txtADPinCode1"
        Me.txtADPinCode1.Size = New System.Drawing.Size(136, 20)
        Me.txtADPinCode1.TabIndex = 9
        '
        'txtADState1
        '
        Me.txtADState1.BackColor = System.Drawing.Color.White
        Me.txtADState1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADState1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADState1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADState1.Location = New System.Drawing.Point(326, 119)
        Me.txtADState1.Name = "txtADState1"
        Me.txtADState1.Size = New System.Drawing.Size(144, 20)
        Me.txtADState1.TabIndex = 7
        '
        'txtADLine31
        '
        Me.txtADLine31.BackColor = System.Drawing.Color.White
        Me.txtADLine31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLine31.Location = New System.Drawing.Point(102, 97)
        Me.txtADLine31.Name = "txtADLine31"
        Me.txtADLine31.Size = New System.Drawing.Size(368, 20)
        Me.txtADLine31.TabIndex = 5
        '
        'txtADLine11
        '
        Me.txtADLine11.BackColor = System.Drawing.Color.White
        Me.txtADLine11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLine11.Location = New System.Drawing.Point(102, 52)
        Me.txtADLine11.Name = "txtADLine11"
        Me.txtADLine11.Size = New System.Drawing.Size(368, 20)
        Me.txtADLine11.TabIndex = 3
        '
        'txtADEntityId1
        '
        Me.txtADEntityId1.BackColor = System.Drawing.Color.White
        Me.txtADEntityId1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEntityId1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEntityId1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADEntityId1.Location = New System.Drawing.Point(305, 7)
        Me.txtADEntityId1.Name = "txtADEntityId1"
        Me.txtADEntityId1.Size = New System.Drawing.Size(90, 20)
        Me.txtADEntityId1.TabIndex = 2
        '
        'txtADPhoneNumber1
        '
        Me.txtADPhoneNumber1.BackColor = System.Drawing.Color.White
        Me.txtADPhoneNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPhoneNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPhoneNumber1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADPhoneNumber1.Location = New System.Drawing.Point(102, 163)
        Me.txtADPhoneNumber1.Name = "txtADPhoneNumber1"
        Me.txtADPhoneNumber1.Size = New System.Drawing.Size(136, 20)
        Me.txtADPhoneNumber1.TabIndex = 10
        '
        'txtADCountry1
        '
        Me.txtADCountry1.BackColor = System.Drawing.Color.White
        Me.txtADCountry1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCountry1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCountry1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCountry1.Location = New System.Drawing.Point(102, 141)
        Me.txtADCountry1.Name = "txtADCountry1"
        Me.txtADCountry1.Size = New System.Drawing.Size(136, 20)
        Me.txtADCountry1.TabIndex = 8
        '
        'txtADCity1
        '
        Me.txtADCity1.BackColor = System.Drawing.Color.White
        Me.txtADCity1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCity1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCity1.Location = New System.Drawing.Point(102, 119)
        Me.txtADCity1.Name = "txtADCity1"
        Me.txtADCity1.Size = New System.Drawing.Size(136, 20)
        Me.txtADCity1.TabIndex = 6
        '
        'txtADLine21
        '
        Me.txtADLine21.BackColor = System.Drawing.Color.White
        Me.txtADLine21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLine21.Location = New System.Drawing.Point(102, 74)
        Me.txtADLine21.Name = "txtADLine21"
        Me.txtADLine21.Size = New System.Drawing.Size(368, 20)
        Me.txtADLine21.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(22, 186)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Email"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(256, 163)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "FaxNumber"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(256, 141)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "PinCode"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(256, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = False
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "State"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(22, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Line3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(22, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = False
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Line1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(22, 163)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "PhoneNumber"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(22, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Country"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(22, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 13)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = False
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "City"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(22, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = False
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "Line2"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(15, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "* User Type"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(232, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 13)
        Me.Label12.SkipBackColorOverride = False
        Me.Label12.SkipFontOverride = False
        Me.Label12.SkipForeColorOverride = False
        Me.Label12.TabIndex = 89
        Me.Label12.Text = "* Address Type"
        '
        'tapDealerCertificate
        '
        Me.tapDealerCertificate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapDealerCertificate.Controls.Add(Me.ctlListDealerCertificate)
        Me.tapDealerCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapDealerCertificate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapDealerCertificate.Location = New System.Drawing.Point(4, 30)
        Me.tapDealerCertificate.MyText = "Dealer Certificate   "
        Me.tapDealerCertificate.Name = "tapDealerCertificate"
        Me.tapDealerCertificate.ShowCloseButton = False
        Me.tapDealerCertificate.Size = New System.Drawing.Size(192, 66)
        Me.tapDealerCertificate.TabIndex = 10
        Me.tapDealerCertificate.Text = "Dealer Certificate   "
        '
        'ctlListDealerCertificate
        '
        Me.ctlListDealerCertificate.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListDealerCertificate.BackOfficeId = Nothing
        Me.ctlListDealerCertificate.CalledForm = Nothing
        Me.ctlListDealerCertificate.DealerCertificate = Nothing
        Me.ctlListDealerCertificate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListDealerCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListDealerCertificate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlListDealerCertificate.IsMdiChild = False
        Me.ctlListDealerCertificate.Location = New System.Drawing.Point(0, 0)
        Me.ctlListDealerCertificate.LoginId = Nothing
        Me.ctlListDealerCertificate.MakeSearchPnlDockable = True
        Me.ctlListDealerCertificate.Name = "ctlListDealerCertificate"
        Me.ctlListDealerCertificate.ProfileId = Nothing
        Me.ctlListDealerCertificate.ProfileName = Nothing
        Me.ctlListDealerCertificate.ProfileVisible = False
        Me.ctlListDealerCertificate.ShowDealerCertificate = False
        Me.ctlListDealerCertificate.Size = New System.Drawing.Size(190, 64)
        Me.ctlListDealerCertificate.SkipOverride = False
        Me.ctlListDealerCertificate.TabIndex = 0
        Me.ctlListDealerCertificate.UseAcceptButton = False
        Me.ctlListDealerCertificate.UseCancelButton = False
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabUserDetails)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(1125, 552)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 4
        '
        'frmUser
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1370, 574)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlUserSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = False
        Me.MinimumSize = New System.Drawing.Size(940, 543)
        Me.MyText = "User Details"
        Me.Name = "frmUser"
        Me.Text = "User Details"
        Me.Controls.SetChildIndex(Me.pnlUserSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.pnlUserSearch.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.CmpGroupBox1.PerformLayout()
        Me.tabUserDetails.ResumeLayout(False)
        Me.tapUser.ResumeLayout(False)
        Me.tapUser.PerformLayout()
        Me.grpUSFlags.ResumeLayout(False)
        Me.grpUSFlags.PerformLayout()
        Me.grpDepPref.ResumeLayout(False)
        Me.grpDepPref.PerformLayout()
        Me.pnlDelDepositPreferences.ResumeLayout(False)
        Me.pnlDelDepositPreferences.PerformLayout()
        Me.grpDeliveryMultipleDepFlags.ResumeLayout(False)
        Me.pnlDepositPreferences.ResumeLayout(False)
        Me.pnlDepositPreferences.PerformLayout()
        Me.grpMultipleDepFlags.ResumeLayout(False)
        Me.grpder.ResumeLayout(False)
        Me.grpEquity.ResumeLayout(False)
        Me.tapContractMargin.ResumeLayout(False)
        Me.tapMarkToMarket.ResumeLayout(False)
        Me.tapTradingRights.ResumeLayout(False)
        Me.tapCPCode.ResumeLayout(False)
        Me.tapCPCode.PerformLayout()
        Me.tapAddress.ResumeLayout(False)
        Me.tapAddress.PerformLayout()
        Me.tapRightsLimits.ResumeLayout(False)
        Me.tapUserProfiles.ResumeLayout(False)
        Me.tapUserConfiguration.ResumeLayout(False)
        Me.tapAddress1.ResumeLayout(False)
        Me.tapAddress1.PerformLayout()
        Me.tapDealerCertificate.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
