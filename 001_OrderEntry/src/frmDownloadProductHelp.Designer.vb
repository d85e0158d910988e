<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadProductHelp
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents btnDownloadAdminManual As GUI.cmpButton
    Friend WithEvents btnDownloadUserManual As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents SaveDownLoadTrade As System.Windows.Forms.SaveFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnDownloadAdminManual = New GUI.cmpButton(Me.components)
        Me.btnDownloadUserManual = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'btnDownloadAdminManual
        '
        Me.btnDownloadAdminManual.ChangeBackGroundImageAtRunTime = False
        Me.btnDownloadAdminManual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownloadAdminManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownloadAdminManual.Location = New System.Drawing.Point(5, 5)
        Me.btnDownloadAdminManual.Name = "btnDownloadAdminManual"
        Me.btnDownloadAdminManual.OverrideForeColor = False
        Me.btnDownloadAdminManual.Size = New System.Drawing.Size(100, 25)
        Me.btnDownloadAdminManual.TabIndex = 4
        Me.btnDownloadAdminManual.Text = "Admin Manual"
        '
        'btnDownloadUserManual
        '
        Me.btnDownloadUserManual.ChangeBackGroundImageAtRunTime = False
        Me.btnDownloadUserManual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownloadUserManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownloadUserManual.Location = New System.Drawing.Point(110, 5)
        Me.btnDownloadUserManual.Name = "btnDownloadUserManual"
        Me.btnDownloadUserManual.OverrideForeColor = False
        Me.btnDownloadUserManual.Size = New System.Drawing.Size(100, 25)
        Me.btnDownloadUserManual.TabIndex = 4
        Me.btnDownloadUserManual.Text = "User Manual"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(328, 101)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(56, 8)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        Me.btnClose.Visible = False
        '
        'frmDownloadProductHelp
        '
        Me.AcceptButton = Me.btnDownloadAdminManual
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(220, 35)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDownloadAdminManual)
        Me.Controls.Add(Me.btnDownloadUserManual)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Download Product Help"
        Me.Name = "frmDownloadProductHelp"
        Me.Text = "Download Product Help"
        Me.Controls.SetChildIndex(Me.btnDownloadAdminManual, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
