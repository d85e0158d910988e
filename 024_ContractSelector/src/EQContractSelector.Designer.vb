<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EQContractSelector
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtSymbolNSE As GUI.AutoCompleteTextBox
    Friend WithEvents txtCompanyNSE As GUI.AutoCompleteTextBox
    Friend WithEvents txtScripCode As GUI.AutoCompleteTextBox
    Friend WithEvents txtSeries As GUI.AutoCompleteTextBox
    Friend WithEvents txtEGRScripcode As GUI.AutoCompleteTextBox
    Friend WithEvents txtSymbolEGR As GUI.AutoCompleteTextBox
    Friend WithEvents txtCompanyEGR As GUI.AutoCompleteTextBox
    Friend WithEvents txtCompanyName As GUI.AutoCompleteTextBox


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCompanyNSE = New GUI.AutoCompleteTextBox
        Me.txtCompanyName = New GUI.AutoCompleteTextBox
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtSymbolNSE = New GUI.AutoCompleteTextBox
        Me.txtScripCode = New GUI.AutoCompleteTextBox
        Me.txtSeries = New GUI.AutoCompleteTextBox
        Me.txtEGRScripcode = New GUI.AutoCompleteTextBox
        Me.txtSymbolEGR = New GUI.AutoCompleteTextBox
        Me.txtCompanyEGR = New GUI.AutoCompleteTextBox
        Me.SuspendLayout()
        '
        'txtCompanyNSE
        '
        Me.txtCompanyNSE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCompanyNSE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCompanyNSE.BackColor = System.Drawing.Color.White
        Me.txtCompanyNSE.Choices = New String(-1) {}
        Me.txtCompanyNSE.ChoiceswithBlank = New String(-1) {}
        Me.txtCompanyNSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompanyNSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyNSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyNSE.IS_ReadOnly = False
        Me.txtCompanyNSE.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtCompanyNSE.Location = New System.Drawing.Point(222, 0)
        Me.txtCompanyNSE.Name = "txtCompanyNSE"
        Me.txtCompanyNSE.Size = New System.Drawing.Size(220, 21)
        Me.txtCompanyNSE.TabIndex = 2
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCompanyName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCompanyName.BackColor = System.Drawing.Color.White
        Me.txtCompanyName.Choices = New String(-1) {}
        Me.txtCompanyName.ChoiceswithBlank = New String(-1) {}
        Me.txtCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyName.IS_ReadOnly = False
        Me.txtCompanyName.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtCompanyName.Location = New System.Drawing.Point(222, 0)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(220, 21)
        Me.txtCompanyName.TabIndex = 2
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
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(94, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'txtSymbolNSE
        '
        Me.txtSymbolNSE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbolNSE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbolNSE.BackColor = System.Drawing.Color.White
        Me.txtSymbolNSE.Choices = New String(-1) {}
        Me.txtSymbolNSE.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbolNSE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbolNSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbolNSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbolNSE.IS_ReadOnly = False
        Me.txtSymbolNSE.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbolNSE.Location = New System.Drawing.Point(94, 0)
        Me.txtSymbolNSE.Name = "txtSymbolNSE"
        Me.txtSymbolNSE.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbolNSE.TabIndex = 1
        '
        'txtScripCode
        '
        Me.txtScripCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtScripCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtScripCode.BackColor = System.Drawing.Color.White
        Me.txtScripCode.Choices = New String(-1) {}
        Me.txtScripCode.ChoiceswithBlank = New String(-1) {}
        Me.txtScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtScripCode.IS_ReadOnly = False
        Me.txtScripCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtScripCode.Location = New System.Drawing.Point(0, 0)
        Me.txtScripCode.Name = "txtScripCode"
        Me.txtScripCode.Size = New System.Drawing.Size(92, 21)
        Me.txtScripCode.TabIndex = 0
        '
        'txtSeries
        '
        Me.txtSeries.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSeries.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.Choices = New String(-1) {}
        Me.txtSeries.ChoiceswithBlank = New String(-1) {}
        Me.txtSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.IS_ReadOnly = False
        Me.txtSeries.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtSeries.Location = New System.Drawing.Point(0, 0)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(92, 21)
        Me.txtSeries.TabIndex = 0
        '
        'txtEGRScripcode
        '
        Me.txtEGRScripcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEGRScripcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtEGRScripcode.BackColor = System.Drawing.Color.White
        Me.txtEGRScripcode.Choices = New String(-1) {}
        Me.txtEGRScripcode.ChoiceswithBlank = New String(-1) {}
        Me.txtEGRScripcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtEGRScripcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEGRScripcode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEGRScripcode.IS_ReadOnly = False
        Me.txtEGRScripcode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtEGRScripcode.Location = New System.Drawing.Point(0, 0)
        Me.txtEGRScripcode.Name = "txtEGRScripcode"
        Me.txtEGRScripcode.Size = New System.Drawing.Size(92, 21)
        Me.txtEGRScripcode.TabIndex = 3
        '
        'txtSymbolEGR
        '
        Me.txtSymbolEGR.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbolEGR.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbolEGR.BackColor = System.Drawing.Color.White
        Me.txtSymbolEGR.Choices = New String(-1) {}
        Me.txtSymbolEGR.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbolEGR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbolEGR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbolEGR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSymbolEGR.IS_ReadOnly = False
        Me.txtSymbolEGR.Location = New System.Drawing.Point(95, 0)
        Me.txtSymbolEGR.Name = "txtSymbolEGR"
        Me.txtSymbolEGR.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbolEGR.TabIndex = 4
        '
        'txtCompanyEGR
        '
        Me.txtCompanyEGR.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCompanyEGR.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCompanyEGR.BackColor = System.Drawing.Color.White
        Me.txtCompanyEGR.Choices = New String(-1) {}
        Me.txtCompanyEGR.ChoiceswithBlank = New String(-1) {}
        Me.txtCompanyEGR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompanyEGR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyEGR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCompanyEGR.IS_ReadOnly = False
        Me.txtCompanyEGR.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtCompanyEGR.Location = New System.Drawing.Point(221, 0)
        Me.txtCompanyEGR.Name = "txtCompanyEGR"
        Me.txtCompanyEGR.Size = New System.Drawing.Size(220, 21)
        Me.txtCompanyEGR.TabIndex = 5
        '
        'EQContractSelector
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.txtCompanyEGR)
        Me.Controls.Add(Me.txtSymbolEGR)
        Me.Controls.Add(Me.txtEGRScripcode)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.txtScripCode)
        Me.Controls.Add(Me.txtSymbolNSE)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.txtCompanyNSE)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "EQContractSelector"
        Me.Size = New System.Drawing.Size(510, 21)
        Me.ResumeLayout(False)

    End Sub

End Class
