<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadDepositTransaction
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

    Friend WithEvents btnDownload As GUI.cmpButton
    Friend WithEvents lblEndTime As GUI.cmpLabel
    Friend WithEvents lblStartTime As GUI.cmpLabel
    Friend WithEvents dtpStartDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDateTime As System.Windows.Forms.DateTimePicker
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblEndTime = New GUI.cmpLabel(Me.components)
        Me.lblStartTime = New GUI.cmpLabel(Me.components)
        Me.btnDownload = New GUI.cmpButton(Me.components)
        Me.dtpStartDateTime = New System.Windows.Forms.DateTimePicker
        Me.dtpEndDateTime = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'lblEndTime
        '
        Me.lblEndTime.AutoSize = True
        Me.lblEndTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblEndTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndTime.Location = New System.Drawing.Point(11, 81)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(80, 16)
        Me.lblEndTime.SkipBackColorOverride = False
        Me.lblEndTime.SkipFontOverride = False
        Me.lblEndTime.SkipForeColorOverride = False
        Me.lblEndTime.TabIndex = 16
        Me.lblEndTime.Text = "End Date Time"
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblStartTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStartTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartTime.Location = New System.Drawing.Point(11, 53)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(83, 16)
        Me.lblStartTime.SkipBackColorOverride = False
        Me.lblStartTime.SkipFontOverride = False
        Me.lblStartTime.SkipForeColorOverride = False
        Me.lblStartTime.TabIndex = 15
        Me.lblStartTime.Text = "Start Date Time"
        '
        'btnDownload
        '
        Me.btnDownload.ChangeBackGroundImageAtRunTime = False
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(75, 109)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.OverrideForeColor = False
        Me.btnDownload.Size = New System.Drawing.Size(168, 18)
        Me.btnDownload.TabIndex = 13
        Me.btnDownload.Text = "Download Deposit Transaction"
        '
        'dtpStartDateTime
        '
        Me.dtpStartDateTime.CustomFormat = "yyyy-MMM-dd HH:mm"
        Me.dtpStartDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDateTime.Location = New System.Drawing.Point(99, 50)
        Me.dtpStartDateTime.Name = "dtpStartDateTime"
        Me.dtpStartDateTime.ShowCheckBox = True
        Me.dtpStartDateTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpStartDateTime.TabIndex = 18
        '
        'dtpEndDateTime
        '
        Me.dtpEndDateTime.CustomFormat = "yyyy-MMM-dd HH:mm"
        Me.dtpEndDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDateTime.Location = New System.Drawing.Point(99, 79)
        Me.dtpEndDateTime.Name = "dtpEndDateTime"
        Me.dtpEndDateTime.ShowCheckBox = True
        Me.dtpEndDateTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpEndDateTime.TabIndex = 18
        '
        'frmDownloadDepositTransaction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(257, 142)
        Me.Controls.Add(Me.dtpStartDateTime)
        Me.Controls.Add(Me.lblEndTime)
        Me.Controls.Add(Me.lblStartTime)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.dtpEndDateTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "Download Deposit Transaction"
        Me.Name = "frmDownloadDepositTransaction"
        Me.Text = "Download Deposit Transaction"
        Me.Controls.SetChildIndex(Me.dtpEndDateTime, 0)
        Me.Controls.SetChildIndex(Me.btnDownload, 0)
        Me.Controls.SetChildIndex(Me.lblStartTime, 0)
        Me.Controls.SetChildIndex(Me.lblEndTime, 0)
        Me.Controls.SetChildIndex(Me.dtpStartDateTime, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
