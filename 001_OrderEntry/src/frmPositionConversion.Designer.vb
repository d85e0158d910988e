<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPositionConversion
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlDay = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlday1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.lblSellQty = New GUI.cmpLabel(Me.components)
        Me.lblSellQtyVal = New GUI.cmpLabel(Me.components)
        Me.lblBuyQty = New GUI.cmpLabel(Me.components)
        Me.lblBuyQtyVal = New GUI.cmpLabel(Me.components)
        Me.txtSellQty = New System.Windows.Forms.TextBox()
        Me.txtBuyQty = New System.Windows.Forms.TextBox()
        Me.lblSellAPosition = New GUI.cmpLabel(Me.components)
        Me.lblBuyAPosition = New GUI.cmpLabel(Me.components)
        Me.lblSellConvertTo = New GUI.cmpLabel(Me.components)
        Me.lblBuyConvertTo = New GUI.cmpLabel(Me.components)
        Me.cboSellVal = New System.Windows.Forms.ComboBox()
        Me.cboBuyVal = New System.Windows.Forms.ComboBox()
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.lblSellPositionValue = New GUI.cmpLabel(Me.components)
        Me.lblBuyPositionValue = New GUI.cmpLabel(Me.components)
        Me.pnlbf = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlbf1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btncancel1 = New GUI.cmpButton(Me.components)
        Me.btnBFSubmit = New GUI.cmpButton(Me.components)
        Me.lblsellqty1 = New GUI.cmpLabel(Me.components)
        Me.lblsellQtyval1 = New GUI.cmpLabel(Me.components)
        Me.lblBuyQty1 = New GUI.cmpLabel(Me.components)
        Me.lblbuyqtyVal1 = New GUI.cmpLabel(Me.components)
        Me.lblSellAposition1 = New GUI.cmpLabel(Me.components)
        Me.lblbuyAposition1 = New GUI.cmpLabel(Me.components)
        Me.lblsellConvertto1 = New GUI.cmpLabel(Me.components)
        Me.lblbuyConvertto1 = New GUI.cmpLabel(Me.components)
        Me.cbosellval1 = New System.Windows.Forms.ComboBox()
        Me.cbobuyval1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.lblsellpositionvalue1 = New GUI.cmpLabel(Me.components)
        Me.lblbuypositionvalue1 = New GUI.cmpLabel(Me.components)
        Me.pnlDay.SuspendLayout()
        Me.pnlday1.SuspendLayout()
        Me.pnlbf.SuspendLayout()
        Me.pnlbf1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDay
        '
        Me.pnlDay.ColumnCount = 8
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.pnlDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.pnlDay.Controls.Add(Me.pnlday1, 5, 3)
        Me.pnlDay.Controls.Add(Me.lblSellQty, 0, 2)
        Me.pnlDay.Controls.Add(Me.lblSellQtyVal, 1, 2)
        Me.pnlDay.Controls.Add(Me.lblBuyQty, 0, 1)
        Me.pnlDay.Controls.Add(Me.lblBuyQtyVal, 1, 1)
        Me.pnlDay.Controls.Add(Me.txtSellQty, 2, 2)
        Me.pnlDay.Controls.Add(Me.txtBuyQty, 2, 1)
        Me.pnlDay.Controls.Add(Me.lblSellAPosition, 3, 2)
        Me.pnlDay.Controls.Add(Me.lblBuyAPosition, 3, 1)
        Me.pnlDay.Controls.Add(Me.lblSellConvertTo, 5, 2)
        Me.pnlDay.Controls.Add(Me.lblBuyConvertTo, 5, 1)
        Me.pnlDay.Controls.Add(Me.cboSellVal, 6, 2)
        Me.pnlDay.Controls.Add(Me.cboBuyVal, 6, 1)
        Me.pnlDay.Controls.Add(Me.Label1, 0, 0)
        Me.pnlDay.Controls.Add(Me.lblSellPositionValue, 4, 2)
        Me.pnlDay.Controls.Add(Me.lblBuyPositionValue, 4, 1)
        Me.pnlDay.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDay.Location = New System.Drawing.Point(0, 0)
        Me.pnlDay.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlDay.Name = "pnlDay"
        Me.pnlDay.RowCount = 4
        Me.pnlDay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlDay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlDay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlDay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlDay.Size = New System.Drawing.Size(606, 115)
        Me.pnlDay.TabIndex = 0
        '
        'pnlday1
        '
        Me.pnlday1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pnlday1.ColumnCount = 2
        Me.pnlDay.SetColumnSpan(Me.pnlday1, 2)
        Me.pnlday1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlday1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlday1.Controls.Add(Me.btnCancel, 1, 0)
        Me.pnlday1.Controls.Add(Me.btnSubmit, 0, 0)
        Me.pnlday1.Location = New System.Drawing.Point(435, 87)
        Me.pnlday1.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.pnlday1.Name = "pnlday1"
        Me.pnlday1.RowCount = 1
        Me.pnlday1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlday1.Size = New System.Drawing.Size(160, 24)
        Me.pnlday1.TabIndex = 16
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(85, 0)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubmit.Location = New System.Drawing.Point(5, 0)
        Me.btnSubmit.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 24)
        Me.btnSubmit.TabIndex = 14
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'lblSellQty
        '
        Me.lblSellQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSellQty.AutoSize = True
        Me.lblSellQty.Location = New System.Drawing.Point(4, 62)
        Me.lblSellQty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSellQty.Name = "lblSellQty"
        Me.lblSellQty.Size = New System.Drawing.Size(65, 16)
        Me.lblSellQty.TabIndex = 1
        Me.lblSellQty.Text = "Sell Qty "
        '
        'lblSellQtyVal
        '
        Me.lblSellQtyVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSellQtyVal.AutoSize = True
        Me.lblSellQtyVal.Location = New System.Drawing.Point(79, 62)
        Me.lblSellQtyVal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSellQtyVal.Name = "lblSellQtyVal"
        Me.lblSellQtyVal.Size = New System.Drawing.Size(16, 16)
        Me.lblSellQtyVal.TabIndex = 3
        Me.lblSellQtyVal.Text = "0"
        '
        'lblBuyQty
        '
        Me.lblBuyQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuyQty.AutoSize = True
        Me.lblBuyQty.Location = New System.Drawing.Point(4, 34)
        Me.lblBuyQty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuyQty.Name = "lblBuyQty"
        Me.lblBuyQty.Size = New System.Drawing.Size(66, 16)
        Me.lblBuyQty.TabIndex = 0
        Me.lblBuyQty.Text = "Buy Qty "
        '
        'lblBuyQtyVal
        '
        Me.lblBuyQtyVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuyQtyVal.AutoSize = True
        Me.lblBuyQtyVal.Location = New System.Drawing.Point(79, 34)
        Me.lblBuyQtyVal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuyQtyVal.Name = "lblBuyQtyVal"
        Me.lblBuyQtyVal.Size = New System.Drawing.Size(16, 16)
        Me.lblBuyQtyVal.TabIndex = 2
        Me.lblBuyQtyVal.Text = "0"
        '
        'txtSellQty
        '
        Me.txtSellQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSellQty.Location = New System.Drawing.Point(159, 60)
        Me.txtSellQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSellQty.Name = "txtSellQty"
        Me.txtSellQty.Size = New System.Drawing.Size(82, 23)
        Me.txtSellQty.TabIndex = 11
        '
        'txtBuyQty
        '
        Me.txtBuyQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtBuyQty.Location = New System.Drawing.Point(159, 32)
        Me.txtBuyQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBuyQty.Name = "txtBuyQty"
        Me.txtBuyQty.Size = New System.Drawing.Size(82, 23)
        Me.txtBuyQty.TabIndex = 10
        '
        'lblSellAPosition
        '
        Me.lblSellAPosition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSellAPosition.AutoSize = True
        Me.lblSellAPosition.Location = New System.Drawing.Point(249, 62)
        Me.lblSellAPosition.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSellAPosition.Name = "lblSellAPosition"
        Me.lblSellAPosition.Size = New System.Drawing.Size(59, 16)
        Me.lblSellAPosition.TabIndex = 5
        Me.lblSellAPosition.Text = "Position"
        '
        'lblBuyAPosition
        '
        Me.lblBuyAPosition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuyAPosition.AutoSize = True
        Me.lblBuyAPosition.Location = New System.Drawing.Point(249, 34)
        Me.lblBuyAPosition.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuyAPosition.Name = "lblBuyAPosition"
        Me.lblBuyAPosition.Size = New System.Drawing.Size(59, 16)
        Me.lblBuyAPosition.TabIndex = 4
        Me.lblBuyAPosition.Text = "Position"
        '
        'lblSellConvertTo
        '
        Me.lblSellConvertTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSellConvertTo.AutoSize = True
        Me.lblSellConvertTo.Location = New System.Drawing.Point(399, 62)
        Me.lblSellConvertTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSellConvertTo.Name = "lblSellConvertTo"
        Me.lblSellConvertTo.Size = New System.Drawing.Size(82, 16)
        Me.lblSellConvertTo.TabIndex = 9
        Me.lblSellConvertTo.Text = "Convert To"
        '
        'lblBuyConvertTo
        '
        Me.lblBuyConvertTo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuyConvertTo.AutoSize = True
        Me.lblBuyConvertTo.Location = New System.Drawing.Point(399, 34)
        Me.lblBuyConvertTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuyConvertTo.Name = "lblBuyConvertTo"
        Me.lblBuyConvertTo.Size = New System.Drawing.Size(82, 16)
        Me.lblBuyConvertTo.TabIndex = 8
        Me.lblBuyConvertTo.Text = "Convert To"
        '
        'cboSellVal
        '
        Me.cboSellVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboSellVal.FormattingEnabled = True
        Me.cboSellVal.Location = New System.Drawing.Point(499, 60)
        Me.cboSellVal.Margin = New System.Windows.Forms.Padding(4)
        Me.cboSellVal.Name = "cboSellVal"
        Me.cboSellVal.Size = New System.Drawing.Size(102, 24)
        Me.cboSellVal.TabIndex = 13
        '
        'cboBuyVal
        '
        Me.cboBuyVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboBuyVal.FormattingEnabled = True
        Me.cboBuyVal.Location = New System.Drawing.Point(499, 32)
        Me.cboBuyVal.Margin = New System.Windows.Forms.Padding(4)
        Me.cboBuyVal.Name = "cboBuyVal"
        Me.cboBuyVal.Size = New System.Drawing.Size(102, 24)
        Me.cboBuyVal.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.pnlDay.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Day Position"
        '
        'lblSellPositionValue
        '
        Me.lblSellPositionValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSellPositionValue.AutoSize = True
        Me.lblSellPositionValue.Location = New System.Drawing.Point(319, 62)
        Me.lblSellPositionValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSellPositionValue.Name = "lblSellPositionValue"
        Me.lblSellPositionValue.Size = New System.Drawing.Size(0, 16)
        Me.lblSellPositionValue.TabIndex = 7
        '
        'lblBuyPositionValue
        '
        Me.lblBuyPositionValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuyPositionValue.AutoSize = True
        Me.lblBuyPositionValue.Location = New System.Drawing.Point(319, 34)
        Me.lblBuyPositionValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuyPositionValue.Name = "lblBuyPositionValue"
        Me.lblBuyPositionValue.Size = New System.Drawing.Size(0, 16)
        Me.lblBuyPositionValue.TabIndex = 6
        '
        'pnlbf
        '
        Me.pnlbf.ColumnCount = 8
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.pnlbf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.pnlbf.Controls.Add(Me.pnlbf1, 5, 3)
        Me.pnlbf.Controls.Add(Me.lblsellqty1, 0, 2)
        Me.pnlbf.Controls.Add(Me.lblsellQtyval1, 1, 2)
        Me.pnlbf.Controls.Add(Me.lblBuyQty1, 0, 1)
        Me.pnlbf.Controls.Add(Me.lblbuyqtyVal1, 1, 1)
        Me.pnlbf.Controls.Add(Me.lblSellAposition1, 3, 2)
        Me.pnlbf.Controls.Add(Me.lblbuyAposition1, 3, 1)
        Me.pnlbf.Controls.Add(Me.lblsellConvertto1, 5, 2)
        Me.pnlbf.Controls.Add(Me.lblbuyConvertto1, 5, 1)
        Me.pnlbf.Controls.Add(Me.cbosellval1, 6, 2)
        Me.pnlbf.Controls.Add(Me.cbobuyval1, 6, 1)
        Me.pnlbf.Controls.Add(Me.Label12, 0, 0)
        Me.pnlbf.Controls.Add(Me.lblsellpositionvalue1, 4, 2)
        Me.pnlbf.Controls.Add(Me.lblbuypositionvalue1, 4, 1)
        Me.pnlbf.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlbf.Location = New System.Drawing.Point(0, 115)
        Me.pnlbf.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlbf.Name = "pnlbf"
        Me.pnlbf.RowCount = 4
        Me.pnlbf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlbf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlbf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlbf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlbf.Size = New System.Drawing.Size(606, 115)
        Me.pnlbf.TabIndex = 1
        '
        'pnlbf1
        '
        Me.pnlbf1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pnlbf1.ColumnCount = 2
        Me.pnlbf.SetColumnSpan(Me.pnlbf1, 2)
        Me.pnlbf1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlbf1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlbf1.Controls.Add(Me.btncancel1, 1, 0)
        Me.pnlbf1.Controls.Add(Me.btnBFSubmit, 0, 0)
        Me.pnlbf1.Location = New System.Drawing.Point(435, 87)
        Me.pnlbf1.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.pnlbf1.Name = "pnlbf1"
        Me.pnlbf1.RowCount = 1
        Me.pnlbf1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlbf1.Size = New System.Drawing.Size(160, 24)
        Me.pnlbf1.TabIndex = 16
        '
        'btncancel1
        '
        Me.btncancel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btncancel1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btncancel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btncancel1.Location = New System.Drawing.Point(85, 0)
        Me.btncancel1.Margin = New System.Windows.Forms.Padding(0)
        Me.btncancel1.Name = "btncancel1"
        Me.btncancel1.Size = New System.Drawing.Size(75, 24)
        Me.btncancel1.TabIndex = 15
        Me.btncancel1.Text = "Cancel"
        Me.btncancel1.UseVisualStyleBackColor = True
        '
        'btnBFSubmit
        '
        Me.btnBFSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBFSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBFSubmit.Location = New System.Drawing.Point(5, 0)
        Me.btnBFSubmit.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBFSubmit.Name = "btnBFSubmit"
        Me.btnBFSubmit.Size = New System.Drawing.Size(75, 24)
        Me.btnBFSubmit.TabIndex = 14
        Me.btnBFSubmit.Text = "Submit"
        Me.btnBFSubmit.UseVisualStyleBackColor = True
        '
        'lblsellqty1
        '
        Me.lblsellqty1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsellqty1.AutoSize = True
        Me.lblsellqty1.Location = New System.Drawing.Point(4, 62)
        Me.lblsellqty1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsellqty1.Name = "lblsellqty1"
        Me.lblsellqty1.Size = New System.Drawing.Size(65, 16)
        Me.lblsellqty1.TabIndex = 1
        Me.lblsellqty1.Text = "Sell Qty "
        '
        'lblsellQtyval1
        '
        Me.lblsellQtyval1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsellQtyval1.AutoSize = True
        Me.lblsellQtyval1.Location = New System.Drawing.Point(79, 62)
        Me.lblsellQtyval1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsellQtyval1.Name = "lblsellQtyval1"
        Me.lblsellQtyval1.Size = New System.Drawing.Size(16, 16)
        Me.lblsellQtyval1.TabIndex = 3
        Me.lblsellQtyval1.Text = "0"
        '
        'lblBuyQty1
        '
        Me.lblBuyQty1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBuyQty1.AutoSize = True
        Me.lblBuyQty1.Location = New System.Drawing.Point(4, 34)
        Me.lblBuyQty1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuyQty1.Name = "lblBuyQty1"
        Me.lblBuyQty1.Size = New System.Drawing.Size(66, 16)
        Me.lblBuyQty1.TabIndex = 0
        Me.lblBuyQty1.Text = "Buy Qty "
        '
        'lblbuyqtyVal1
        '
        Me.lblbuyqtyVal1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblbuyqtyVal1.AutoSize = True
        Me.lblbuyqtyVal1.Location = New System.Drawing.Point(79, 34)
        Me.lblbuyqtyVal1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblbuyqtyVal1.Name = "lblbuyqtyVal1"
        Me.lblbuyqtyVal1.Size = New System.Drawing.Size(16, 16)
        Me.lblbuyqtyVal1.TabIndex = 2
        Me.lblbuyqtyVal1.Text = "0"
        '
        'lblSellAposition1
        '
        Me.lblSellAposition1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSellAposition1.AutoSize = True
        Me.lblSellAposition1.Location = New System.Drawing.Point(249, 62)
        Me.lblSellAposition1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSellAposition1.Name = "lblSellAposition1"
        Me.lblSellAposition1.Size = New System.Drawing.Size(59, 16)
        Me.lblSellAposition1.TabIndex = 5
        Me.lblSellAposition1.Text = "Position"
        '
        'lblbuyAposition1
        '
        Me.lblbuyAposition1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblbuyAposition1.AutoSize = True
        Me.lblbuyAposition1.Location = New System.Drawing.Point(249, 34)
        Me.lblbuyAposition1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblbuyAposition1.Name = "lblbuyAposition1"
        Me.lblbuyAposition1.Size = New System.Drawing.Size(59, 16)
        Me.lblbuyAposition1.TabIndex = 4
        Me.lblbuyAposition1.Text = "Position"
        '
        'lblsellConvertto1
        '
        Me.lblsellConvertto1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsellConvertto1.AutoSize = True
        Me.lblsellConvertto1.Location = New System.Drawing.Point(399, 62)
        Me.lblsellConvertto1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsellConvertto1.Name = "lblsellConvertto1"
        Me.lblsellConvertto1.Size = New System.Drawing.Size(82, 16)
        Me.lblsellConvertto1.TabIndex = 9
        Me.lblsellConvertto1.Text = "Convert To"
        '
        'lblbuyConvertto1
        '
        Me.lblbuyConvertto1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblbuyConvertto1.AutoSize = True
        Me.lblbuyConvertto1.Location = New System.Drawing.Point(399, 34)
        Me.lblbuyConvertto1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblbuyConvertto1.Name = "lblbuyConvertto1"
        Me.lblbuyConvertto1.Size = New System.Drawing.Size(82, 16)
        Me.lblbuyConvertto1.TabIndex = 8
        Me.lblbuyConvertto1.Text = "Convert To"
        '
        'cbosellval1
        '
        Me.cbosellval1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbosellval1.FormattingEnabled = True
        Me.cbosellval1.Location = New System.Drawing.Point(499, 60)
        Me.cbosellval1.Margin = New System.Windows.Forms.Padding(4)
        Me.cbosellval1.Name = "cbosellval1"
        Me.cbosellval1.Size = New System.Drawing.Size(102, 24)
        Me.cbosellval1.TabIndex = 13
        '
        'cbobuyval1
        '
        Me.cbobuyval1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbobuyval1.FormattingEnabled = True
        Me.cbobuyval1.Location = New System.Drawing.Point(499, 32)
        Me.cbobuyval1.Margin = New System.Windows.Forms.Padding(4)
        Me.cbobuyval1.Name = "cbobuyval1"
        Me.cbobuyval1.Size = New System.Drawing.Size(102, 24)
        Me.cbobuyval1.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.pnlbf.SetColumnSpan(Me.Label12, 2)
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 6)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 16)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "BF Position"
        '
        'lblsellpositionvalue1
        '
        Me.lblsellpositionvalue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsellpositionvalue1.AutoSize = True
        Me.lblsellpositionvalue1.Location = New System.Drawing.Point(319, 62)
        Me.lblsellpositionvalue1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsellpositionvalue1.Name = "lblsellpositionvalue1"
        Me.lblsellpositionvalue1.Size = New System.Drawing.Size(0, 16)
        Me.lblsellpositionvalue1.TabIndex = 7
        '
        'lblbuypositionvalue1
        '
        Me.lblbuypositionvalue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblbuypositionvalue1.AutoSize = True
        Me.lblbuypositionvalue1.Location = New System.Drawing.Point(319, 34)
        Me.lblbuypositionvalue1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblbuypositionvalue1.Name = "lblbuypositionvalue1"
        Me.lblbuypositionvalue1.Size = New System.Drawing.Size(0, 16)
        Me.lblbuypositionvalue1.TabIndex = 6
        '
        'frmPositionConversion
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMajorGrade1R, Byte), Integer), CType(CType(modMDI.gintMajorGrade1G, Byte), Integer), CType(CType(modMDI.gintMajorGrade1B, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(606, 231)
        Me.Controls.Add(Me.pnlbf)
        Me.Controls.Add(Me.pnlDay)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPositionConversion"
        Me.ShowInTaskbar = False
        Me.Text = "Position Conversion"
        Me.pnlDay.ResumeLayout(False)
        Me.pnlDay.PerformLayout()
        Me.pnlday1.ResumeLayout(False)
        Me.pnlbf.ResumeLayout(False)
        Me.pnlbf.PerformLayout()
        Me.pnlbf1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDay As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblBuyQtyVal As GUI.cmpLabel
    Friend WithEvents lblBuyQty As GUI.cmpLabel
    Friend WithEvents lblSellQty As GUI.cmpLabel
    Friend WithEvents lblSellQtyVal As GUI.cmpLabel
    Friend WithEvents lblBuyAPosition As GUI.cmpLabel
    Friend WithEvents lblSellAPosition As GUI.cmpLabel
    Friend WithEvents lblBuyPositionValue As GUI.cmpLabel
    Friend WithEvents lblSellPositionValue As GUI.cmpLabel
    Friend WithEvents lblBuyConvertTo As GUI.cmpLabel
    Friend WithEvents lblSellConvertTo As GUI.cmpLabel
    Friend WithEvents txtBuyQty As System.Windows.Forms.TextBox
    Friend WithEvents txtSellQty As System.Windows.Forms.TextBox
    Friend WithEvents cboSellVal As System.Windows.Forms.ComboBox
    Friend WithEvents cboBuyVal As System.Windows.Forms.ComboBox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents pnlday1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents pnlbf As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblbuypositionvalue1 As GUI.cmpLabel
    Friend WithEvents lblsellpositionvalue1 As GUI.cmpLabel
    Friend WithEvents pnlbf1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btncancel1 As GUI.cmpButton
    Friend WithEvents btnBFSubmit As GUI.cmpButton
    Friend WithEvents lblsellqty1 As GUI.cmpLabel
    Friend WithEvents lblsellQtyval1 As GUI.cmpLabel
    Friend WithEvents lblBuyQty1 As GUI.cmpLabel
    Friend WithEvents lblbuyqtyVal1 As GUI.cmpLabel
    Friend WithEvents lblSellAposition1 As GUI.cmpLabel
    Friend WithEvents lblbuyAposition1 As GUI.cmpLabel
    Friend WithEvents lblsellConvertto1 As GUI.cmpLabel
    Friend WithEvents lblbuyConvertto1 As GUI.cmpLabel
    Friend WithEvents cbosellval1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbobuyval1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As GUI.cmpLabel
End Class
