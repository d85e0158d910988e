<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiOrderModify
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.btnModify = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(12, 17)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "Price"
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(58, 15)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(100, 20)
        Me.txtPrice.TabIndex = 1
        '
        'btnModify
        '
        Me.btnModify.ChangeBackGroundImageAtRunTime = False
        Me.btnModify.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnModify.Location = New System.Drawing.Point(184, 12)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.OverrideForeColor = False
        Me.btnModify.Size = New System.Drawing.Size(77, 23)
        Me.btnModify.TabIndex = 2
        Me.btnModify.Text = "Modify"
        Me.btnModify.UseVisualStyleBackColor = True
        '
        'frmMultiOrderModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(299, 51)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultiOrderModify"
        Me.Text = "OrderModify : "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents btnModify As GUI.cmpButton
End Class
