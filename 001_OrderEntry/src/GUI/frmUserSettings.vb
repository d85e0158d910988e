Imports Utilities
Imports GUI.Fonts_and_Colours
Imports System.Web.HttpUtility
Imports System.Net.Mail
Imports KeyMaps
Imports Infrastructure.Interfaces
Imports DealerBondTrading
Imports Infrastructure.Delegates
Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    Private Sub InitializeComponentPart6()
        '
        'Label8
        '
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Back Color"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoChangeOnlyFont
        '
        Me.lblNoChangeOnlyFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblNoChangeOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoChangeOnlyFont.ForeColor = System.Drawing.Color.Black
        Me.lblNoChangeOnlyFont.Location = New System.Drawing.Point(320, 32)
        Me.lblNoChangeOnlyFont.Name = "lblNoChangeOnlyFont"
        Me.lblNoChangeOnlyFont.Size = New System.Drawing.Size(96, 20)
        Me.lblNoChangeOnlyFont.TabIndex = 9
        Me.lblNoChangeOnlyFont.Text = "Preview"
        Me.lblNoChangeOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpUpColors
        '
        Me.grpUpColors.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpUpColors.Controls.Add(Me.lblUpOnlyFont)
        Me.grpUpColors.Controls.Add(Me.lblUpFill)
        Me.grpUpColors.Controls.Add(Me.lblUp_Font_FontColor)
        Me.grpUpColors.Controls.Add(Me.lblTitleUpOnlyFont)
        Me.grpUpColors.Controls.Add(Me.lblTitleUpFill)
        Me.grpUpColors.Controls.Add(Me.lblUp_Fill_ForeColor)
        Me.grpUpColors.Controls.Add(Me.lblUp_Fill_BackColor)
        Me.grpUpColors.Controls.Add(Me.Label3)
        Me.grpUpColors.Controls.Add(Me.Label4)
        Me.grpUpColors.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpUpColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpUpColors.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpUpColors.Location = New System.Drawing.Point(1, 80)
        Me.grpUpColors.Name = "grpUpColors"
        Me.grpUpColors.Size = New System.Drawing.Size(422, 80)
        Me.grpUpColors.SkipBackColorOverride = False
        Me.grpUpColors.SkipFontOverride = False
        Me.grpUpColors.SkipForeColorOverride = False
        Me.grpUpColors.TabIndex = 2
        Me.grpUpColors.TabStop = False
        Me.grpUpColors.Text = "Up Colors"
        '
        'lblUpOnlyFont
        '
        Me.lblUpOnlyFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblUpOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpOnlyFont.ForeColor = System.Drawing.Color.Black
        Me.lblUpOnlyFont.Location = New System.Drawing.Point(320, 30)
        Me.lblUpOnlyFont.Name = "lblUpOnlyFont"
        Me.lblUpOnlyFont.Size = New System.Drawing.Size(96, 20)
        Me.lblUpOnlyFont.TabIndex = 9
        Me.lblUpOnlyFont.Text = "Preview"
        Me.lblUpOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpFill
        '
        Me.lblUpFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblUpFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpFill.ForeColor = System.Drawing.Color.Black
        Me.lblUpFill.Location = New System.Drawing.Point(112, 30)
        Me.lblUpFill.Name = "lblUpFill"
        Me.lblUpFill.Size = New System.Drawing.Size(96, 20)
        Me.lblUpFill.TabIndex = 7
        Me.lblUpFill.Text = "Preview"
        Me.lblUpFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUp_Font_FontColor
        '
        Me.lblUp_Font_FontColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblUp_Font_FontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUp_Font_FontColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp_Font_FontColor.Location = New System.Drawing.Point(272, 30)
        Me.lblUp_Font_FontColor.Name = "lblUp_Font_FontColor"
        Me.lblUp_Font_FontColor.Size = New System.Drawing.Size(40, 20)
        Me.lblUp_Font_FontColor.TabIndex = 5
        Me.lblUp_Font_FontColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleUpOnlyFont
        '
        Me.lblTitleUpOnlyFont.AutoSize = True
        Me.lblTitleUpOnlyFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleUpOnlyFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleUpOnlyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleUpOnlyFont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitleUpOnlyFont.Location = New System.Drawing.Point(216, 8)
        Me.lblTitleUpOnlyFont.Name = "lblTitleUpOnlyFont"
        Me.lblTitleUpOnlyFont.Size = New System.Drawing.Size(54, 15)
        Me.lblTitleUpOnlyFont.SkipBackColorOverride = False
        Me.lblTitleUpOnlyFont.SkipFontOverride = False
        Me.lblTitleUpOnlyFont.SkipForeColorOverride = False
        Me.lblTitleUpOnlyFont.TabIndex = 6
        Me.lblTitleUpOnlyFont.Text = "Only Font"
        Me.lblTitleUpOnlyFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleUpFill
        '
        Me.lblTitleUpFill.AutoSize = True
        Me.lblTitleUpFill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitleUpFill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTitleUpFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTitleUpFill.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitleUpFill.Location = New System.Drawing.Point(69, 11)
        Me.lblTitleUpFill.Name = "lblTitleUpFill"
        Me.lblTitleUpFill.Size = New System.Drawing.Size(47, 15)
        Me.lblTitleUpFill.SkipBackColorOverride = False
        Me.lblTitleUpFill.SkipFontOverride = False
        Me.lblTitleUpFill.SkipForeColorOverride = False
        Me.lblTitleUpFill.TabIndex = 4
        Me.lblTitleUpFill.Text = "Fill Style"
        Me.lblTitleUpFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUp_Fill_ForeColor
        '
        Me.lblUp_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblUp_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUp_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp_Fill_ForeColor.Location = New System.Drawing.Point(64, 56)
        Me.lblUp_Fill_ForeColor.Name = "lblUp_Fill_ForeColor"
        Me.lblUp_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblUp_Fill_ForeColor.TabIndex = 1
        Me.lblUp_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUp_Fill_BackColor
        '
        Me.lblUp_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblUp_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUp_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp_Fill_BackColor.Location = New System.Drawing.Point(64, 30)
        Me.lblUp_Fill_BackColor.Name = "lblUp_Fill_BackColor"
        Me.lblUp_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblUp_Fill_BackColor.TabIndex = 0
        Me.lblUp_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(2, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Back Color"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(2, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = False
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Fore Color"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpGridBackground
        '
        Me.grpGridBackground.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpGridBackground.Controls.Add(Me.lblAlertColor)
        Me.grpGridBackground.Controls.Add(Me.lblAlert)
        Me.grpGridBackground.Controls.Add(Me.lblCellSelect)
        Me.grpGridBackground.Controls.Add(Me.lblRowSelect)
        Me.grpGridBackground.Controls.Add(Me.lblGridLines)
        Me.grpGridBackground.Controls.Add(Me.Label11)
        Me.grpGridBackground.Controls.Add(Me.lblFont)
        Me.grpGridBackground.Controls.Add(Me.Label10)
        Me.grpGridBackground.Controls.Add(Me.Label9)
        Me.grpGridBackground.Controls.Add(Me.Label2)
        Me.grpGridBackground.Controls.Add(Me.Label1)
        Me.grpGridBackground.Controls.Add(Me.lblGridBG_Fill_ForeColor)
        Me.grpGridBackground.Controls.Add(Me.lblGridBG_Fill_BackColor)
        Me.grpGridBackground.Controls.Add(Me.CmpLabel1)
        Me.grpGridBackground.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpGridBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpGridBackground.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpGridBackground.Location = New System.Drawing.Point(3, 8)
        Me.grpGridBackground.Name = "grpGridBackground"
        Me.grpGridBackground.Size = New System.Drawing.Size(420, 72)
        Me.grpGridBackground.SkipBackColorOverride = False
        Me.grpGridBackground.SkipFontOverride = False
        Me.grpGridBackground.SkipForeColorOverride = False
        Me.grpGridBackground.TabIndex = 1
        Me.grpGridBackground.TabStop = False
        Me.grpGridBackground.Text = "Grid BackGround Colors"
        '
        'lblAlertColor
        '
        Me.lblAlertColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblAlertColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlertColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertColor.Location = New System.Drawing.Point(374, 16)
        Me.lblAlertColor.Name = "lblAlertColor"
        Me.lblAlertColor.Size = New System.Drawing.Size(40, 20)
        Me.lblAlertColor.TabIndex = 15
        Me.lblAlertColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlert
        '
        Me.lblAlert.AutoSize = True
        Me.lblAlert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAlert.Location = New System.Drawing.Point(325, 16)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(28, 13)
        Me.lblAlert.SkipBackColorOverride = False
        Me.lblAlert.SkipFontOverride = False
        Me.lblAlert.SkipForeColorOverride = False
        Me.lblAlert.TabIndex = 16
        Me.lblAlert.Text = "Alert"
        Me.lblAlert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCellSelect
        '
        Me.lblCellSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblCellSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCellSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCellSelect.Location = New System.Drawing.Point(276, 16)
        Me.lblCellSelect.Name = "lblCellSelect"
        Me.lblCellSelect.Size = New System.Drawing.Size(40, 20)
        Me.lblCellSelect.TabIndex = 13
        Me.lblCellSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRowSelect
        '
        Me.lblRowSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblRowSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRowSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowSelect.Location = New System.Drawing.Point(177, 16)
        Me.lblRowSelect.Name = "lblRowSelect"
        Me.lblRowSelect.Size = New System.Drawing.Size(40, 20)
        Me.lblRowSelect.TabIndex = 0
        Me.lblRowSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridLines
        '
        Me.lblGridLines.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblGridLines.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridLines.Location = New System.Drawing.Point(177, 40)
        Me.lblGridLines.Name = "lblGridLines"
        Me.lblGridLines.Size = New System.Drawing.Size(40, 20)
        Me.lblGridLines.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(119, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Grid Lines"
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFont.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ForeColor = System.Drawing.Color.White
        Me.lblFont.Location = New System.Drawing.Point(272, 40)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(142, 20)
        Me.lblFont.TabIndex = 10
        Me.lblFont.Text = "Change Font"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(218, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = False
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "FONT"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(115, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = False
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Row Select"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(2, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Fore Color"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Back Color"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridBG_Fill_ForeColor
        '
        Me.lblGridBG_Fill_ForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblGridBG_Fill_ForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridBG_Fill_ForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridBG_Fill_ForeColor.Location = New System.Drawing.Point(68, 40)
        Me.lblGridBG_Fill_ForeColor.Name = "lblGridBG_Fill_ForeColor"
        Me.lblGridBG_Fill_ForeColor.Size = New System.Drawing.Size(40, 20)
        Me.lblGridBG_Fill_ForeColor.TabIndex = 1
        Me.lblGridBG_Fill_ForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGridBG_Fill_BackColor
        '
        Me.lblGridBG_Fill_BackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblGridBG_Fill_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridBG_Fill_BackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridBG_Fill_BackColor.Location = New System.Drawing.Point(68, 16)
        Me.lblGridBG_Fill_BackColor.Name = "lblGridBG_Fill_BackColor"
        Me.lblGridBG_Fill_BackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblGridBG_Fill_BackColor.TabIndex = 0
        Me.lblGridBG_Fill_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(218, 16)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(54, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 14
        Me.CmpLabel1.Text = "CellSelect"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tapListColourSettings
        '
        Me.tapListColourSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapListColourSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapListColourSettings.Controls.Add(Me.ctlSplitter)
        Me.tapListColourSettings.Controls.Add(Me.tabColorCustomization)
        Me.tapListColourSettings.Controls.Add(Me.lstFormName)
        Me.tapListColourSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapListColourSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapListColourSettings.Location = New System.Drawing.Point(4, 134)
        Me.tapListColourSettings.MyText = "List View Colour Settings.   "
        Me.tapListColourSettings.Name = "tapListColourSettings"
        Me.tapListColourSettings.ShowCloseButton = False
        Me.tapListColourSettings.Size = New System.Drawing.Size(192, 0)
        Me.tapListColourSettings.TabIndex = 7
        Me.tapListColourSettings.Text = "List View Colour Settings.   "
        '
        'ctlSplitter
        '
        Me.ctlSplitter.Location = New System.Drawing.Point(160, 0)
        Me.ctlSplitter.Name = "ctlSplitter"
        Me.ctlSplitter.Size = New System.Drawing.Size(3, 0)
        Me.ctlSplitter.TabIndex = 9
        Me.ctlSplitter.TabStop = False
        '
        'tabColorCustomization
        '
        Me.tabColorCustomization.Active = True
        Me.tabColorCustomization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabColorCustomization.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabColorCustomization.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabColorCustomization.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabColorCustomization.HotTrack = True
        Me.tabColorCustomization.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabColorCustomization.Location = New System.Drawing.Point(160, 0)
        Me.tabColorCustomization.Name = "tabColorCustomization"
        Me.tabColorCustomization.SelectedIndex = 0
        Me.tabColorCustomization.Size = New System.Drawing.Size(30, 0)
        Me.tabColorCustomization.TabIndex = 8
        Me.tabColorCustomization.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'lstFormName
        '
        Me.lstFormName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstFormName.Location = New System.Drawing.Point(0, 0)
        Me.lstFormName.Name = "lstFormName"
        Me.lstFormName.Size = New System.Drawing.Size(160, 0)
        Me.lstFormName.TabIndex = 5
        '
        'tapMessageColor
        '
        Me.tapMessageColor.BackColor = System.Drawing.SystemColors.Control
        Me.tapMessageColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapMessageColor.Controls.Add(Me.chkShowAdminOrderTradeMessages)
        Me.tapMessageColor.Controls.Add(Me.grpConfirmationMessage)
        Me.tapMessageColor.Controls.Add(Me.lblSETInteractiveFont)
        Me.tapMessageColor.Controls.Add(Me.lblInteractiveFont)
        Me.tapMessageColor.Controls.Add(Me.grpTradeMessage)
        Me.tapMessageColor.Controls.Add(Me.grpTradeTicker)
        Me.tapMessageColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapMessageColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapMessageColor.Location = New System.Drawing.Point(4, 56)
        Me.tapMessageColor.MyText = "Broadcast Message   "
        Me.tapMessageColor.Name = "tapMessageColor"
        Me.tapMessageColor.ShowCloseButton = False
        Me.tapMessageColor.Size = New System.Drawing.Size(570, 577)
        Me.tapMessageColor.TabIndex = 3
        Me.tapMessageColor.Text = "Broadcast Message   "
        '
        'chkShowAdminOrderTradeMessages
        '
        Me.chkShowAdminOrderTradeMessages.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowAdminOrderTradeMessages.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAdminOrderTradeMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowAdminOrderTradeMessages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkShowAdminOrderTradeMessages.Location = New System.Drawing.Point(51, 316)
        Me.chkShowAdminOrderTradeMessages.Name = "chkShowAdminOrderTradeMessages"
        Me.chkShowAdminOrderTradeMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAdminOrderTradeMessages.Size = New System.Drawing.Size(313, 22)
        Me.chkShowAdminOrderTradeMessages.SkipBackColorOverride = False
        Me.chkShowAdminOrderTradeMessages.SkipFontOverride = False
        Me.chkShowAdminOrderTradeMessages.SkipForeColorOverride = False
        Me.chkShowAdminOrderTradeMessages.TabIndex = 31
        Me.chkShowAdminOrderTradeMessages.Text = "Show Only Order/Trade/Admin Messages"
        Me.chkShowAdminOrderTradeMessages.UseVisualStyleBackColor = False
        '
        'grpConfirmationMessage
        '
        Me.grpConfirmationMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpConfirmationMessage.Controls.Add(Me.lblSellConfirmMsgColor)
        Me.grpConfirmationMessage.Controls.Add(Me.lblSellConfirmMsgColorLabel)
        Me.grpConfirmationMessage.Controls.Add(Me.lblBuyConfirmMsgColor)
        Me.grpConfirmationMessage.Controls.Add(Me.lblBuyConfirmMsgColorLabel)
        Me.grpConfirmationMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpConfirmationMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpConfirmationMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpConfirmationMessage.Location = New System.Drawing.Point(8, 16)
        Me.grpConfirmationMessage.Name = "grpConfirmationMessage"
        Me.grpConfirmationMessage.Size = New System.Drawing.Size(568, 78)
        Me.grpConfirmationMessage.SkipBackColorOverride = False
        Me.grpConfirmationMessage.SkipFontOverride = False
        Me.grpConfirmationMessage.SkipForeColorOverride = False
        Me.grpConfirmationMessage.TabIndex = 28
        Me.grpConfirmationMessage.TabStop = False
        Me.grpConfirmationMessage.Text = "Confirmation Message Colours"
        '
        'grpTradeMessage
        '
        Me.grpTradeMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpTradeMessage.Controls.Add(Me.lblBuyTradeMsgColor)
        Me.grpTradeMessage.Controls.Add(Me.lblBUYTradeMsgColorLabel)
        Me.grpTradeMessage.Controls.Add(Me.lblSellTradeMsgColor)
        Me.grpTradeMessage.Controls.Add(Me.lblSELLTradeMsgColorLabel)
        Me.grpTradeMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpTradeMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpTradeMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpTradeMessage.Location = New System.Drawing.Point(8, 104)
        Me.grpTradeMessage.Name = "grpTradeMessage"
        Me.grpTradeMessage.Size = New System.Drawing.Size(568, 80)
        Me.grpTradeMessage.SkipBackColorOverride = False
        Me.grpTradeMessage.SkipFontOverride = False
        Me.grpTradeMessage.SkipForeColorOverride = False
        Me.grpTradeMessage.TabIndex = 29
        Me.grpTradeMessage.TabStop = False
        Me.grpTradeMessage.Text = "Trade Message Colours"
        '
        'grpTradeTicker
        '
        Me.grpTradeTicker.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpTradeTicker.Controls.Add(Me.lblTickerBuyColor)
        Me.grpTradeTicker.Controls.Add(Me.lblTickerSellColorLab)
        Me.grpTradeTicker.Controls.Add(Me.lblTickerSellColor)
        Me.grpTradeTicker.Controls.Add(Me.lblTickerBuyColorLab)
        Me.grpTradeTicker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpTradeTicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpTradeTicker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpTradeTicker.Location = New System.Drawing.Point(8, 200)
        Me.grpTradeTicker.Name = "grpTradeTicker"
        Me.grpTradeTicker.Size = New System.Drawing.Size(568, 80)
        Me.grpTradeTicker.SkipBackColorOverride = False
        Me.grpTradeTicker.SkipFontOverride = False
        Me.grpTradeTicker.SkipForeColorOverride = False
        Me.grpTradeTicker.TabIndex = 30
        Me.grpTradeTicker.TabStop = False
        Me.grpTradeTicker.Text = "Trade Ticker Message Colours"
        '
        'lblTickerBuyColor
        '
        Me.lblTickerBuyColor.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblTickerBuyColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblTickerBuyColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTickerBuyColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTickerBuyColor.Location = New System.Drawing.Point(344, 16)
        Me.lblTickerBuyColor.Name = "lblTickerBuyColor"
        Me.lblTickerBuyColor.Size = New System.Drawing.Size(40, 24)
        Me.lblTickerBuyColor.TabIndex = 27
        Me.lblTickerBuyColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTickerSellColorLab
        '
        Me.lblTickerSellColorLab.AutoSize = True
        Me.lblTickerSellColorLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerSellColorLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTickerSellColorLab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTickerSellColorLab.Location = New System.Drawing.Point(40, 48)
        Me.lblTickerSellColorLab.Name = "lblTickerSellColorLab"
        Me.lblTickerSellColorLab.Size = New System.Drawing.Size(121, 13)
        Me.lblTickerSellColorLab.SkipBackColorOverride = False
        Me.lblTickerSellColorLab.SkipFontOverride = False
        Me.lblTickerSellColorLab.SkipForeColorOverride = False
        Me.lblTickerSellColorLab.TabIndex = 25
        Me.lblTickerSellColorLab.Text = "Trade Ticker Sell Colour"
        Me.lblTickerSellColorLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTickerSellColor
        '
        Me.lblTickerSellColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblTickerSellColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTickerSellColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTickerSellColor.Location = New System.Drawing.Point(344, 48)
        Me.lblTickerSellColor.Name = "lblTickerSellColor"
        Me.lblTickerSellColor.Size = New System.Drawing.Size(40, 24)
        Me.lblTickerSellColor.TabIndex = 26
        Me.lblTickerSellColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTickerBuyColorLab
        '
        Me.lblTickerBuyColorLab.AutoSize = True
        Me.lblTickerBuyColorLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerBuyColorLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTickerBuyColorLab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTickerBuyColorLab.Location = New System.Drawing.Point(40, 16)
        Me.lblTickerBuyColorLab.Name = "lblTickerBuyColorLab"
        Me.lblTickerBuyColorLab.Size = New System.Drawing.Size(122, 13)
        Me.lblTickerBuyColorLab.SkipBackColorOverride = False
        Me.lblTickerBuyColorLab.SkipFontOverride = False
        Me.lblTickerBuyColorLab.SkipForeColorOverride = False
        Me.lblTickerBuyColorLab.TabIndex = 24
        Me.lblTickerBuyColorLab.Text = "Trade Ticker Buy Colour"
        Me.lblTickerBuyColorLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tapArbitrage
        '
        Me.tapArbitrage.BackColor = System.Drawing.SystemColors.Control
        Me.tapArbitrage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapArbitrage.Controls.Add(Me.lblArbitrageOrderPrice)
        Me.tapArbitrage.Controls.Add(Me.lblArbitrageOrderValue)
        Me.tapArbitrage.Controls.Add(Me.txtArbitrageOrderFixedVolumeValue)
        Me.tapArbitrage.Controls.Add(Me.lblArbitrageOrderFixedOrder)

    End Sub

End Class
