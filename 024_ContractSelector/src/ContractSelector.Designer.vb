<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContractSelector
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents cmbInstrumentName As GUI.cmpCombobox
    Private WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Private WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Private WithEvents cmbOptionType As GUI.cmpCombobox
    Private WithEvents cboStrikePrices As GUI.cmpCombobox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmbInstrumentName = New GUI.cmpCombobox(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.cmbOptionType = New GUI.cmpCombobox(Me.components)
        Me.cboStrikePrices = New GUI.cmpCombobox(Me.components)
        Me.SuspendLayout()
        '
        'cmbInstrumentName
        '
        Me.cmbInstrumentName.BackColor = System.Drawing.Color.White
        Me.cmbInstrumentName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInstrumentName.IS_ReadOnly = False
        Me.cmbInstrumentName.Location = New System.Drawing.Point(0, 0)
        Me.cmbInstrumentName.Name = "cmbInstrumentName"
        Me.cmbInstrumentName.Size = New System.Drawing.Size(72, 21)
        Me.cmbInstrumentName.TabIndex = 0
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
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", _
                                                  "", "", "", "", "", "", "", "", "", "", _
                                                  "", "", "", "", "", "", "", "", "", "", _
                                                  "", "", "", "", "", "", "", "", "", "", _
                                                  "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(72, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(183, 21)
        Me.txtSymbol.TabIndex = 2
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(255, 0)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(99, 21)
        Me.ctlExpiryDate.TabIndex = 3
        '
        'cmbOptionType
        '
        Me.cmbOptionType.BackColor = System.Drawing.Color.White
        Me.cmbOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOptionType.IS_ReadOnly = False
        Me.cmbOptionType.Location = New System.Drawing.Point(429, 0)
        Me.cmbOptionType.Name = "cmbOptionType"
        Me.cmbOptionType.Size = New System.Drawing.Size(45, 21)
        Me.cmbOptionType.TabIndex = 5
        '
        'cboStrikePrices
        '
        Me.cboStrikePrices.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboStrikePrices.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStrikePrices.BackColor = System.Drawing.Color.White
        Me.cboStrikePrices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStrikePrices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStrikePrices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStrikePrices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStrikePrices.IS_ReadOnly = False
        Me.cboStrikePrices.Location = New System.Drawing.Point(353, 0)
        Me.cboStrikePrices.Name = "cboStrikePrices"
        Me.cboStrikePrices.Size = New System.Drawing.Size(76, 21)
        Me.cboStrikePrices.TabIndex = 4
        '
        'ContractSelector
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.cboStrikePrices)
        Me.Controls.Add(Me.cmbInstrumentName)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.ctlExpiryDate)
        Me.Controls.Add(Me.cmbOptionType)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "ContractSelector"
        Me.Size = New System.Drawing.Size(476, 23)
        Me.ResumeLayout(False)

    End Sub
End Class
