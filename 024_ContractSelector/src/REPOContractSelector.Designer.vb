<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class REPOContractSelector
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cboSecurityType = New GUI.cmpCombobox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.cboSettlementType = New GUI.cmpCombobox(Me.components)
        Me.cboRepoType = New GUI.cmpCombobox(Me.components)
        Me.cboRepoTenor = New GUI.cmpCombobox(Me.components)
        Me.cmbExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.ctlExpiryDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboSecurityType
        '
        Me.cboSecurityType.BackColor = System.Drawing.Color.White
        Me.cboSecurityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSecurityType.FormattingEnabled = True
        Me.cboSecurityType.IS_ReadOnly = False
        Me.cboSecurityType.Location = New System.Drawing.Point(0, 0)
        Me.cboSecurityType.Name = "cboSecurityType"
        Me.cboSecurityType.Size = New System.Drawing.Size(50, 21)
        Me.cboSecurityType.TabIndex = 20
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(50, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(200, 21)
        Me.txtSymbol.TabIndex = 21
        '
        'cboSettlementType
        '
        Me.cboSettlementType.BackColor = System.Drawing.Color.White
        Me.cboSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSettlementType.FormattingEnabled = True
        Me.cboSettlementType.IS_ReadOnly = False
        Me.cboSettlementType.Location = New System.Drawing.Point(250, 0)
        Me.cboSettlementType.Name = "cboSettlementType"
        Me.cboSettlementType.Size = New System.Drawing.Size(54, 21)
        Me.cboSettlementType.TabIndex = 22
        '
        'cboRepoType
        '
        Me.cboRepoType.BackColor = System.Drawing.Color.White
        Me.cboRepoType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRepoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRepoType.FormattingEnabled = True
        Me.cboRepoType.IS_ReadOnly = False
        Me.cboRepoType.Location = New System.Drawing.Point(304, 0)
        Me.cboRepoType.Name = "cboRepoType"
        Me.cboRepoType.Size = New System.Drawing.Size(54, 21)
        Me.cboRepoType.TabIndex = 23
        '
        'cboRepoTenor
        '
        Me.cboRepoTenor.BackColor = System.Drawing.Color.White
        Me.cboRepoTenor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRepoTenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRepoTenor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRepoTenor.FormattingEnabled = True
        Me.cboRepoTenor.IS_ReadOnly = False
        Me.cboRepoTenor.Location = New System.Drawing.Point(358, 0)
        Me.cboRepoTenor.Name = "cboRepoTenor"
        Me.cboRepoTenor.Size = New System.Drawing.Size(55, 21)
        Me.cboRepoTenor.TabIndex = 24
        '
        'cmbExpiryDate
        '
        Me.cmbExpiryDate.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbExpiryDate.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbExpiryDate.BackColor = System.Drawing.Color.White
        Me.cmbExpiryDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExpiryDate.IS_ReadOnly = False
        Me.cmbExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.cmbExpiryDate.Name = "cmbExpiryDate"
        Me.cmbExpiryDate.Size = New System.Drawing.Size(95, 21)
        Me.cmbExpiryDate.TabIndex = 0
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.Controls.Add(Me.cmbExpiryDate)
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(413, 0)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(95, 21)
        Me.ctlExpiryDate.TabIndex = 25
        '
        'REPOContractSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ctlExpiryDate)
        Me.Controls.Add(Me.cboRepoTenor)
        Me.Controls.Add(Me.cboRepoType)
        Me.Controls.Add(Me.cboSettlementType)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.cboSecurityType)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MinimumSize = New System.Drawing.Size(500, 21)
        Me.Name = "REPOContractSelector"
        Me.Size = New System.Drawing.Size(579, 21)
        Me.ctlExpiryDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cboSecurityType As GUI.cmpCombobox
    Private WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents cboSettlementType As GUI.cmpCombobox
    Friend WithEvents cboRepoType As GUI.cmpCombobox
    Friend WithEvents cboRepoTenor As GUI.cmpCombobox
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Private WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl

End Class
