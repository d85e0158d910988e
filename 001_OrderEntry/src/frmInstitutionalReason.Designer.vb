<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstitutionalReason
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnOK As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents cboReason As GUI.cmpCombobox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.cboReason = New GUI.cmpCombobox(Me.components)
        Me.btnOK = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(8, 6)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(43, 16)
        Me.lblNote.SkipBackColorOverride = False
        Me.lblNote.SkipFontOverride = False
        Me.lblNote.SkipForeColorOverride = False
        Me.lblNote.TabIndex = 2
        Me.lblNote.Text = "Reason"
        '
        'cboReason
        '
        Me.cboReason.BackColor = System.Drawing.Color.White
        Me.cboReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboReason.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboReason.Location = New System.Drawing.Point(64, 6)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(216, 21)
        Me.cboReason.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.ChangeBackGroundImageAtRunTime = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(296, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.OverrideForeColor = False
        Me.btnOK.Size = New System.Drawing.Size(48, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(352, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(48, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmInstitutionalReason
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(402, 63)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboReason)
        Me.Controls.Add(Me.lblNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MyText = "Institutional Trade Rejection  Reason"
        Me.Name = "frmInstitutionalReason"
        Me.Text = "Institutional Trade Rejection  Reason"
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.cboReason, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
