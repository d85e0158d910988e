<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormulaBuilder
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents lblFormulaName As System.Windows.Forms.Label
    Friend WithEvents txtFormulaName As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblNoOfLegs As System.Windows.Forms.Label
    Friend WithEvents nudNoOfLegs As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeg As System.Windows.Forms.Label
    Friend WithEvents cboLeg As System.Windows.Forms.ComboBox
    Friend WithEvents lblColumn As System.Windows.Forms.Label
    Friend WithEvents cboColumn As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddColumn As System.Windows.Forms.Button
    Friend WithEvents btnPlus As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnMultiply As System.Windows.Forms.Button
    Friend WithEvents btnDivide As System.Windows.Forms.Button
    Friend WithEvents btnOpenBracket As System.Windows.Forms.Button
    Friend WithEvents btnCloseBracket As System.Windows.Forms.Button
    Friend WithEvents lblFormula As System.Windows.Forms.Label
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFormulaName = New System.Windows.Forms.Label()
        Me.txtFormulaName = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblNoOfLegs = New System.Windows.Forms.Label()
        Me.cboLeg = New System.Windows.Forms.ComboBox()
        Me.nudNoOfLegs = New System.Windows.Forms.NumericUpDown()
        Me.lblLeg = New System.Windows.Forms.Label()
        Me.lblColumn = New System.Windows.Forms.Label()
        Me.cboColumn = New System.Windows.Forms.ComboBox()
        Me.btnAddColumn = New System.Windows.Forms.Button()
        Me.btnPlus = New System.Windows.Forms.Button()
        Me.btnMinus = New System.Windows.Forms.Button()
        Me.btnMultiply = New System.Windows.Forms.Button()
        Me.btnDivide = New System.Windows.Forms.Button()
        Me.btnOpenBracket = New System.Windows.Forms.Button()
        Me.btnCloseBracket = New System.Windows.Forms.Button()
        Me.lblFormula = New System.Windows.Forms.Label()
        Me.txtFormula = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudNoOfLegs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFormulaName
        '
        Me.lblFormulaName.AutoSize = True
        Me.lblFormulaName.Location = New System.Drawing.Point(12, 15)
        Me.lblFormulaName.Name = "lblFormulaName"
        Me.lblFormulaName.Text = "Formula Name"
        '
        'txtFormulaName
        '
        Me.txtFormulaName.Location = New System.Drawing.Point(110, 12)
        Me.txtFormulaName.MaxLength = 50
        Me.txtFormulaName.Name = "txtFormulaName"
        Me.txtFormulaName.Size = New System.Drawing.Size(320, 20)
        Me.txtFormulaName.TabIndex = 0
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(12, 43)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Text = "User"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(110, 40)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(150, 20)
        Me.txtUser.TabIndex = 1
        '
        'lblNoOfLegs
        '
        Me.lblNoOfLegs.AutoSize = True
        Me.lblNoOfLegs.Location = New System.Drawing.Point(12, 71)
        Me.lblNoOfLegs.Name = "lblNoOfLegs"
        Me.lblNoOfLegs.Text = "No of Legs"
        '
        'nudNoOfLegs
        '
        Me.nudNoOfLegs.Location = New System.Drawing.Point(110, 69)
        Me.nudNoOfLegs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNoOfLegs.Name = "nudNoOfLegs"
        Me.nudNoOfLegs.Size = New System.Drawing.Size(60, 20)
        Me.nudNoOfLegs.TabIndex = 2
        Me.nudNoOfLegs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblLeg
        '
        Me.lblLeg.AutoSize = True
        Me.lblLeg.Location = New System.Drawing.Point(12, 99)
        Me.lblLeg.Name = "lblLeg"
        Me.lblLeg.Text = "Leg"
        '
        'cboLeg
        '
        Me.cboLeg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLeg.Location = New System.Drawing.Point(110, 96)
        Me.cboLeg.Name = "cboLeg"
        Me.cboLeg.Size = New System.Drawing.Size(60, 21)
        Me.cboLeg.TabIndex = 3
        '
        'lblColumn
        '
        Me.lblColumn.AutoSize = True
        Me.lblColumn.Location = New System.Drawing.Point(12, 127)
        Me.lblColumn.Name = "lblColumn"
        Me.lblColumn.Text = "Column"
        '
        'cboColumn
        '
        Me.cboColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumn.Location = New System.Drawing.Point(110, 124)
        Me.cboColumn.Name = "cboColumn"
        Me.cboColumn.Size = New System.Drawing.Size(200, 21)
        Me.cboColumn.TabIndex = 4
        '
        'btnAddColumn
        '
        Me.btnAddColumn.Location = New System.Drawing.Point(320, 123)
        Me.btnAddColumn.Name = "btnAddColumn"
        Me.btnAddColumn.Size = New System.Drawing.Size(110, 23)
        Me.btnAddColumn.TabIndex = 5
        Me.btnAddColumn.Text = "Add to Formula"
        '
        'btnPlus
        '
        Me.btnPlus.Location = New System.Drawing.Point(110, 155)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Size = New System.Drawing.Size(35, 23)
        Me.btnPlus.TabIndex = 6
        Me.btnPlus.Text = "+"
        '
        'btnMinus
        '
        Me.btnMinus.Location = New System.Drawing.Point(150, 155)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(35, 23)
        Me.btnMinus.TabIndex = 7
        Me.btnMinus.Text = "-"
        '
        'btnMultiply
        '
        Me.btnMultiply.Location = New System.Drawing.Point(190, 155)
        Me.btnMultiply.Name = "btnMultiply"
        Me.btnMultiply.Size = New System.Drawing.Size(35, 23)
        Me.btnMultiply.TabIndex = 8
        Me.btnMultiply.Text = "*"
        '
        'btnDivide
        '
        Me.btnDivide.Location = New System.Drawing.Point(230, 155)
        Me.btnDivide.Name = "btnDivide"
        Me.btnDivide.Size = New System.Drawing.Size(35, 23)
        Me.btnDivide.TabIndex = 9
        Me.btnDivide.Text = "/"
        '
        'btnOpenBracket
        '
        Me.btnOpenBracket.Location = New System.Drawing.Point(270, 155)
        Me.btnOpenBracket.Name = "btnOpenBracket"
        Me.btnOpenBracket.Size = New System.Drawing.Size(35, 23)
        Me.btnOpenBracket.TabIndex = 10
        Me.btnOpenBracket.Text = "("
        '
        'btnCloseBracket
        '
        Me.btnCloseBracket.Location = New System.Drawing.Point(310, 155)
        Me.btnCloseBracket.Name = "btnCloseBracket"
        Me.btnCloseBracket.Size = New System.Drawing.Size(35, 23)
        Me.btnCloseBracket.TabIndex = 11
        Me.btnCloseBracket.Text = ")"
        '
        'lblFormula
        '
        Me.lblFormula.AutoSize = True
        Me.lblFormula.Location = New System.Drawing.Point(12, 190)
        Me.lblFormula.Name = "lblFormula"
        Me.lblFormula.Text = "Formula"
        '
        'txtFormula
        '
        Me.txtFormula.Location = New System.Drawing.Point(110, 187)
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(320, 60)
        Me.txtFormula.TabIndex = 12
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(274, 260)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(355, 260)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'frmFormulaBuilder
        '
        Me.AcceptButton = Me.btnSave
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(444, 295)
        Me.Controls.Add(Me.lblFormulaName)
        Me.Controls.Add(Me.txtFormulaName)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblNoOfLegs)
        Me.Controls.Add(Me.nudNoOfLegs)
        Me.Controls.Add(Me.lblLeg)
        Me.Controls.Add(Me.cboLeg)
        Me.Controls.Add(Me.lblColumn)
        Me.Controls.Add(Me.cboColumn)
        Me.Controls.Add(Me.btnAddColumn)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.btnMinus)
        Me.Controls.Add(Me.btnMultiply)
        Me.Controls.Add(Me.btnDivide)
        Me.Controls.Add(Me.btnOpenBracket)
        Me.Controls.Add(Me.btnCloseBracket)
        Me.Controls.Add(Me.lblFormula)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormulaBuilder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Formula Builder"
        CType(Me.nudNoOfLegs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
