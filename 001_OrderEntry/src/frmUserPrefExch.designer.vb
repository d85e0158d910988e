<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserPrefExch
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.lblMkt = New GUI.cmpLabel(Me.components)
        Me.lblExch = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.cboEquityExch = New GUI.cmpCombobox(Me.components)
        Me.cboDervExch = New GUI.cmpCombobox(Me.components)
        Me.cboCurrencyExch = New GUI.cmpCombobox(Me.components)
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.cmptxtNote = New GUI.cmpTextbox(Me.components)
        Me.CmpPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(41, 156)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(94, 25)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblMkt
        '
        Me.lblMkt.AutoSize = True
        Me.lblMkt.BackColor = System.Drawing.SystemColors.Control
        Me.lblMkt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMkt.Location = New System.Drawing.Point(15, 10)
        Me.lblMkt.Name = "lblMkt"
        Me.lblMkt.Size = New System.Drawing.Size(40, 13)
        Me.lblMkt.SkipBackColorOverride = False
        Me.lblMkt.SkipFontOverride = False
        Me.lblMkt.SkipForeColorOverride = False
        Me.lblMkt.TabIndex = 1
        Me.lblMkt.Text = "Market"
        '
        'lblExch
        '
        Me.lblExch.AutoSize = True
        Me.lblExch.BackColor = System.Drawing.SystemColors.Control
        Me.lblExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExch.Location = New System.Drawing.Point(76, 10)
        Me.lblExch.Name = "lblExch"
        Me.lblExch.Size = New System.Drawing.Size(55, 13)
        Me.lblExch.SkipBackColorOverride = False
        Me.lblExch.SkipFontOverride = False
        Me.lblExch.SkipForeColorOverride = False
        Me.lblExch.TabIndex = 2
        Me.lblExch.Text = "Exchange"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(15, 46)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(36, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 6
        Me.CmpLabel3.Text = "Equity"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(15, 73)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 7
        Me.CmpLabel4.Text = "Derivatives"
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(15, 99)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(49, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 8
        Me.CmpLabel5.Text = "Currency"
        '
        'cboEquityExch
        '
        Me.cboEquityExch.BackColor = System.Drawing.Color.White
        Me.cboEquityExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboEquityExch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEquityExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEquityExch.FormattingEnabled = True
        Me.cboEquityExch.IS_ReadOnly = False
        Me.cboEquityExch.Location = New System.Drawing.Point(79, 40)
        Me.cboEquityExch.Name = "cboEquityExch"
        Me.cboEquityExch.Size = New System.Drawing.Size(63, 21)
        Me.cboEquityExch.TabIndex = 9
        '
        'cboDervExch
        '
        Me.cboDervExch.BackColor = System.Drawing.Color.White
        Me.cboDervExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDervExch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDervExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDervExch.FormattingEnabled = True
        Me.cboDervExch.IS_ReadOnly = False
        Me.cboDervExch.Location = New System.Drawing.Point(79, 67)
        Me.cboDervExch.Name = "cboDervExch"
        Me.cboDervExch.Size = New System.Drawing.Size(63, 21)
        Me.cboDervExch.TabIndex = 10
        '
        'cboCurrencyExch
        '
        Me.cboCurrencyExch.BackColor = System.Drawing.Color.White
        Me.cboCurrencyExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCurrencyExch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCurrencyExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCurrencyExch.FormattingEnabled = True
        Me.cboCurrencyExch.IS_ReadOnly = False
        Me.cboCurrencyExch.Location = New System.Drawing.Point(79, 94)
        Me.cboCurrencyExch.Name = "cboCurrencyExch"
        Me.cboCurrencyExch.Size = New System.Drawing.Size(63, 21)
        Me.cboCurrencyExch.TabIndex = 11
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.cboCurrencyExch)
        Me.CmpPanel1.Controls.Add(Me.cboDervExch)
        Me.CmpPanel1.Controls.Add(Me.cboEquityExch)
        Me.CmpPanel1.Controls.Add(Me.CmpLabel5)
        Me.CmpPanel1.Controls.Add(Me.CmpLabel4)
        Me.CmpPanel1.Controls.Add(Me.CmpLabel3)
        Me.CmpPanel1.Controls.Add(Me.lblExch)
        Me.CmpPanel1.Controls.Add(Me.lblMkt)
        Me.CmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(9, 22)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(161, 126)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.SkipForeColorOverride = False
        Me.CmpPanel1.TabIndex = 12
        '
        'cmptxtNote
        '
        Me.cmptxtNote.BackColor = System.Drawing.Color.White
        Me.cmptxtNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmptxtNote.Enabled = False
        Me.cmptxtNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmptxtNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmptxtNote.Location = New System.Drawing.Point(8, 190)
        Me.cmptxtNote.Multiline = True
        Me.cmptxtNote.Name = "cmptxtNote"
        Me.cmptxtNote.Size = New System.Drawing.Size(172, 50)
        Me.cmptxtNote.TabIndex = 15
        Me.cmptxtNote.Text = "Note: Preferred Exchange setting will be applicable for Position File only."
        '
        'frmUserPrefExch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(184, 253)
        Me.Controls.Add(Me.cmptxtNote)
        Me.Controls.Add(Me.CmpPanel1)
        Me.Controls.Add(Me.btnSave)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserPrefExch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "User Preferred Exchange"
        Me.CmpPanel1.ResumeLayout(False)
        Me.CmpPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblMkt As GUI.cmpLabel
    Friend WithEvents lblExch As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents cboEquityExch As GUI.cmpCombobox
    Friend WithEvents cboDervExch As GUI.cmpCombobox
    Friend WithEvents cboCurrencyExch As GUI.cmpCombobox
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents cmptxtNote As GUI.cmpTextbox
#End Region
End Class
