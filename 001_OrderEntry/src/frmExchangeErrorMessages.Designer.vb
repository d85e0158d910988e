<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExchangeErrorMessages
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents grpFilterCriterias As GUI.cmpGroupBox
    Friend WithEvents lblErrorNo As GUI.cmpLabel
    Friend WithEvents cboErrorNo As GUI.cmpCombobox
    Friend WithEvents btnGetMessages As GUI.cmpButton
    Friend WithEvents chkEquity As GUI.cmpCheckbox
    Friend WithEvents chkNSE As GUI.cmpCheckbox
    Friend WithEvents chkZALVITRO As GUI.cmpCheckbox
    Friend WithEvents chkDerivative As GUI.cmpCheckbox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents cboExchange As GUI.cmpCombobox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.grpFilterCriterias = New GUI.cmpGroupBox(Me.components)
        Me.cboSegment = New GUI.cmpCombobox(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblErrorNo = New GUI.cmpLabel(Me.components)
        Me.cboErrorNo = New GUI.cmpCombobox(Me.components)
        Me.btnGetMessages = New GUI.cmpButton(Me.components)
        Me.chkEquity = New GUI.cmpCheckbox(Me.components)
        Me.chkNSE = New GUI.cmpCheckbox(Me.components)
        Me.chkZALVITRO = New GUI.cmpCheckbox(Me.components)
        Me.chkDerivative = New GUI.cmpCheckbox(Me.components)
        Me.grpFilterCriterias.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 88)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(736, 246)
        Me.ctlInheritedList.TabIndex = 12
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'grpFilterCriterias
        '
        Me.grpFilterCriterias.BackColor = System.Drawing.SystemColors.Control
        Me.grpFilterCriterias.Controls.Add(Me.cboSegment)
        Me.grpFilterCriterias.Controls.Add(Me.cboMarket)
        Me.grpFilterCriterias.Controls.Add(Me.cboExchange)
        Me.grpFilterCriterias.Controls.Add(Me.lblErrorNo)
        Me.grpFilterCriterias.Controls.Add(Me.cboErrorNo)
        Me.grpFilterCriterias.Controls.Add(Me.btnGetMessages)
        Me.grpFilterCriterias.Controls.Add(Me.chkEquity)
        Me.grpFilterCriterias.Controls.Add(Me.chkNSE)
        Me.grpFilterCriterias.Controls.Add(Me.chkZALVITRO)
        Me.grpFilterCriterias.Controls.Add(Me.chkDerivative)
        Me.grpFilterCriterias.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpFilterCriterias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFilterCriterias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpFilterCriterias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFilterCriterias.Location = New System.Drawing.Point(0, 18)
        Me.grpFilterCriterias.Name = "grpFilterCriterias"
        Me.grpFilterCriterias.Size = New System.Drawing.Size(736, 70)
        Me.grpFilterCriterias.SkipBackColorOverride = False
        Me.grpFilterCriterias.SkipFontOverride = False
        Me.grpFilterCriterias.SkipForeColorOverride = False
        Me.grpFilterCriterias.TabIndex = 14
        Me.grpFilterCriterias.TabStop = False
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.Location = New System.Drawing.Point(373, 24)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(80, 21)
        Me.cboSegment.TabIndex = 14
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(280, 24)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(88, 21)
        Me.cboMarket.TabIndex = 13
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(193, 24)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(80, 21)
        Me.cboExchange.TabIndex = 12
        '
        'lblErrorNo
        '
        Me.lblErrorNo.AutoSize = True
        Me.lblErrorNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrorNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblErrorNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblErrorNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblErrorNo.Location = New System.Drawing.Point(8, 24)
        Me.lblErrorNo.Name = "lblErrorNo"
        Me.lblErrorNo.Size = New System.Drawing.Size(47, 16)
        Me.lblErrorNo.SkipBackColorOverride = False
        Me.lblErrorNo.SkipFontOverride = False
        Me.lblErrorNo.SkipForeColorOverride = False
        Me.lblErrorNo.TabIndex = 11
        Me.lblErrorNo.Text = "Error No"
        '
        'cboErrorNo
        '
        Me.cboErrorNo.BackColor = System.Drawing.Color.White
        Me.cboErrorNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboErrorNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboErrorNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboErrorNo.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboErrorNo.Location = New System.Drawing.Point(60, 24)
        Me.cboErrorNo.Name = "cboErrorNo"
        Me.cboErrorNo.Size = New System.Drawing.Size(128, 21)
        Me.cboErrorNo.TabIndex = 10
        '
        'btnGetMessages
        '
        Me.btnGetMessages.ChangeBackGroundImageAtRunTime = False
        Me.btnGetMessages.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetMessages.Location = New System.Drawing.Point(608, 22)
        Me.btnGetMessages.Name = "btnGetMessages"
        Me.btnGetMessages.OverrideForeColor = False
        Me.btnGetMessages.Size = New System.Drawing.Size(87, 19)
        Me.btnGetMessages.TabIndex = 9
        Me.btnGetMessages.Text = "Get Messages"
        '
        'chkEquity
        '
        Me.chkEquity.BackColor = System.Drawing.SystemColors.Control
        Me.chkEquity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEquity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEquity.Location = New System.Drawing.Point(520, 24)
        Me.chkEquity.Name = "chkEquity"
        Me.chkEquity.Size = New System.Drawing.Size(80, 16)
        Me.chkEquity.SkipBackColorOverride = False
        Me.chkEquity.SkipFontOverride = False
        Me.chkEquity.SkipForeColorOverride = False
        Me.chkEquity.TabIndex = 5
        Me.chkEquity.Text = "Equity"
        '
        'chkNSE
        '
        Me.chkNSE.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNSE.Location = New System.Drawing.Point(460, 24)
        Me.chkNSE.Name = "chkNSE"
        Me.chkNSE.Size = New System.Drawing.Size(48, 16)
        Me.chkNSE.SkipBackColorOverride = False
        Me.chkNSE.SkipFontOverride = False
        Me.chkNSE.SkipForeColorOverride = False
        Me.chkNSE.TabIndex = 3
        Me.chkNSE.Text = "NSE"
        '
        'chkZALVITRO
        '
        Me.chkZALVITRO.BackColor = System.Drawing.SystemColors.Control
        Me.chkZALVITRO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkZALVITRO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZALVITRO.Location = New System.Drawing.Point(460, 43)
        Me.chkZALVITRO.Name = "chkZALVITRO"
        Me.chkZALVITRO.Size = New System.Drawing.Size(48, 16)
        Me.chkZALVITRO.SkipBackColorOverride = False
        Me.chkZALVITRO.SkipFontOverride = False
        Me.chkZALVITRO.SkipForeColorOverride = False
        Me.chkZALVITRO.TabIndex = 4
        Me.chkZALVITRO.Text = "ZALVITRO"
        '
        'chkDerivative
        '
        Me.chkDerivative.BackColor = System.Drawing.SystemColors.Control
        Me.chkDerivative.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDerivative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDerivative.Location = New System.Drawing.Point(520, 43)
        Me.chkDerivative.Name = "chkDerivative"
        Me.chkDerivative.Size = New System.Drawing.Size(80, 16)
        Me.chkDerivative.SkipBackColorOverride = False
        Me.chkDerivative.SkipFontOverride = False
        Me.chkDerivative.SkipForeColorOverride = False
        Me.chkDerivative.TabIndex = 6
        Me.chkDerivative.Text = "Derivative"
        '
        'frmExchangeErrorMessages
        '
        Me.AcceptButton = Me.btnGetMessages
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(736, 356)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.grpFilterCriterias)
        Me.MinimumSize = New System.Drawing.Size(744, 365)
        Me.MyText = "Exchange Error Messages"
        Me.Name = "frmExchangeErrorMessages"
        Me.Text = "Exchange Error Messages"
        Me.Controls.SetChildIndex(Me.grpFilterCriterias, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.grpFilterCriterias.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
