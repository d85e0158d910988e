<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDownloadUserPayoutTransaction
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
    Friend WithEvents dtpStartDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblEndTime As GUI.cmpLabel
    Friend WithEvents lblStartTime As GUI.cmpLabel
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnDownload As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dtpStartDateTime = New System.Windows.Forms.DateTimePicker()
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblEndTime = New GUI.cmpLabel(Me.components)
        Me.lblStartTime = New GUI.cmpLabel(Me.components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.btnDownload = New GUI.cmpButton(Me.components)
        Me.dtpEndDateTime = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'dtpStartDateTime
        '
        Me.dtpStartDateTime.CustomFormat = "yyyy-MMM-dd HH:mm"
        Me.dtpStartDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDateTime.Location = New System.Drawing.Point(100, 35)
        Me.dtpStartDateTime.Name = "dtpStartDateTime"
        Me.dtpStartDateTime.ShowCheckBox = True
        Me.dtpStartDateTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpStartDateTime.TabIndex = 25
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(12, 11)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(68, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 23
        Me.lblBackOfficeId.Text = "BackOfficeId"
        '
        'lblEndTime
        '
        Me.lblEndTime.AutoSize = True
        Me.lblEndTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblEndTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndTime.Location = New System.Drawing.Point(12, 71)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(80, 16)
        Me.lblEndTime.SkipBackColorOverride = False
        Me.lblEndTime.SkipFontOverride = False
        Me.lblEndTime.SkipForeColorOverride = False
        Me.lblEndTime.TabIndex = 22
        Me.lblEndTime.Text = "End Date Time"
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblStartTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStartTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartTime.Location = New System.Drawing.Point(12, 39)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(83, 16)
        Me.lblStartTime.SkipBackColorOverride = False
        Me.lblStartTime.SkipFontOverride = False
        Me.lblStartTime.SkipForeColorOverride = False
        Me.lblStartTime.TabIndex = 21
        Me.lblStartTime.Text = "Start Date Time"
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(100, 9)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(144, 21)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 20
        Me.ctlBackOffice.UserId = 0
        '
        'btnDownload
        '
        Me.btnDownload.ChangeBackGroundImageAtRunTime = False
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(40, 95)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.OverrideForeColor = False
        Me.btnDownload.Size = New System.Drawing.Size(200, 18)
        Me.btnDownload.TabIndex = 19
        Me.btnDownload.Text = "Download User Payout Transaction"
        '
        'dtpEndDateTime
        '
        Me.dtpEndDateTime.CustomFormat = "yyyy-MMM-dd HH:mm"
        Me.dtpEndDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDateTime.Location = New System.Drawing.Point(100, 67)
        Me.dtpEndDateTime.Name = "dtpEndDateTime"
        Me.dtpEndDateTime.ShowCheckBox = True
        Me.dtpEndDateTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpEndDateTime.TabIndex = 24
        '
        'frmDownloadUserPayoutTransaction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(255, 141)
        Me.Controls.Add(Me.dtpStartDateTime)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblEndTime)
        Me.Controls.Add(Me.lblStartTime)
        Me.Controls.Add(Me.ctlBackOffice)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.dtpEndDateTime)
        Me.IS_OpenInTab = False
        Me.MyText = "DownloadUserPayoutTransaction"
        Me.Name = "frmDownloadUserPayoutTransaction"
        Me.Text = "DownloadUserPayoutTransaction"
        Me.Controls.SetChildIndex(Me.dtpEndDateTime, 0)
        Me.Controls.SetChildIndex(Me.btnDownload, 0)
        Me.Controls.SetChildIndex(Me.ctlBackOffice, 0)
        Me.Controls.SetChildIndex(Me.lblStartTime, 0)
        Me.Controls.SetChildIndex(Me.lblEndTime, 0)
        Me.Controls.SetChildIndex(Me.lblBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.dtpStartDateTime, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtpEndDateTime As System.Windows.Forms.DateTimePicker
End Class
