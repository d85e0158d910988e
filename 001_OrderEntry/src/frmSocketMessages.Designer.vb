<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSocketMessages
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents btnGetKeys As GUI.cmpButton
    Friend WithEvents btnExporttoTextFile As GUI.cmpButton
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pnlTabs As GUI.cmpPanel
    Friend WithEvents pnlSelectedMessages As System.Windows.Forms.Panel
    Friend WithEvents lblMessageCount As GUI.cmpLabel
    Friend WithEvents txtSelectedMessage As GUI.cmpTextbox
    Friend WithEvents lblSelectedMessage As GUI.cmpLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnGetKeys = New GUI.cmpButton(Me.components)
        Me.btnExporttoTextFile = New GUI.cmpButton(Me.components)
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.pnlTabs = New GUI.cmpPanel(Me.components)
        Me.pnlSelectedMessages = New System.Windows.Forms.Panel
        Me.txtSelectedMessage = New GUI.cmpTextbox(Me.components)
        Me.lblSelectedMessage = New GUI.cmpLabel(Me.components)
        Me.lblMessageCount = New GUI.cmpLabel(Me.components)
        Me.pnlSelectedMessages.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 546)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(848, 22)
        '
        'btnGetKeys
        '
        Me.btnGetKeys.ChangeBackGroundImageAtRunTime = False
        Me.btnGetKeys.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetKeys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetKeys.Location = New System.Drawing.Point(40, 24)
        Me.btnGetKeys.Name = "btnGetKeys"
        Me.btnGetKeys.OverrideForeColor = False
        Me.btnGetKeys.Size = New System.Drawing.Size(96, 24)
        Me.btnGetKeys.TabIndex = 2
        Me.btnGetKeys.Text = "Get Messages"
        '
        'btnExporttoTextFile
        '
        Me.btnExporttoTextFile.ChangeBackGroundImageAtRunTime = False
        Me.btnExporttoTextFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExporttoTextFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExporttoTextFile.Location = New System.Drawing.Point(160, 24)
        Me.btnExporttoTextFile.Name = "btnExporttoTextFile"
        Me.btnExporttoTextFile.OverrideForeColor = False
        Me.btnExporttoTextFile.Size = New System.Drawing.Size(88, 24)
        Me.btnExporttoTextFile.TabIndex = 5
        Me.btnExporttoTextFile.Text = "Export2Text"
        '
        'pnlTabs
        '
        Me.pnlTabs.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTabs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTabs.Location = New System.Drawing.Point(8, 72)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Size = New System.Drawing.Size(800, 360)
        Me.pnlTabs.SkipBackColorOverride = False
        Me.pnlTabs.TabIndex = 9
        '
        'pnlSelectedMessages
        '
        Me.pnlSelectedMessages.Controls.Add(Me.txtSelectedMessage)
        Me.pnlSelectedMessages.Controls.Add(Me.lblSelectedMessage)
        Me.pnlSelectedMessages.Controls.Add(Me.lblMessageCount)
        Me.pnlSelectedMessages.Location = New System.Drawing.Point(8, 448)
        Me.pnlSelectedMessages.Name = "pnlSelectedMessages"
        Me.pnlSelectedMessages.Size = New System.Drawing.Size(800, 64)
        Me.pnlSelectedMessages.TabIndex = 10
        '
        'txtSelectedMessage
        '
        Me.txtSelectedMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedMessage.BackColor = System.Drawing.Color.White
        Me.txtSelectedMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSelectedMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSelectedMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSelectedMessage.Location = New System.Drawing.Point(128, 32)
        Me.txtSelectedMessage.Name = "txtSelectedMessage"
        Me.txtSelectedMessage.Size = New System.Drawing.Size(664, 20)
        Me.txtSelectedMessage.TabIndex = 11
        Me.txtSelectedMessage.Text = ""
        '
        'lblSelectedMessage
        '
        Me.lblSelectedMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedMessage.AutoSize = True
        Me.lblSelectedMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectedMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelectedMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSelectedMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectedMessage.Location = New System.Drawing.Point(16, 40)
        Me.lblSelectedMessage.Name = "lblSelectedMessage"
        Me.lblSelectedMessage.Size = New System.Drawing.Size(97, 16)
        Me.lblSelectedMessage.SkipBackColorOverride = False
        Me.lblSelectedMessage.SkipFontOverride = False
        Me.lblSelectedMessage.SkipForeColorOverride = False
        Me.lblSelectedMessage.TabIndex = 10
        Me.lblSelectedMessage.Text = "Selected Message"
        '
        'lblMessageCount
        '
        Me.lblMessageCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMessageCount.AutoSize = True
        Me.lblMessageCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblMessageCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMessageCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMessageCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageCount.Location = New System.Drawing.Point(16, 8)
        Me.lblMessageCount.Name = "lblMessageCount"
        Me.lblMessageCount.Size = New System.Drawing.Size(84, 16)
        Me.lblMessageCount.SkipBackColorOverride = False
        Me.lblMessageCount.SkipFontOverride = False
        Me.lblMessageCount.SkipForeColorOverride = False
        Me.lblMessageCount.TabIndex = 9
        Me.lblMessageCount.Text = "Total Messages"
        '
        'frmSocketMessages
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(848, 568)
        Me.Controls.Add(Me.pnlSelectedMessages)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.btnExporttoTextFile)
        Me.Controls.Add(Me.btnGetKeys)
        Me.MyText = "frmSocketMessages"
        Me.Name = "frmSocketMessages"
        Me.Text = "frmSocketMessages"
        Me.Controls.SetChildIndex(Me.btnGetKeys, 0)
        Me.Controls.SetChildIndex(Me.btnExporttoTextFile, 0)
        Me.Controls.SetChildIndex(Me.pnlTabs, 0)
        Me.Controls.SetChildIndex(Me.pnlSelectedMessages, 0)
        Me.pnlSelectedMessages.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
