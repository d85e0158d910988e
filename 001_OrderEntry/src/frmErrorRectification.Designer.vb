Partial Public Class frmErrorRectification
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblSeriesCode As GUI.cmpLabel
    Friend WithEvents txtSeriesCode As GUI.cmpTextbox
    Friend WithEvents lblVolume As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents lblBuyClientType As GUI.cmpLabel
    Friend WithEvents lblSellClientType As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents cboBuyClientType As GUI.cmpCombobox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents ctlBuyClientBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents ctlSellClientBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblBuyClientAccount As GUI.cmpLabel
    Friend WithEvents cboSellClientType As GUI.cmpCombobox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSeriesCode = New GUI.cmpLabel(Me.components)
        Me.txtSeriesCode = New GUI.cmpTextbox(Me.components)
        Me.lblVolume = New GUI.cmpLabel(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.lblBuyClientType = New GUI.cmpLabel(Me.components)
        Me.lblSellClientType = New GUI.cmpLabel(Me.components)
        Me.lblBuyClientAccount = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.ctlBuyClientBackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.ctlSellClientBackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.cboBuyClientType = New GUI.cmpCombobox(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.cboSellClientType = New GUI.cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'lblSeriesCode
        '
        Me.lblSeriesCode.AutoSize = True
        Me.lblSeriesCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesCode.Location = New System.Drawing.Point(8, 13)
        Me.lblSeriesCode.Name = "lblSeriesCode"
        Me.lblSeriesCode.Size = New System.Drawing.Size(66, 16)
        Me.lblSeriesCode.SkipBackColorOverride = False
        Me.lblSeriesCode.SkipFontOverride = False
        Me.lblSeriesCode.SkipForeColorOverride = False
        Me.lblSeriesCode.TabIndex = 0
        Me.lblSeriesCode.Text = "Series Code"
        '
        'txtSeriesCode
        '
        Me.txtSeriesCode.BackColor = System.Drawing.Color.White
        Me.txtSeriesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeriesCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeriesCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeriesCode.Location = New System.Drawing.Point(80, 13)
        Me.txtSeriesCode.Name = "txtSeriesCode"
        Me.txtSeriesCode.Size = New System.Drawing.Size(96, 20)
        Me.txtSeriesCode.TabIndex = 1
        Me.txtSeriesCode.Text = ""
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume.Location = New System.Drawing.Point(192, 13)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(22, 16)
        Me.lblVolume.SkipBackColorOverride = False
        Me.lblVolume.SkipFontOverride = False
        Me.lblVolume.SkipForeColorOverride = False
        Me.lblVolume.TabIndex = 2
        Me.lblVolume.Text = "Qty"
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(352, 13)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(30, 16)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 4
        Me.lblPrice.Text = "Price"
        '
        'txtQuantity
        '
        Me.txtQuantity.BackColor = System.Drawing.Color.White
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQuantity.Location = New System.Drawing.Point(232, 13)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(96, 20)
        Me.txtQuantity.TabIndex = 3
        Me.txtQuantity.Text = ""
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(416, 13)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(88, 20)
        Me.txtPrice.TabIndex = 5
        Me.txtPrice.Text = ""
        '
        'lblBuyClientType
        '
        Me.lblBuyClientType.AutoSize = True
        Me.lblBuyClientType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyClientType.Location = New System.Drawing.Point(8, 53)
        Me.lblBuyClientType.Name = "lblBuyClientType"
        Me.lblBuyClientType.Size = New System.Drawing.Size(84, 16)
        Me.lblBuyClientType.SkipBackColorOverride = False
        Me.lblBuyClientType.SkipFontOverride = False
        Me.lblBuyClientType.SkipForeColorOverride = False
        Me.lblBuyClientType.TabIndex = 6
        Me.lblBuyClientType.Text = "Buy Client Type"
        '
        'lblSellClientType
        '
        Me.lblSellClientType.AutoSize = True
        Me.lblSellClientType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellClientType.Location = New System.Drawing.Point(336, 53)
        Me.lblSellClientType.Name = "lblSellClientType"
        Me.lblSellClientType.Size = New System.Drawing.Size(83, 16)
        Me.lblSellClientType.SkipBackColorOverride = False
        Me.lblSellClientType.SkipFontOverride = False
        Me.lblSellClientType.SkipForeColorOverride = False
        Me.lblSellClientType.TabIndex = 10
        Me.lblSellClientType.Text = "Sell Client Type"
        '
        'lblBuyClientAccount
        '
        Me.lblBuyClientAccount.AutoSize = True
        Me.lblBuyClientAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyClientAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyClientAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyClientAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyClientAccount.Location = New System.Drawing.Point(176, 53)
        Me.lblBuyClientAccount.Name = "lblBuyClientAccount"
        Me.lblBuyClientAccount.Size = New System.Drawing.Size(49, 16)
        Me.lblBuyClientAccount.SkipBackColorOverride = False
        Me.lblBuyClientAccount.SkipFontOverride = False
        Me.lblBuyClientAccount.SkipForeColorOverride = False
        Me.lblBuyClientAccount.TabIndex = 8
        Me.lblBuyClientAccount.Text = "Buy  Acc"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(504, 53)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(45, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 12
        Me.CmpLabel2.Text = "Sell Acc"
        '
        'ctlBuyClientBackOffice
        '
        Me.ctlBuyClientBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBuyClientBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBuyClientBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBuyClientBackOffice.Location = New System.Drawing.Point(232, 53)
        Me.ctlBuyClientBackOffice.LoginDetails = Nothing
        Me.ctlBuyClientBackOffice.Name = "ctlBuyClientBackOffice"
        Me.ctlBuyClientBackOffice.ShowAccountPrefix = False
        Me.ctlBuyClientBackOffice.Size = New System.Drawing.Size(96, 24)
        Me.ctlBuyClientBackOffice.SkipOverride = False
        Me.ctlBuyClientBackOffice.TabIndex = 9
        Me.ctlBuyClientBackOffice.UserId = 0
        '
        'ctlSellClientBackOffice
        '
        Me.ctlSellClientBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSellClientBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSellClientBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSellClientBackOffice.Location = New System.Drawing.Point(552, 53)
        Me.ctlSellClientBackOffice.LoginDetails = Nothing
        Me.ctlSellClientBackOffice.Name = "ctlSellClientBackOffice"
        Me.ctlSellClientBackOffice.ShowAccountPrefix = False
        Me.ctlSellClientBackOffice.Size = New System.Drawing.Size(96, 24)
        Me.ctlSellClientBackOffice.SkipOverride = False
        Me.ctlSellClientBackOffice.TabIndex = 13
        Me.ctlSellClientBackOffice.UserId = 0
        '
        'cboBuyClientType
        '
        Me.cboBuyClientType.BackColor = System.Drawing.Color.White
        Me.cboBuyClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuyClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBuyClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBuyClientType.Location = New System.Drawing.Point(88, 53)
        Me.cboBuyClientType.Name = "cboBuyClientType"
        Me.cboBuyClientType.Size = New System.Drawing.Size(80, 21)
        Me.cboBuyClientType.TabIndex = 7
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(664, 53)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(72, 18)
        Me.btnSubmit.TabIndex = 14
        Me.btnSubmit.Text = "Submit"
        '
        'cboSellClientType
        '
        Me.cboSellClientType.BackColor = System.Drawing.Color.White
        Me.cboSellClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSellClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSellClientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSellClientType.Location = New System.Drawing.Point(416, 53)
        Me.cboSellClientType.Name = "cboSellClientType"
        Me.cboSellClientType.Size = New System.Drawing.Size(88, 21)
        Me.cboSellClientType.TabIndex = 11
        '
        'frmErrorRectification
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(749, 82)
        Me.Controls.Add(Me.cboSellClientType)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.cboBuyClientType)
        Me.Controls.Add(Me.ctlSellClientBackOffice)
        Me.Controls.Add(Me.ctlBuyClientBackOffice)
        Me.Controls.Add(Me.CmpLabel2)
        Me.Controls.Add(Me.lblBuyClientAccount)
        Me.Controls.Add(Me.lblSellClientType)
        Me.Controls.Add(Me.lblBuyClientType)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.txtSeriesCode)
        Me.Controls.Add(Me.lblSeriesCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(752, 104)
        Me.MyText = "Error Rectification Form"
        Me.Name = "frmErrorRectification"
        Me.Text = "Error Rectification Form"
        Me.Controls.SetChildIndex(Me.lblSeriesCode, 0)
        Me.Controls.SetChildIndex(Me.txtSeriesCode, 0)
        Me.Controls.SetChildIndex(Me.lblVolume, 0)
        Me.Controls.SetChildIndex(Me.lblPrice, 0)
        Me.Controls.SetChildIndex(Me.txtQuantity, 0)
        Me.Controls.SetChildIndex(Me.txtPrice, 0)
        Me.Controls.SetChildIndex(Me.lblBuyClientType, 0)
        Me.Controls.SetChildIndex(Me.lblSellClientType, 0)
        Me.Controls.SetChildIndex(Me.lblBuyClientAccount, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel2, 0)
        Me.Controls.SetChildIndex(Me.ctlBuyClientBackOffice, 0)
        Me.Controls.SetChildIndex(Me.ctlSellClientBackOffice, 0)
        Me.Controls.SetChildIndex(Me.cboBuyClientType, 0)
        Me.Controls.SetChildIndex(Me.btnSubmit, 0)
        Me.Controls.SetChildIndex(Me.cboSellClientType, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
