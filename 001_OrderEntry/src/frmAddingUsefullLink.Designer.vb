<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddingUsefullLink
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
    Friend WithEvents lblUrlName As GUI.cmpLabel
    Friend WithEvents txtLinkName As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblUrl As GUI.cmpLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUrlName = New GUI.cmpLabel(components)
        Me.txtLinkName = New System.Windows.Forms.TextBox()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.lblUrl = New GUI.cmpLabel(components)
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblUrlName
        '
        Me.lblUrlName.AutoSize = True
        Me.lblUrlName.BackColor = System.Drawing.SystemColors.Control
        Me.lblUrlName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUrlName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUrlName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUrlName.SkipBackColorOverride = False
        Me.lblUrlName.SkipFontOverride = False
        Me.lblUrlName.SkipForeColorOverride = False
        Me.lblUrlName.Location = New System.Drawing.Point(8, 16)
        Me.lblUrlName.Name = "lblUrlName"
        Me.lblUrlName.Size = New System.Drawing.Size(64, 23)
        Me.lblUrlName.TabIndex = 0
        Me.lblUrlName.Text = "Link Name"
        '
        'txtLinkName
        '
        Me.txtLinkName.Location = New System.Drawing.Point(72, 16)
        Me.txtLinkName.Name = "txtLinkName"
        Me.txtLinkName.Size = New System.Drawing.Size(144, 20)
        Me.txtLinkName.TabIndex = 1
        Me.txtLinkName.Text = ""
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(72, 40)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(256, 20)
        Me.txtUrl.TabIndex = 3
        Me.txtUrl.Text = ""
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.BackColor = System.Drawing.SystemColors.Control
        Me.lblUrl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUrl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUrl.SkipBackColorOverride = False
        Me.lblUrl.SkipFontOverride = False
        Me.lblUrl.SkipForeColorOverride = False
        Me.lblUrl.Location = New System.Drawing.Point(8, 40)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(64, 23)
        Me.lblUrl.TabIndex = 2
        Me.lblUrl.Text = "Link URL"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(72, 72)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(64, 24)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(144, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmAddingUsefullLink
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(336, 104)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtUrl)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.txtLinkName)
        Me.Controls.Add(Me.lblUrlName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MyText = "UsefulLinkDetails"
        Me.Name = "frmAddingUsefullLink"
        Me.Text = "UsefulLinkDetails"
        Me.Controls.SetChildIndex(Me.lblUrlName, 0)
        Me.Controls.SetChildIndex(Me.txtLinkName, 0)
        Me.Controls.SetChildIndex(Me.lblUrl, 0)
        Me.Controls.SetChildIndex(Me.txtUrl, 0)
        Me.Controls.SetChildIndex(Me.btnOk, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
