Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    Private Sub InitializeComponentPart4()
        Me.chkFixAddScripWindow.Size = New System.Drawing.Size(264, 17)
        Me.chkFixAddScripWindow.SkipBackColorOverride = False
        Me.chkFixAddScripWindow.SkipFontOverride = False
        Me.chkFixAddScripWindow.SkipForeColorOverride = False
        Me.chkFixAddScripWindow.TabIndex = 72
        Me.chkFixAddScripWindow.Text = "Open/Close Add Scrip Window"
        Me.chkFixAddScripWindow.UseVisualStyleBackColor = False
        '
        'chkDefaultOpenSearchpanelInBook
        '
        Me.chkDefaultOpenSearchpanelInBook.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultOpenSearchpanelInBook.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDefaultOpenSearchpanelInBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDefaultOpenSearchpanelInBook.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkDefaultOpenSearchpanelInBook.Location = New System.Drawing.Point(330, 146)
        Me.chkDefaultOpenSearchpanelInBook.Name = "chkDefaultOpenSearchpanelInBook"
        Me.chkDefaultOpenSearchpanelInBook.Size = New System.Drawing.Size(224, 17)
        Me.chkDefaultOpenSearchpanelInBook.SkipBackColorOverride = False
        Me.chkDefaultOpenSearchpanelInBook.SkipFontOverride = False
        Me.chkDefaultOpenSearchpanelInBook.SkipForeColorOverride = False
        Me.chkDefaultOpenSearchpanelInBook.TabIndex = 68
        Me.chkDefaultOpenSearchpanelInBook.Text = "Default Open Searchpanel In Books"
        Me.chkDefaultOpenSearchpanelInBook.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblchangekey)
        Me.GroupBox3.Controls.Add(Me.LinkLabel1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.btnSaveDefaultKeyMapping)
        Me.GroupBox3.Controls.Add(Me.cbokeymapping)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR,Byte),Integer), CType(CType(modMDI.gintFontG,Byte),Integer), CType(CType(modMDI.gintFontB,Byte),Integer))
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(10, 327)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 70)
        Me.GroupBox3.TabIndex = 68
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Default Key Mapping"
        '
        'lblchangekey
        '
        Me.lblchangekey.AutoSize = true
        Me.lblchangekey.Location = New System.Drawing.Point(189, 16)
        Me.lblchangekey.Name = "lblchangekey"
        Me.lblchangekey.Size = New System.Drawing.Size(65, 13)
        Me.lblchangekey.TabIndex = 62
        Me.lblchangekey.TabStop = true
        Me.lblchangekey.Text = "Change Key"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = true
        Me.LinkLabel1.Location = New System.Drawing.Point(189, 31)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(49, 13)
        Me.LinkLabel1.TabIndex = 61
        Me.LinkLabel1.TabStop = true
        Me.LinkLabel1.Text = "Compare"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Maroon
        Me.Label12.Location = New System.Drawing.Point(-1, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(257, 13)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "KeyMapping Change will take effect only after relogin"
        '
        'btnSaveDefaultKeyMapping
        '
        Me.btnSaveDefaultKeyMapping.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnSaveDefaultKeyMapping.ChangeBackGroundImageAtRunTime = false
        Me.btnSaveDefaultKeyMapping.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveDefaultKeyMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveDefaultKeyMapping.Location = New System.Drawing.Point(112, 19)
        Me.btnSaveDefaultKeyMapping.Name = "btnSaveDefaultKeyMapping"
        Me.btnSaveDefaultKeyMapping.OverrideForeColor = false
        Me.btnSaveDefaultKeyMapping.Size = New System.Drawing.Size(67, 24)
        Me.btnSaveDefaultKeyMapping.TabIndex = 4
        Me.btnSaveDefaultKeyMapping.Text = "Save"
        '
        'cbokeymapping
        '
        Me.cbokeymapping.BackColor = System.Drawing.Color.White
        Me.cbokeymapping.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbokeymapping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbokeymapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbokeymapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbokeymapping.FormattingEnabled = true
        Me.cbokeymapping.IS_ReadOnly = false
        Me.cbokeymapping.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cbokeymapping.Location = New System.Drawing.Point(6, 19)
        Me.cbokeymapping.Name = "cbokeymapping"
        Me.cbokeymapping.Size = New System.Drawing.Size(104, 21)
        Me.cbokeymapping.TabIndex = 0
        '
        'chkSetfontcolouronly
        '
        Me.chkSetfontcolouronly.BackColor = System.Drawing.SystemColors.Control
        Me.chkSetfontcolouronly.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSetfontcolouronly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSetfontcolouronly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkSetfontcolouronly.Location = New System.Drawing.Point(330, 41)
        Me.chkSetfontcolouronly.Name = "chkSetfontcolouronly"
        Me.chkSetfontcolouronly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSetfontcolouronly.Size = New System.Drawing.Size(224, 17)
        Me.chkSetfontcolouronly.SkipBackColorOverride = False
        Me.chkSetfontcolouronly.SkipFontOverride = False
        Me.chkSetfontcolouronly.SkipForeColorOverride = False
        Me.chkSetfontcolouronly.TabIndex = 67
        Me.chkSetfontcolouronly.Text = "Set font colour only"
        Me.chkSetfontcolouronly.UseVisualStyleBackColor = False
        '
        'lblListViewFontSelector
        '
        Me.lblListViewFontSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblListViewFontSelector.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListViewFontSelector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblListViewFontSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblListViewFontSelector.ForeColor = System.Drawing.Color.White
        Me.lblListViewFontSelector.Location = New System.Drawing.Point(165, 299)
        Me.lblListViewFontSelector.Name = "lblListViewFontSelector"
        Me.lblListViewFontSelector.Size = New System.Drawing.Size(107, 25)
        Me.lblListViewFontSelector.TabIndex = 65
        Me.lblListViewFontSelector.Text = "Change Font"
        Me.lblListViewFontSelector.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkImprovePerformace
        '
        Me.chkImprovePerformace.BackColor = System.Drawing.SystemColors.Control
        Me.chkImprovePerformace.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkImprovePerformace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkImprovePerformace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkImprovePerformace.Location = New System.Drawing.Point(330, 92)
        Me.chkImprovePerformace.Name = "chkImprovePerformace"
        Me.chkImprovePerformace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkImprovePerformace.Size = New System.Drawing.Size(224, 17)
        Me.chkImprovePerformace.SkipBackColorOverride = False
        Me.chkImprovePerformace.SkipFontOverride = False
        Me.chkImprovePerformace.SkipForeColorOverride = False
        Me.chkImprovePerformace.TabIndex = 18
        Me.chkImprovePerformace.Text = "Apply User Custom Colours && Fonts"
        Me.chkImprovePerformace.UseVisualStyleBackColor = False
        '
        'lblListViewFont
        '
        Me.lblListViewFont.AutoSize = true
        Me.lblListViewFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblListViewFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblListViewFont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblListViewFont.Location = New System.Drawing.Point(13, 305)
        Me.lblListViewFont.Name = "lblListViewFont"
        Me.lblListViewFont.Size = New System.Drawing.Size(73, 13)
        Me.lblListViewFont.SkipBackColorOverride = False
        Me.lblListViewFont.SkipFontOverride = False
        Me.lblListViewFont.SkipForeColorOverride = False
        Me.lblListViewFont.TabIndex = 66
        Me.lblListViewFont.Text = "List View Font"
        Me.lblListViewFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBlankBackOfficeId
        '
        Me.chkBlankBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlankBackOfficeId.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBlankBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBlankBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkBlankBackOfficeId.Location = New System.Drawing.Point(283, 344)
        Me.chkBlankBackOfficeId.Name = "chkBlankBackOfficeId"
        Me.chkBlankBackOfficeId.Size = New System.Drawing.Size(15, 17)
        Me.chkBlankBackOfficeId.SkipBackColorOverride = False
        Me.chkBlankBackOfficeId.SkipFontOverride = False
        Me.chkBlankBackOfficeId.SkipForeColorOverride = False
        Me.chkBlankBackOfficeId.TabIndex = 64
        Me.chkBlankBackOfficeId.Text = "Set BackOfficeId as Blank in Books"
        Me.chkBlankBackOfficeId.UseVisualStyleBackColor = False
        Me.chkBlankBackOfficeId.Visible = false
        '
        'txtDividentRate
        '
        Me.txtDividentRate.BackColor = System.Drawing.Color.White
        Me.txtDividentRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDividentRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDividentRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDividentRate.Location = New System.Drawing.Point(174, 215)
        Me.txtDividentRate.MaxLength = 7
        Me.txtDividentRate.Name = "txtDividentRate"
        Me.txtDividentRate.Size = New System.Drawing.Size(100, 20)
        Me.txtDividentRate.TabIndex = 63
        Me.txtDividentRate.Text = "0"
        '
        'txtIntrestRate
        '
        Me.txtIntrestRate.BackColor = System.Drawing.Color.White
        Me.txtIntrestRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIntrestRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIntrestRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIntrestRate.Location = New System.Drawing.Point(174, 194)
        Me.txtIntrestRate.MaxLength = 6
        Me.txtIntrestRate.Name = "txtIntrestRate"
        Me.txtIntrestRate.Size = New System.Drawing.Size(100, 20)
        Me.txtIntrestRate.TabIndex = 62
        Me.txtIntrestRate.Text = "0"
        '
        'lblIntrestRate
        '
        Me.lblIntrestRate.AutoSize = true
        Me.lblIntrestRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntrestRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIntrestRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblIntrestRate.Location = New System.Drawing.Point(10, 197)
        Me.lblIntrestRate.Name = "lblIntrestRate"
        Me.lblIntrestRate.Size = New System.Drawing.Size(71, 13)
        Me.lblIntrestRate.SkipBackColorOverride = False
        Me.lblIntrestRate.SkipFontOverride = False
        Me.lblIntrestRate.SkipForeColorOverride = False
        Me.lblIntrestRate.TabIndex = 61
        Me.lblIntrestRate.Text = "Interest Rate "
        '
        'lblDividentRate
        '
        Me.lblDividentRate.AutoSize = true
        Me.lblDividentRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDividentRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDividentRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblDividentRate.Location = New System.Drawing.Point(10, 217)
        Me.lblDividentRate.Name = "lblDividentRate"
        Me.lblDividentRate.Size = New System.Drawing.Size(75, 13)
        Me.lblDividentRate.SkipBackColorOverride = False
        Me.lblDividentRate.SkipFontOverride = False
        Me.lblDividentRate.SkipForeColorOverride = False
        Me.lblDividentRate.TabIndex = 60
        Me.lblDividentRate.Text = "Divident Rate "
        '
        'lblUserCacheSize
        '
        Me.lblUserCacheSize.AutoSize = true
        Me.lblUserCacheSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserCacheSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserCacheSize.ForeColor = System.Drawing.Color.Maroon
        Me.lblUserCacheSize.Location = New System.Drawing.Point(8, 283)
        Me.lblUserCacheSize.Name = "lblUserCacheSize"
        Me.lblUserCacheSize.Size = New System.Drawing.Size(274, 13)
        Me.lblUserCacheSize.TabIndex = 59
        Me.lblUserCacheSize.Text = "UserCache Size Change will take effect only after relogin"
        '
        'txtUserCacheSize
        '
        Me.txtUserCacheSize.BackColor = System.Drawing.Color.White
        Me.txtUserCacheSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserCacheSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserCacheSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserCacheSize.Location = New System.Drawing.Point(174, 258)
        Me.txtUserCacheSize.Name = "txtUserCacheSize"
        Me.txtUserCacheSize.Size = New System.Drawing.Size(100, 20)
        Me.txtUserCacheSize.TabIndex = 58
        '
        'lblUsersCache
        '
        Me.lblUsersCache.AutoSize = true
        Me.lblUsersCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUsersCache.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUsersCache.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblUsersCache.Location = New System.Drawing.Point(10, 260)
        Me.lblUsersCache.Name = "lblUsersCache"
        Me.lblUsersCache.Size = New System.Drawing.Size(86, 13)
        Me.lblUsersCache.SkipBackColorOverride = False
        Me.lblUsersCache.SkipFontOverride = False
        Me.lblUsersCache.SkipForeColorOverride = False
        Me.lblUsersCache.TabIndex = 57
        Me.lblUsersCache.Text = "User Cache Size"
        '
        'ChkExchangeMessages
        '
        Me.ChkExchangeMessages.BackColor = System.Drawing.SystemColors.Control
        Me.ChkExchangeMessages.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkExchangeMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ChkExchangeMessages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.ChkExchangeMessages.Location = New System.Drawing.Point(330, 58)
        Me.ChkExchangeMessages.Name = "ChkExchangeMessages"
        Me.ChkExchangeMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkExchangeMessages.Size = New System.Drawing.Size(224, 17)
        Me.ChkExchangeMessages.SkipBackColorOverride = False
        Me.ChkExchangeMessages.SkipFontOverride = False
        Me.ChkExchangeMessages.SkipForeColorOverride = False
        Me.ChkExchangeMessages.TabIndex = 56
        Me.ChkExchangeMessages.Text = "Show Exchange Messages On Login"
        Me.ChkExchangeMessages.UseVisualStyleBackColor = False
        '
        'lblIndicesFont
        '
        Me.lblIndicesFont.AutoSize = true
        Me.lblIndicesFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndicesFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndicesFont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblIndicesFont.Location = New System.Drawing.Point(333, 299)
        Me.lblIndicesFont.Name = "lblIndicesFont"
        Me.lblIndicesFont.Size = New System.Drawing.Size(65, 13)
        Me.lblIndicesFont.SkipBackColorOverride = False
        Me.lblIndicesFont.SkipFontOverride = False
        Me.lblIndicesFont.SkipForeColorOverride = False
        Me.lblIndicesFont.TabIndex = 55
        Me.lblIndicesFont.Text = "Indices Font"
        Me.lblIndicesFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIndicesFontSelector
        '
        Me.lblIndicesFontSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblIndicesFontSelector.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndicesFontSelector.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblIndicesFontSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndicesFontSelector.ForeColor = System.Drawing.Color.White
        Me.lblIndicesFontSelector.Location = New System.Drawing.Point(447, 293)
        Me.lblIndicesFontSelector.Name = "lblIndicesFontSelector"
        Me.lblIndicesFontSelector.Size = New System.Drawing.Size(107, 25)
        Me.lblIndicesFontSelector.TabIndex = 54
        Me.lblIndicesFontSelector.Text = "Change Font"
        Me.lblIndicesFontSelector.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkExchangeTime
        '
        Me.chkExchangeTime.BackColor = System.Drawing.SystemColors.Control
        Me.chkExchangeTime.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExchangeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExchangeTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkExchangeTime.Location = New System.Drawing.Point(330, 128)
        Me.chkExchangeTime.Name = "chkExchangeTime"
        Me.chkExchangeTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExchangeTime.Size = New System.Drawing.Size(224, 17)
        Me.chkExchangeTime.SkipBackColorOverride = False
        Me.chkExchangeTime.SkipFontOverride = False
        Me.chkExchangeTime.SkipForeColorOverride = False
        Me.chkExchangeTime.TabIndex = 53
        Me.chkExchangeTime.Text = "Auto Open Exchange Time"
        Me.chkExchangeTime.UseVisualStyleBackColor = False
        '
        'grpUserSearchSpeed
        '
        Me.grpUserSearchSpeed.Controls.Add(Me.chkSearchOnLastName)
        Me.grpUserSearchSpeed.Controls.Add(Me.chkSearchOnFirstName)
        Me.grpUserSearchSpeed.Controls.Add(Me.chkSearchOnLoginId)
        Me.grpUserSearchSpeed.Controls.Add(Me.lblSlowUser)
        Me.grpUserSearchSpeed.Controls.Add(Me.lblFastUser)
        Me.grpUserSearchSpeed.Controls.Add(Me.tbUserSearchSpeed)
        Me.grpUserSearchSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUserSearchSpeed.Location = New System.Drawing.Point(280, 362)
        Me.grpUserSearchSpeed.Name = "grpUserSearchSpeed"
        Me.grpUserSearchSpeed.Size = New System.Drawing.Size(18, 27)
        Me.grpUserSearchSpeed.TabIndex = 52
        Me.grpUserSearchSpeed.TabStop = false
        Me.grpUserSearchSpeed.Text = "Adjust User Search Speed "
        Me.grpUserSearchSpeed.Visible = false
        '
        'chkSearchOnLastName
        '
        Me.chkSearchOnLastName.BackColor = System.Drawing.SystemColors.Control
        Me.chkSearchOnLastName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSearchOnLastName.Checked = true
        Me.chkSearchOnLastName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchOnLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSearchOnLastName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkSearchOnLastName.Location = New System.Drawing.Point(7, 81)
        Me.chkSearchOnLastName.Name = "chkSearchOnLastName"
        Me.chkSearchOnLastName.Size = New System.Drawing.Size(172, 24)
        Me.chkSearchOnLastName.SkipBackColorOverride = False
        Me.chkSearchOnLastName.SkipFontOverride = False
        Me.chkSearchOnLastName.SkipForeColorOverride = False
        Me.chkSearchOnLastName.TabIndex = 38
        Me.chkSearchOnLastName.Text = "Search On LastName"
        Me.chkSearchOnLastName.UseVisualStyleBackColor = False
        '
        'chkSearchOnFirstName
        '
        Me.chkSearchOnFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.chkSearchOnFirstName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSearchOnFirstName.Checked = true
        Me.chkSearchOnFirstName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchOnFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSearchOnFirstName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkSearchOnFirstName.Location = New System.Drawing.Point(7, 63)
        Me.chkSearchOnFirstName.Name = "chkSearchOnFirstName"
        Me.chkSearchOnFirstName.Size = New System.Drawing.Size(172, 24)
        Me.chkSearchOnFirstName.SkipBackColorOverride = False
        Me.chkSearchOnFirstName.SkipFontOverride = False
        Me.chkSearchOnFirstName.SkipForeColorOverride = False
        Me.chkSearchOnFirstName.TabIndex = 37
        Me.chkSearchOnFirstName.Text = "Search On First Name"
        Me.chkSearchOnFirstName.UseVisualStyleBackColor = False
        '
        'chkSearchOnLoginId
        '
        Me.chkSearchOnLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.chkSearchOnLoginId.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSearchOnLoginId.Checked = true
        Me.chkSearchOnLoginId.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchOnLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSearchOnLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkSearchOnLoginId.Location = New System.Drawing.Point(7, 44)
        Me.chkSearchOnLoginId.Name = "chkSearchOnLoginId"
        Me.chkSearchOnLoginId.Size = New System.Drawing.Size(172, 24)
        Me.chkSearchOnLoginId.SkipBackColorOverride = False
        Me.chkSearchOnLoginId.SkipFontOverride = False
        Me.chkSearchOnLoginId.SkipForeColorOverride = False
        Me.chkSearchOnLoginId.TabIndex = 36
        Me.chkSearchOnLoginId.Text = "Search On LoginID"
        Me.chkSearchOnLoginId.UseVisualStyleBackColor = False
        '
        'lblSlowUser
        '
        Me.lblSlowUser.AutoSize = true
        Me.lblSlowUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSlowUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSlowUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblSlowUser.Location = New System.Drawing.Point(8, 14)
        Me.lblSlowUser.Name = "lblSlowUser"
        Me.lblSlowUser.Size = New System.Drawing.Size(30, 13)
        Me.lblSlowUser.SkipBackColorOverride = False
        Me.lblSlowUser.SkipFontOverride = False
        Me.lblSlowUser.SkipForeColorOverride = False
        Me.lblSlowUser.TabIndex = 34
        Me.lblSlowUser.Text = "Slow"
        '
        'lblFastUser
        '
        Me.lblFastUser.AutoSize = true
        Me.lblFastUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFastUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFastUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblFastUser.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblFastUser.Location = New System.Drawing.Point(153, 14)
        Me.lblFastUser.Name = "lblFastUser"
        Me.lblFastUser.Size = New System.Drawing.Size(27, 13)
        Me.lblFastUser.SkipBackColorOverride = False
        Me.lblFastUser.SkipFontOverride = False
        Me.lblFastUser.SkipForeColorOverride = False
        Me.lblFastUser.TabIndex = 35
        Me.lblFastUser.Text = "Fast"
        '
        'tbUserSearchSpeed
        '
        Me.tbUserSearchSpeed.Location = New System.Drawing.Point(16, 17)
        Me.tbUserSearchSpeed.Maximum = 3000
        Me.tbUserSearchSpeed.Minimum = 300
        Me.tbUserSearchSpeed.Name = "tbUserSearchSpeed"
        Me.tbUserSearchSpeed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbUserSearchSpeed.Size = New System.Drawing.Size(160, 45)
        Me.tbUserSearchSpeed.TabIndex = 32
        Me.tbUserSearchSpeed.TickFrequency = 100
        Me.tbUserSearchSpeed.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tbUserSearchSpeed.Value = 500
        '
        'chkShowCancelAllBottonInOrderBook
        '
        Me.chkShowCancelAllBottonInOrderBook.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowCancelAllBottonInOrderBook.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowCancelAllBottonInOrderBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowCancelAllBottonInOrderBook.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkShowCancelAllBottonInOrderBook.Location = New System.Drawing.Point(10, 92)
        Me.chkShowCancelAllBottonInOrderBook.Name = "chkShowCancelAllBottonInOrderBook"
        Me.chkShowCancelAllBottonInOrderBook.Size = New System.Drawing.Size(264, 17)
        Me.chkShowCancelAllBottonInOrderBook.SkipBackColorOverride = False
        Me.chkShowCancelAllBottonInOrderBook.SkipFontOverride = False
        Me.chkShowCancelAllBottonInOrderBook.SkipForeColorOverride = False
        Me.chkShowCancelAllBottonInOrderBook.TabIndex = 51
        Me.chkShowCancelAllBottonInOrderBook.Text = "Show Cancel All Buttons in OrderBook "
        Me.chkShowCancelAllBottonInOrderBook.UseVisualStyleBackColor = False
        '
        'chkResizeMainwindow
        '
        Me.chkResizeMainwindow.BackColor = System.Drawing.SystemColors.Control
        Me.chkResizeMainwindow.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResizeMainwindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkResizeMainwindow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkResizeMainwindow.Location = New System.Drawing.Point(330, 110)
        Me.chkResizeMainwindow.Name = "chkResizeMainwindow"
        Me.chkResizeMainwindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResizeMainwindow.Size = New System.Drawing.Size(224, 17)
        Me.chkResizeMainwindow.SkipBackColorOverride = False
        Me.chkResizeMainwindow.SkipFontOverride = False
        Me.chkResizeMainwindow.SkipForeColorOverride = False
        Me.chkResizeMainwindow.TabIndex = 50
        Me.chkResizeMainwindow.Text = "Resizable Main Window"
        Me.chkResizeMainwindow.UseVisualStyleBackColor = False
        '
        'chkShowSquareOffButtons
        '
        Me.chkShowSquareOffButtons.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowSquareOffButtons.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowSquareOffButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowSquareOffButtons.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkShowSquareOffButtons.Location = New System.Drawing.Point(10, 58)
        Me.chkShowSquareOffButtons.Name = "chkShowSquareOffButtons"
        Me.chkShowSquareOffButtons.Size = New System.Drawing.Size(264, 17)
        Me.chkShowSquareOffButtons.SkipBackColorOverride = False
        Me.chkShowSquareOffButtons.SkipFontOverride = False
        Me.chkShowSquareOffButtons.SkipForeColorOverride = False
        Me.chkShowSquareOffButtons.TabIndex = 49
        Me.chkShowSquareOffButtons.Text = "Show Square Off Buttons in NetPosition Book"
        Me.chkShowSquareOffButtons.UseVisualStyleBackColor = False
        '
        'chkLockOrderBooks
        '
        Me.chkLockOrderBooks.BackColor = System.Drawing.SystemColors.Control
        Me.chkLockOrderBooks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLockOrderBooks.Checked = true
        Me.chkLockOrderBooks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLockOrderBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLockOrderBooks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkLockOrderBooks.Location = New System.Drawing.Point(330, 202)
        Me.chkLockOrderBooks.Name = "chkLockOrderBooks"
        Me.chkLockOrderBooks.Size = New System.Drawing.Size(224, 17)
        Me.chkLockOrderBooks.SkipBackColorOverride = False
        Me.chkLockOrderBooks.SkipFontOverride = False
        Me.chkLockOrderBooks.SkipForeColorOverride = False
        Me.chkLockOrderBooks.TabIndex = 13
        Me.chkLockOrderBooks.Text = "Lock Order Book"
        Me.chkLockOrderBooks.UseVisualStyleBackColor = False
        '
        'chkLockTradeBooks
        '
        Me.chkLockTradeBooks.BackColor = System.Drawing.SystemColors.Control
        Me.chkLockTradeBooks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLockTradeBooks.Checked = true
        Me.chkLockTradeBooks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLockTradeBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLockTradeBooks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkLockTradeBooks.Location = New System.Drawing.Point(330, 183)
        Me.chkLockTradeBooks.Name = "chkLockTradeBooks"
        Me.chkLockTradeBooks.Size = New System.Drawing.Size(224, 17)
        Me.chkLockTradeBooks.SkipBackColorOverride = False
        Me.chkLockTradeBooks.SkipFontOverride = False
        Me.chkLockTradeBooks.SkipForeColorOverride = False
        Me.chkLockTradeBooks.TabIndex = 13
        Me.chkLockTradeBooks.Text = "Lock Trade Book"
        Me.chkLockTradeBooks.UseVisualStyleBackColor = False
        '
        'chkLockNetPtnBooks
        '
        Me.chkLockNetPtnBooks.BackColor = System.Drawing.SystemColors.Control
        Me.chkLockNetPtnBooks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLockNetPtnBooks.Checked = true
        Me.chkLockNetPtnBooks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLockNetPtnBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLockNetPtnBooks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkLockNetPtnBooks.Location = New System.Drawing.Point(330, 221)
        Me.chkLockNetPtnBooks.Name = "chkLockNetPtnBooks"
        Me.chkLockNetPtnBooks.Size = New System.Drawing.Size(224, 17)
        Me.chkLockNetPtnBooks.SkipBackColorOverride = False
        Me.chkLockNetPtnBooks.SkipFontOverride = False
        Me.chkLockNetPtnBooks.SkipForeColorOverride = False
        Me.chkLockNetPtnBooks.TabIndex = 13
        Me.chkLockNetPtnBooks.Text = "Lock NetPosition Book"
        Me.chkLockNetPtnBooks.UseVisualStyleBackColor = False
        '
        'chkLockBooks
        '
        Me.chkLockBooks.BackColor = System.Drawing.SystemColors.Control
        Me.chkLockBooks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLockBooks.Checked = true
        Me.chkLockBooks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLockBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLockBooks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkLockBooks.Location = New System.Drawing.Point(330, 239)
        Me.chkLockBooks.Name = "chkLockBooks"
        Me.chkLockBooks.Size = New System.Drawing.Size(224, 15)
        Me.chkLockBooks.SkipBackColorOverride = False
        Me.chkLockBooks.SkipFontOverride = False
        Me.chkLockBooks.SkipForeColorOverride = False
        Me.chkLockBooks.TabIndex = 13
        Me.chkLockBooks.Text = "Lock Other Screens"
        Me.chkLockBooks.UseVisualStyleBackColor = False
        '
        'chkFocusMWfrmBks
        '
        Me.chkFocusMWfrmBks.BackColor = System.Drawing.SystemColors.Control
        Me.chkFocusMWfrmBks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFocusMWfrmBks.Checked = true
        Me.chkFocusMWfrmBks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFocusMWfrmBks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkFocusMWfrmBks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkFocusMWfrmBks.Location = New System.Drawing.Point(330, 164)
        Me.chkFocusMWfrmBks.Name = "chkFocusMWfrmBks"
        Me.chkFocusMWfrmBks.Size = New System.Drawing.Size(224, 17)
        Me.chkFocusMWfrmBks.SkipBackColorOverride = False
        Me.chkFocusMWfrmBks.SkipFontOverride = False
        Me.chkFocusMWfrmBks.SkipForeColorOverride = False
        Me.chkFocusMWfrmBks.TabIndex = 13
        Me.chkFocusMWfrmBks.Text = "Set Focus on MW from Books"
        Me.chkFocusMWfrmBks.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTimeForeColorLabel)
        Me.GroupBox2.Controls.Add(Me.lblTimeBackColorLabel)
        Me.GroupBox2.Controls.Add(Me.lblTimeBackColor)
        Me.GroupBox2.Controls.Add(Me.lblTimeForeColor)
        Me.GroupBox2.Location = New System.Drawing.Point(585, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 51)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Visible = false
        '
        'lblTimeForeColorLabel
        '
        Me.lblTimeForeColorLabel.AutoSize = true
        Me.lblTimeForeColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTimeForeColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTimeForeColorLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblTimeForeColorLabel.Location = New System.Drawing.Point(8, 6)
        Me.lblTimeForeColorLabel.Name = "lblTimeForeColorLabel"
        Me.lblTimeForeColorLabel.Size = New System.Drawing.Size(81, 13)
        Me.lblTimeForeColorLabel.SkipBackColorOverride = False
        Me.lblTimeForeColorLabel.SkipFontOverride = False
        Me.lblTimeForeColorLabel.SkipForeColorOverride = False
        Me.lblTimeForeColorLabel.TabIndex = 24
        Me.lblTimeForeColorLabel.Text = "Time Fore Color"
        Me.lblTimeForeColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeBackColorLabel
        '
        Me.lblTimeBackColorLabel.AutoSize = true
        Me.lblTimeBackColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTimeBackColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTimeBackColorLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblTimeBackColorLabel.Location = New System.Drawing.Point(96, 6)
        Me.lblTimeBackColorLabel.Name = "lblTimeBackColorLabel"
        Me.lblTimeBackColorLabel.Size = New System.Drawing.Size(85, 13)
        Me.lblTimeBackColorLabel.SkipBackColorOverride = False
        Me.lblTimeBackColorLabel.SkipFontOverride = False
        Me.lblTimeBackColorLabel.SkipForeColorOverride = False
        Me.lblTimeBackColorLabel.TabIndex = 27
        Me.lblTimeBackColorLabel.Text = "Time Back Color"
        Me.lblTimeBackColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeBackColor
        '
        Me.lblTimeBackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(249,Byte),Integer), CType(CType(227,Byte),Integer))
        Me.lblTimeBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeBackColor.Location = New System.Drawing.Point(120, 24)
        Me.lblTimeBackColor.Name = "lblTimeBackColor"
        Me.lblTimeBackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblTimeBackColor.TabIndex = 1
        Me.lblTimeBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTimeForeColor
        '
        Me.lblTimeForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(249,Byte),Integer), CType(CType(227,Byte),Integer))
        Me.lblTimeForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeForeColor.Location = New System.Drawing.Point(24, 24)
        Me.lblTimeForeColor.Name = "lblTimeForeColor"
        Me.lblTimeForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblTimeForeColor.TabIndex = 0
        Me.lblTimeForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSlow)
        Me.GroupBox1.Controls.Add(Me.lblFast)
        Me.GroupBox1.Controls.Add(Me.trkScripSearchSpeed)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(330, 331)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR,Byte),Integer), CType(CType(modMDI.gintFontG,Byte),Integer), CType(CType(modMDI.gintFontB,Byte),Integer))
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 70)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Adjust Scrip Search Speed "
        '
        'lblSlow
        '
        Me.lblSlow.AutoSize = true
        Me.lblSlow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSlow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR,Byte),Integer), CType(CType(modMDI.gintFontG,Byte),Integer), CType(CType(modMDI.gintFontB,Byte),Integer))
        Me.lblSlow.Location = New System.Drawing.Point(8, 14)
        Me.lblSlow.Name = "lblSlow"
        Me.lblSlow.Size = New System.Drawing.Size(30, 13)
        Me.lblSlow.SkipBackColorOverride = False
        Me.lblSlow.SkipFontOverride = False
        Me.lblSlow.SkipForeColorOverride = False
        Me.lblSlow.TabIndex = 34
        Me.lblSlow.Text = "Slow"
        '
        'lblFast
        '
        Me.lblFast.AutoSize = true
        Me.lblFast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFast.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR,Byte),Integer), CType(CType(modMDI.gintFontG,Byte),Integer), CType(CType(modMDI.gintFontB,Byte),Integer))
        Me.lblFast.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblFast.Location = New System.Drawing.Point(153, 14)
        Me.lblFast.Name = "lblFast"
        Me.lblFast.Size = New System.Drawing.Size(27, 13)
        Me.lblFast.SkipBackColorOverride = False
        Me.lblFast.SkipFontOverride = False
        Me.lblFast.SkipForeColorOverride = False
        Me.lblFast.TabIndex = 35
        Me.lblFast.Text = "Fast"
        '
        'trkScripSearchSpeed
        '
        Me.trkScripSearchSpeed.Location = New System.Drawing.Point(16, 17)
        Me.trkScripSearchSpeed.Maximum = 1000
        Me.trkScripSearchSpeed.Minimum = 100
        Me.trkScripSearchSpeed.Name = "trkScripSearchSpeed"
        Me.trkScripSearchSpeed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.trkScripSearchSpeed.Size = New System.Drawing.Size(160, 45)
        Me.trkScripSearchSpeed.TabIndex = 32
        Me.trkScripSearchSpeed.TickFrequency = 100
        Me.trkScripSearchSpeed.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.trkScripSearchSpeed.Value = 300
        '
        'chkSinglelinebroadcast
        '
        Me.chkSinglelinebroadcast.BackColor = System.Drawing.SystemColors.Control
        Me.chkSinglelinebroadcast.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSinglelinebroadcast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSinglelinebroadcast.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkSinglelinebroadcast.Location = New System.Drawing.Point(330, 24)
        Me.chkSinglelinebroadcast.Name = "chkSinglelinebroadcast"
        Me.chkSinglelinebroadcast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSinglelinebroadcast.Size = New System.Drawing.Size(224, 17)
        Me.chkSinglelinebroadcast.SkipBackColorOverride = False
        Me.chkSinglelinebroadcast.SkipFontOverride = False
        Me.chkSinglelinebroadcast.SkipForeColorOverride = False
        Me.chkSinglelinebroadcast.TabIndex = 17
        Me.chkSinglelinebroadcast.Text = "Show Single Line Message Panel"
        Me.chkSinglelinebroadcast.UseVisualStyleBackColor = False
        '
        'chkFloatingIndices
        '
        Me.chkFloatingIndices.BackColor = System.Drawing.SystemColors.Control
        Me.chkFloatingIndices.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFloatingIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkFloatingIndices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkFloatingIndices.Location = New System.Drawing.Point(330, 7)
        Me.chkFloatingIndices.Name = "chkFloatingIndices"
        Me.chkFloatingIndices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFloatingIndices.Size = New System.Drawing.Size(224, 17)
        Me.chkFloatingIndices.SkipBackColorOverride = False
        Me.chkFloatingIndices.SkipFontOverride = False
        Me.chkFloatingIndices.SkipForeColorOverride = False
        Me.chkFloatingIndices.TabIndex = 16
        Me.chkFloatingIndices.Text = "Show Floating Indices Board"
        Me.chkFloatingIndices.UseVisualStyleBackColor = False
        '
        'chkConfirmationPopups
        '
        Me.chkConfirmationPopups.BackColor = System.Drawing.SystemColors.Control
        Me.chkConfirmationPopups.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConfirmationPopups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkConfirmationPopups.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.chkConfirmationPopups.Location = New System.Drawing.Point(10, 124)
        Me.chkConfirmationPopups.Name = "chkConfirmationPopups"
        Me.chkConfirmationPopups.Size = New System.Drawing.Size(264, 17)
        Me.chkConfirmationPopups.SkipBackColorOverride = False
        Me.chkConfirmationPopups.SkipFontOverride = False
        Me.chkConfirmationPopups.SkipForeColorOverride = False
        Me.chkConfirmationPopups.TabIndex = 15
        Me.chkConfirmationPopups.Text = "Disable Cancel/Squareoff confirmation  PopUps"
        Me.chkConfirmationPopups.UseVisualStyleBackColor = False
        '
        'chkShowFormBackColor
        '
        Me.chkShowFormBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowFormBackColor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowFormBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowFormBackColor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
    End Sub

End Class
