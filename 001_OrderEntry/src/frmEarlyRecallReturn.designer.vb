<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEarlyRecallReturn
    Inherits GUI.cmpForm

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
        Me.components = New System.ComponentModel.Container
        Me.txtOrderNo = New GUI.cmpTextbox(Me.components)
        Me.lblOrderNo = New GUI.cmpLabel(Me.components)
        Me.BackOffice1 = New LoginBackOfficeIdControl.BackOffice
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.lblQty = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblAmount = New GUI.cmpLabel(Me.components)
        Me.txtAmount = New GUI.cmpTextbox(Me.components)
        Me.btnPlaceOrder = New System.Windows.Forms.Button
        Me.txtExpity = New GUI.cmpTextbox(Me.components)
        Me.lblExpiry = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.tblpMain = New System.Windows.Forms.TableLayoutPanel
        Me.lblRollOver = New GUI.cmpLabel(Me.components)
        Me.cboRollOver = New GUI.cmpCombobox(Me.components)
        Me.tblpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOrderNo
        '
        Me.txtOrderNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOrderNo.BackColor = System.Drawing.Color.White
        Me.txtOrderNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNo.Enabled = False
        Me.txtOrderNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderNo.Location = New System.Drawing.Point(702, 26)
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.Size = New System.Drawing.Size(1, 20)
        Me.txtOrderNo.TabIndex = 2
        Me.txtOrderNo.Visible = False
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOrderNo.AutoSize = True
        Me.lblOrderNo.BackColor = System.Drawing.Color.MediumBlue
        Me.lblOrderNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderNo.ForeColor = System.Drawing.Color.Black
        Me.lblOrderNo.Location = New System.Drawing.Point(702, 5)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(1, 13)
        Me.lblOrderNo.SkipBackColorOverride = False
        Me.lblOrderNo.SkipFontOverride = True
        Me.lblOrderNo.SkipForeColorOverride = True
        Me.lblOrderNo.TabIndex = 15
        Me.lblOrderNo.Text = "OrderNo :"
        Me.lblOrderNo.Visible = False
        '
        'BackOffice1
        '
        Me.BackOffice1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BackOffice1.BackColor = System.Drawing.Color.MediumBlue
        Me.BackOffice1.CheckInstrumentFlag = False
        Me.BackOffice1.CurrentDMA_Broker = Nothing
        Me.BackOffice1.Enabled = False
        Me.BackOffice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BackOffice1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BackOffice1.Location = New System.Drawing.Point(542, 3)
        Me.BackOffice1.LoginDetails = Nothing
        Me.BackOffice1.Name = "BackOffice1"
        Me.BackOffice1.SearchInstitutionalClientsOnly = False
        Me.BackOffice1.ShowAccountPrefix = False
        Me.BackOffice1.Size = New System.Drawing.Size(146, 17)
        Me.BackOffice1.SkipOverride = False
        Me.BackOffice1.TabIndex = 1
        Me.BackOffice1.UserId = CType(0, Long)
        '
        'CmpLabel10
        '
        Me.CmpLabel10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.Color.MediumBlue
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.ForeColor = System.Drawing.Color.White
        Me.CmpLabel10.Location = New System.Drawing.Point(462, 5)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = True
        Me.CmpLabel10.SkipForeColorOverride = True
        Me.CmpLabel10.TabIndex = 19
        Me.CmpLabel10.Text = "Client ID :"
        '
        'lblQty
        '
        Me.lblQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblQty.AutoSize = True
        Me.lblQty.BackColor = System.Drawing.Color.MediumBlue
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.ForeColor = System.Drawing.Color.White
        Me.lblQty.Location = New System.Drawing.Point(3, 28)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(52, 13)
        Me.lblQty.SkipBackColorOverride = False
        Me.lblQty.SkipFontOverride = True
        Me.lblQty.SkipForeColorOverride = True
        Me.lblQty.TabIndex = 21
        Me.lblQty.Text = "Quantity :"
        '
        'txtQuantity
        '
        Me.txtQuantity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtQuantity.BackColor = System.Drawing.Color.White
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQuantity.Location = New System.Drawing.Point(79, 26)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(84, 20)
        Me.txtQuantity.TabIndex = 20
        '
        'lblAmount
        '
        Me.lblAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAmount.AutoSize = True
        Me.lblAmount.BackColor = System.Drawing.Color.MediumBlue
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAmount.ForeColor = System.Drawing.Color.White
        Me.lblAmount.Location = New System.Drawing.Point(239, 28)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(35, 13)
        Me.lblAmount.SkipBackColorOverride = False
        Me.lblAmount.SkipFontOverride = True
        Me.lblAmount.SkipForeColorOverride = True
        Me.lblAmount.TabIndex = 17
        Me.lblAmount.Text = "PRC :"
        '
        'txtAmount
        '
        Me.txtAmount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAmount.BackColor = System.Drawing.Color.White
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAmount.Location = New System.Drawing.Point(302, 26)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(84, 20)
        Me.txtAmount.TabIndex = 0
        '
        'btnPlaceOrder
        '
        Me.btnPlaceOrder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPlaceOrder.AutoSize = True
        Me.btnPlaceOrder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnPlaceOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlaceOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPlaceOrder.Location = New System.Drawing.Point(704, 4)
        Me.btnPlaceOrder.Name = "btnPlaceOrder"
        Me.tblpMain.SetRowSpan(Me.btnPlaceOrder, 2)
        Me.btnPlaceOrder.Size = New System.Drawing.Size(108, 38)
        Me.btnPlaceOrder.TabIndex = 7
        Me.btnPlaceOrder.Text = "Early Recall"
        Me.btnPlaceOrder.UseVisualStyleBackColor = False
        '
        'txtExpity
        '
        Me.txtExpity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpity.BackColor = System.Drawing.Color.White
        Me.txtExpity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpity.Enabled = False
        Me.txtExpity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpity.Location = New System.Drawing.Point(302, 3)
        Me.txtExpity.Name = "txtExpity"
        Me.txtExpity.Size = New System.Drawing.Size(84, 20)
        Me.txtExpity.TabIndex = 24
        '
        'lblExpiry
        '
        Me.lblExpiry.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExpiry.AutoSize = True
        Me.lblExpiry.BackColor = System.Drawing.Color.MediumBlue
        Me.lblExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiry.ForeColor = System.Drawing.Color.White
        Me.lblExpiry.Location = New System.Drawing.Point(239, 5)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.Size = New System.Drawing.Size(41, 13)
        Me.lblExpiry.SkipBackColorOverride = False
        Me.lblExpiry.SkipFontOverride = True
        Me.lblExpiry.SkipForeColorOverride = True
        Me.lblExpiry.TabIndex = 23
        Me.lblExpiry.Text = "Expiry :"
        '
        'txtSymbol
        '
        Me.txtSymbol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Enabled = False
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(79, 3)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(139, 20)
        Me.txtSymbol.TabIndex = 22
        '
        'lblSymbol
        '
        Me.lblSymbol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.Color.MediumBlue
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.ForeColor = System.Drawing.Color.White
        Me.lblSymbol.Location = New System.Drawing.Point(3, 5)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(47, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = True
        Me.lblSymbol.SkipForeColorOverride = True
        Me.lblSymbol.TabIndex = 10
        Me.lblSymbol.Text = "Symbol :"
        '
        'tblpMain
        '
        Me.tblpMain.BackColor = System.Drawing.Color.MediumBlue
        Me.tblpMain.ColumnCount = 8
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.tblpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.tblpMain.Controls.Add(Me.lblSymbol, 0, 0)
        Me.tblpMain.Controls.Add(Me.txtSymbol, 1, 0)
        Me.tblpMain.Controls.Add(Me.lblExpiry, 2, 0)
        Me.tblpMain.Controls.Add(Me.txtExpity, 3, 0)
        Me.tblpMain.Controls.Add(Me.lblOrderNo, 6, 0)
        Me.tblpMain.Controls.Add(Me.BackOffice1, 5, 0)
        Me.tblpMain.Controls.Add(Me.CmpLabel10, 4, 0)
        Me.tblpMain.Controls.Add(Me.lblQty, 0, 1)
        Me.tblpMain.Controls.Add(Me.txtQuantity, 1, 1)
        Me.tblpMain.Controls.Add(Me.lblAmount, 2, 1)
        Me.tblpMain.Controls.Add(Me.txtAmount, 3, 1)
        Me.tblpMain.Controls.Add(Me.btnPlaceOrder, 7, 0)
        Me.tblpMain.Controls.Add(Me.lblRollOver, 4, 1)
        Me.tblpMain.Controls.Add(Me.txtOrderNo, 6, 1)
        Me.tblpMain.Controls.Add(Me.cboRollOver, 5, 1)
        Me.tblpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpMain.Location = New System.Drawing.Point(0, 0)
        Me.tblpMain.Name = "tblpMain"
        Me.tblpMain.RowCount = 2
        Me.tblpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 52.17391!))
        Me.tblpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 47.82609!))
        Me.tblpMain.Size = New System.Drawing.Size(826, 46)
        Me.tblpMain.TabIndex = 3
        '
        'lblRollOver
        '
        Me.lblRollOver.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRollOver.AutoSize = True
        Me.lblRollOver.BackColor = System.Drawing.Color.MediumBlue
        Me.lblRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRollOver.ForeColor = System.Drawing.Color.White
        Me.lblRollOver.Location = New System.Drawing.Point(462, 28)
        Me.lblRollOver.Name = "lblRollOver"
        Me.lblRollOver.Size = New System.Drawing.Size(54, 13)
        Me.lblRollOver.SkipBackColorOverride = False
        Me.lblRollOver.SkipFontOverride = True
        Me.lblRollOver.SkipForeColorOverride = True
        Me.lblRollOver.TabIndex = 25
        Me.lblRollOver.Text = "RollOver :"
        Me.lblRollOver.Visible = False
        '
        'cboRollOver
        '
        Me.cboRollOver.BackColor = System.Drawing.Color.White
        Me.cboRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRollOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRollOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRollOver.FormattingEnabled = True
        Me.cboRollOver.IS_ReadOnly = False
        Me.cboRollOver.Location = New System.Drawing.Point(542, 26)
        Me.cboRollOver.Name = "cboRollOver"
        Me.cboRollOver.Size = New System.Drawing.Size(146, 21)
        Me.cboRollOver.TabIndex = 26
        Me.cboRollOver.Visible = False
        '
        'frmEarlyRecallReturn
        '
        Me.AcceptButton = Me.btnPlaceOrder
        Me.AllowWinStateSave = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 68)
        Me.Controls.Add(Me.tblpMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(1014, 97)
        Me.MyText = "Early Recall/Return"
        Me.Name = "frmEarlyRecallReturn"
        Me.Text = "Early Recall/Return"
        Me.Controls.SetChildIndex(Me.tblpMain, 0)
        Me.tblpMain.ResumeLayout(False)
        Me.tblpMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOrderNo As GUI.cmpTextbox
    Friend WithEvents lblOrderNo As GUI.cmpLabel
    Friend WithEvents BackOffice1 As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents lblAmount As GUI.cmpLabel
    Friend WithEvents txtAmount As GUI.cmpTextbox
    Friend WithEvents btnPlaceOrder As System.Windows.Forms.Button
    Friend WithEvents txtExpity As GUI.cmpTextbox
    Friend WithEvents lblExpiry As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents tblpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRollOver As GUI.cmpLabel
    Friend WithEvents cboRollOver As GUI.cmpCombobox
End Class
