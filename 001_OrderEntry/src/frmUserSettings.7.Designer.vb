Imports GUI

Partial Public Class frmUserSettings
    Inherits cmpForm

    Private Sub InitializeComponentPart7()


        Me.tapArbitrage.Controls.Add(Me.cboArbitrageOrderPrice)
        Me.tapArbitrage.Controls.Add(Me.cboArbitrageOrderVolume)
        Me.tapArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapArbitrage.Location = New System.Drawing.Point(4, 160)
        Me.tapArbitrage.MyText = "Arbitrage   "
        Me.tapArbitrage.Name = "tapArbitrage"
        Me.tapArbitrage.ShowCloseButton = False
        Me.tapArbitrage.Size = New System.Drawing.Size(192, 0)
        Me.tapArbitrage.TabIndex = 2
        Me.tapArbitrage.Text = "Arbitrage   "
        '
        'lblGridFill
        '
        Me.lblGridFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblGridFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridFill.ForeColor = System.Drawing.Color.Black
        Me.lblGridFill.Location = New System.Drawing.Point(320, 16)
        Me.lblGridFill.Name = "lblGridFill"
        Me.lblGridFill.Size = New System.Drawing.Size(88, 20)
        Me.lblGridFill.TabIndex = 5
        Me.lblGridFill.Text = "Preview"
        Me.lblGridFill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fdlgFontDialog
        '
        Me.fdlgFontDialog.Color = System.Drawing.SystemColors.ControlText
        '
        'chkDefaultProAuction
        '
        Me.chkDefaultProAuction.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultProAuction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDefaultProAuction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDefaultProAuction.Location = New System.Drawing.Point(283, 455)
        Me.chkDefaultProAuction.Name = "chkDefaultProAuction"
        Me.chkDefaultProAuction.Size = New System.Drawing.Size(183, 17)
        Me.chkDefaultProAuction.SkipBackColorOverride = False
        Me.chkDefaultProAuction.SkipFontOverride = False
        Me.chkDefaultProAuction.SkipForeColorOverride = False
        Me.chkDefaultProAuction.TabIndex = 13
        Me.chkDefaultProAuction.Text = "Default Pro in Auction Order Entry"
        Me.chkDefaultProAuction.UseVisualStyleBackColor = False
        '
        'chkIsOrdbkOwnOnF3
        '
        Me.chkIsOrdbkOwnOnF3.BackColor = System.Drawing.SystemColors.Control
        Me.chkIsOrdbkOwnOnF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIsOrdbkOwnOnF3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkIsOrdbkOwnOnF3.Location = New System.Drawing.Point(283, 471)
        Me.chkIsOrdbkOwnOnF3.Name = "chkIsOrdbkOwnOnF3"
        Me.chkIsOrdbkOwnOnF3.Size = New System.Drawing.Size(183, 17)
        Me.chkIsOrdbkOwnOnF3.SkipBackColorOverride = False
        Me.chkIsOrdbkOwnOnF3.SkipFontOverride = False
        Me.chkIsOrdbkOwnOnF3.SkipForeColorOverride = False
        Me.chkIsOrdbkOwnOnF3.TabIndex = 18
        Me.chkIsOrdbkOwnOnF3.Tag = ""
        Me.chkIsOrdbkOwnOnF3.Text = "Is Order Book Own On F3"
        Me.chkIsOrdbkOwnOnF3.UseVisualStyleBackColor = False
        '
        'chkIsTrdbkOwnOnF8
        '
        Me.chkIsTrdbkOwnOnF8.BackColor = System.Drawing.SystemColors.Control
        Me.chkIsTrdbkOwnOnF8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIsTrdbkOwnOnF8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkIsTrdbkOwnOnF8.Location = New System.Drawing.Point(283, 488)
        Me.chkIsTrdbkOwnOnF8.Name = "chkIsTrdbkOwnOnF8"
        Me.chkIsTrdbkOwnOnF8.Size = New System.Drawing.Size(183, 17)
        Me.chkIsTrdbkOwnOnF8.SkipBackColorOverride = False
        Me.chkIsTrdbkOwnOnF8.SkipFontOverride = False
        Me.chkIsTrdbkOwnOnF8.SkipForeColorOverride = False
        Me.chkIsTrdbkOwnOnF8.TabIndex = 19
        Me.chkIsTrdbkOwnOnF8.Text = "Is Trade book Own On F8"
        Me.chkIsTrdbkOwnOnF8.UseVisualStyleBackColor = False
        '
        'chkOrderQtyBlnkOnOpen
        '
        Me.chkOrderQtyBlnkOnOpen.AutoSize = True
        Me.chkOrderQtyBlnkOnOpen.BackColor = System.Drawing.SystemColors.Control
        Me.chkOrderQtyBlnkOnOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOrderQtyBlnkOnOpen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOrderQtyBlnkOnOpen.Location = New System.Drawing.Point(283, 504)
        Me.chkOrderQtyBlnkOnOpen.Name = "chkOrderQtyBlnkOnOpen"
        Me.chkOrderQtyBlnkOnOpen.Size = New System.Drawing.Size(178, 17)
        Me.chkOrderQtyBlnkOnOpen.SkipBackColorOverride = False
        Me.chkOrderQtyBlnkOnOpen.SkipFontOverride = False
        Me.chkOrderQtyBlnkOnOpen.SkipForeColorOverride = False
        Me.chkOrderQtyBlnkOnOpen.TabIndex = 20
        Me.chkOrderQtyBlnkOnOpen.Text = "Open Order Entry with Qty blank"
        Me.chkOrderQtyBlnkOnOpen.UseVisualStyleBackColor = False
        '
        'chkDisableSymInOrderEntry
        '
        Me.chkDisableSymInOrderEntry.AutoSize = True
        Me.chkDisableSymInOrderEntry.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisableSymInOrderEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDisableSymInOrderEntry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDisableSymInOrderEntry.Location = New System.Drawing.Point(283, 520)
        Me.chkDisableSymInOrderEntry.Name = "chkDisableSymInOrderEntry"
        Me.chkDisableSymInOrderEntry.Size = New System.Drawing.Size(166, 17)
        Me.chkDisableSymInOrderEntry.SkipBackColorOverride = False
        Me.chkDisableSymInOrderEntry.SkipFontOverride = False
        Me.chkDisableSymInOrderEntry.SkipForeColorOverride = False
        Me.chkDisableSymInOrderEntry.TabIndex = 21
        Me.chkDisableSymInOrderEntry.Text = "Disable Symbol In Order Entry"
        Me.chkDisableSymInOrderEntry.UseVisualStyleBackColor = False
        '
        'chkAlwaysOpenAllInNetPos
        '
        Me.chkAlwaysOpenAllInNetPos.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysOpenAllInNetPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAlwaysOpenAllInNetPos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAlwaysOpenAllInNetPos.Location = New System.Drawing.Point(8, 461)
        Me.chkAlwaysOpenAllInNetPos.Name = "chkAlwaysOpenAllInNetPos"
        Me.chkAlwaysOpenAllInNetPos.Size = New System.Drawing.Size(213, 17)
        Me.chkAlwaysOpenAllInNetPos.SkipBackColorOverride = False
        Me.chkAlwaysOpenAllInNetPos.SkipFontOverride = False
        Me.chkAlwaysOpenAllInNetPos.SkipForeColorOverride = False
        Me.chkAlwaysOpenAllInNetPos.TabIndex = 8
        Me.chkAlwaysOpenAllInNetPos.Text = "Always Open NetPosition with All"
        Me.chkAlwaysOpenAllInNetPos.UseVisualStyleBackColor = False
        '
        'frmUserSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(583, 668)
        Me.Controls.Add(Me.tabUserSettings)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(424, 340)
        Me.MyText = "User Settings"
        Me.Name = "frmUserSettings"
        Me.Text = "User Settings"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.tabUserSettings, 0)
        Me.tabUserSettings.ResumeLayout(False)
        Me.tapOrderSettings.ResumeLayout(False)
        Me.tapOrderSettings.PerformLayout()
        Me.CmpGroupBox3.ResumeLayout(False)
        Me.CmpGroupBox3.PerformLayout()
        Me.CmpGroupBox2.ResumeLayout(False)
        Me.grpExchMarketDef.ResumeLayout(False)
        Me.grpExchMarketDef.PerformLayout()
        Me.grpOrderAlerts.ResumeLayout(False)
        Me.grpOrderBounds.ResumeLayout(False)
        Me.grpOrderBounds.PerformLayout()
        Me.grpOrderConfirmation.ResumeLayout(False)
        Me.grpOrderConfirmation.PerformLayout()
        Me.grpDefaultValues.ResumeLayout(False)
        Me.grpDefaultValues.PerformLayout()
        Me.GrpDefClient.ResumeLayout(False)
        Me.GrpDefClient.PerformLayout()
        Me.grpOrderQtyLots.ResumeLayout(False)
        Me.grpOrderQtyLots.PerformLayout()
        Me.tapConnectionSettings.ResumeLayout(False)
        Me.tapGeneral.ResumeLayout(False)
        Me.tapGeneral.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpUserSearchSpeed.ResumeLayout(False)
        Me.grpUserSearchSpeed.PerformLayout()
        CType(Me.tbUserSearchSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.trkScripSearchSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapMBPColor.ResumeLayout(False)
        Me.grpMBPForeColor.ResumeLayout(False)
        Me.grpMBPForeColor.PerformLayout()
        Me.grpMBPBakColor.ResumeLayout(False)
        Me.grpMBPBakColor.PerformLayout()
        Me.tapMWColorSettings.ResumeLayout(False)
        Me.grpMarketWatchTicks.ResumeLayout(False)
        Me.grpDownColor.ResumeLayout(False)
        Me.grpDownColor.PerformLayout()
        Me.grpNoChange.ResumeLayout(False)
        Me.grpNoChange.PerformLayout()
        Me.grpUpColors.ResumeLayout(False)
        Me.grpUpColors.PerformLayout()
        Me.grpGridBackground.ResumeLayout(False)
        Me.grpGridBackground.PerformLayout()
        Me.tapListColourSettings.ResumeLayout(False)
        Me.tapMessageColor.ResumeLayout(False)
        Me.tapMessageColor.PerformLayout()
        Me.grpConfirmationMessage.ResumeLayout(False)
        Me.grpConfirmationMessage.PerformLayout()
        Me.grpTradeMessage.ResumeLayout(False)
        Me.grpTradeMessage.PerformLayout()
        Me.grpTradeTicker.ResumeLayout(False)
        Me.grpTradeTicker.PerformLayout()
        Me.tapArbitrage.ResumeLayout(False)
        Me.tapArbitrage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
