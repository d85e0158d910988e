Partial Class frmPartialSquareOffQtyForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents txtQty As GUI.cmpTextbox
    Friend WithEvents btnOK As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblDecleration As GUI.cmpLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.txtQty = New GUI.cmpTextbox(Me.components)
        Me.btnOK = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblDecleration = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 57)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(432, 22)
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(8, 16)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(247, 16)
        Me.lblNote.SkipBackColorOverride = False
        Me.lblNote.SkipFontOverride = False
        Me.lblNote.SkipForeColorOverride = False
        Me.lblNote.TabIndex = 2
        Me.lblNote.Text = "Please specify the Quantity for Partial SquareOff"
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.White
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQty.Location = New System.Drawing.Point(304, 16)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(112, 20)
        Me.txtQty.TabIndex = 3
        Me.txtQty.Text = ""
        '
        'btnOK
        '
        Me.btnOK.ChangeBackGroundImageAtRunTime = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(304, 48)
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
        Me.btnCancel.Location = New System.Drawing.Point(368, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(48, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'lblDecleration
        '
        Me.lblDecleration.AutoSize = True
        Me.lblDecleration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecleration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDecleration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDecleration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecleration.Location = New System.Drawing.Point(8, 32)
        Me.lblDecleration.Name = "lblDecleration"
        Me.lblDecleration.Size = New System.Drawing.Size(205, 16)
        Me.lblDecleration.SkipBackColorOverride = False
        Me.lblDecleration.SkipFontOverride = False
        Me.lblDecleration.SkipForeColorOverride = False
        Me.lblDecleration.TabIndex = 6
        Me.lblDecleration.Text = " Quantity Should Not Be More Than :-    "
        '
        'frmPartialSquareOffQtyForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 79)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDecleration)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lblNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MyText = "Partial SquareOff"
        Me.Name = "frmPartialSquareOffQtyForm"
        Me.Text = "Partial SquareOff"
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.txtQty, 0)
        Me.Controls.SetChildIndex(Me.btnOK, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblDecleration, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
