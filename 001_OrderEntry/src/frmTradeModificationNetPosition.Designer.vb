<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTradeModificationNetPosition
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblMaxQuantityValue = New GUI.cmpLabel(Me.components)
        Me.cboIntradayDelivery = New GUI.cmpCombobox(Me.components)
        Me.lblIntradayDelivery = New GUI.cmpLabel(Me.components)
        Me.cboBuySell = New GUI.cmpCombobox(Me.components)
        Me.lblBuySellIndicator = New GUI.cmpLabel(Me.components)
        Me.lblDecleration = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnOK = New GUI.cmpButton(Me.components)
        Me.txtQty = New GUI.cmpTextbox(Me.components)
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'lblMaxQuantityValue
        '
        Me.lblMaxQuantityValue.AutoSize = True
        Me.lblMaxQuantityValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxQuantityValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxQuantityValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxQuantityValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxQuantityValue.Location = New System.Drawing.Point(175, 36)
        Me.lblMaxQuantityValue.Name = "lblMaxQuantityValue"
        Me.lblMaxQuantityValue.Size = New System.Drawing.Size(10, 13)
        Me.lblMaxQuantityValue.SkipBackColorOverride = False
        Me.lblMaxQuantityValue.SkipFontOverride = False
        Me.lblMaxQuantityValue.SkipForeColorOverride = False
        Me.lblMaxQuantityValue.TabIndex = 16
        Me.lblMaxQuantityValue.Text = "."
        '
        'cboIntradayDelivery
        '
        Me.cboIntradayDelivery.BackColor = System.Drawing.Color.White
        Me.cboIntradayDelivery.Enabled = False
        Me.cboIntradayDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIntradayDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIntradayDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboIntradayDelivery.FormattingEnabled = True
        Me.cboIntradayDelivery.IS_ReadOnly = False
        Me.cboIntradayDelivery.Location = New System.Drawing.Point(359, 3)
        Me.cboIntradayDelivery.Name = "cboIntradayDelivery"
        Me.cboIntradayDelivery.Size = New System.Drawing.Size(82, 21)
        Me.cboIntradayDelivery.TabIndex = 15
        '
        'lblIntradayDelivery
        '
        Me.lblIntradayDelivery.AutoSize = True
        Me.lblIntradayDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntradayDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntradayDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIntradayDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntradayDelivery.Location = New System.Drawing.Point(270, 8)
        Me.lblIntradayDelivery.Name = "lblIntradayDelivery"
        Me.lblIntradayDelivery.Size = New System.Drawing.Size(88, 13)
        Me.lblIntradayDelivery.SkipBackColorOverride = False
        Me.lblIntradayDelivery.SkipFontOverride = False
        Me.lblIntradayDelivery.SkipForeColorOverride = False
        Me.lblIntradayDelivery.TabIndex = 14
        Me.lblIntradayDelivery.Text = "Intraday/Delivery"
        '
        'cboBuySell
        '
        Me.cboBuySell.BackColor = System.Drawing.Color.White
        Me.cboBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBuySell.FormattingEnabled = True
        Me.cboBuySell.IS_ReadOnly = False
        Me.cboBuySell.Items.AddRange(New Object() {"Buy", "Sell"})
        Me.cboBuySell.Location = New System.Drawing.Point(359, 31)
        Me.cboBuySell.Name = "cboBuySell"
        Me.cboBuySell.Size = New System.Drawing.Size(82, 21)
        Me.cboBuySell.TabIndex = 13
        '
        'lblBuySellIndicator
        '
        Me.lblBuySellIndicator.AutoSize = True
        Me.lblBuySellIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuySellIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySellIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuySellIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySellIndicator.Location = New System.Drawing.Point(263, 36)
        Me.lblBuySellIndicator.Name = "lblBuySellIndicator"
        Me.lblBuySellIndicator.Size = New System.Drawing.Size(89, 13)
        Me.lblBuySellIndicator.SkipBackColorOverride = False
        Me.lblBuySellIndicator.SkipFontOverride = False
        Me.lblBuySellIndicator.SkipForeColorOverride = False
        Me.lblBuySellIndicator.TabIndex = 12
        Me.lblBuySellIndicator.Text = "Buy Sell Indicator"
        '
        'lblDecleration
        '
        Me.lblDecleration.AutoSize = True
        Me.lblDecleration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecleration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDecleration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDecleration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecleration.Location = New System.Drawing.Point(12, 36)
        Me.lblDecleration.Name = "lblDecleration"
        Me.lblDecleration.Size = New System.Drawing.Size(69, 13)
        Me.lblDecleration.SkipBackColorOverride = False
        Me.lblDecleration.SkipFontOverride = False
        Me.lblDecleration.SkipForeColorOverride = False
        Me.lblDecleration.TabIndex = 11
        Me.lblDecleration.Text = "Max Quantity"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(457, 31)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(55, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ChangeBackGroundImageAtRunTime = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(457, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.OverrideForeColor = False
        Me.btnOK.Size = New System.Drawing.Size(55, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.White
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQty.Location = New System.Drawing.Point(175, 4)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(84, 20)
        Me.txtQty.TabIndex = 8
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(12, 8)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(156, 13)
        Me.lblNote.SkipBackColorOverride = False
        Me.lblNote.SkipFontOverride = False
        Me.lblNote.SkipForeColorOverride = False
        Me.lblNote.TabIndex = 7
        Me.lblNote.Text = "Quantity For Partial Modification"
        '
        'frmTradeModificationNetPosition
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 53)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMaxQuantityValue)
        Me.Controls.Add(Me.cboIntradayDelivery)
        Me.Controls.Add(Me.lblIntradayDelivery)
        Me.Controls.Add(Me.cboBuySell)
        Me.Controls.Add(Me.lblBuySellIndicator)
        Me.Controls.Add(Me.lblDecleration)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lblNote)
        Me.Name = "frmTradeModificationNetPosition"
        Me.Text = "Trade Modification"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDecleration As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnOK As GUI.cmpButton
    Friend WithEvents txtQty As GUI.cmpTextbox
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents lblBuySellIndicator As GUI.cmpLabel
    Friend WithEvents cboBuySell As GUI.cmpCombobox
    Friend WithEvents cboIntradayDelivery As GUI.cmpCombobox
    Friend WithEvents lblIntradayDelivery As GUI.cmpLabel
    Friend WithEvents lblMaxQuantityValue As GUI.cmpLabel
End Class
