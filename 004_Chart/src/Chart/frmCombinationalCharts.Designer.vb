Imports System.ComponentModel
Imports GUI

Namespace Chart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCombinationalCharts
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
    Friend WithEvents cboPriceChartType As GUI.cmpCombobox
    Friend WithEvents lblPriceChart As System.Windows.Forms.Label
    Friend WithEvents cboVolChartType As GUI.cmpCombobox
    Friend WithEvents lblVolChart As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCombinationalCharts))
        Me.lblPriceChart = New System.Windows.Forms.Label()
        Me.cboPriceChartType = New GUI.cmpCombobox(Me.components)
        Me.cboVolChartType = New GUI.cmpCombobox(Me.components)
        Me.lblVolChart = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPriceChart
        '
        Me.lblPriceChart.Location = New System.Drawing.Point(3, 10)
        Me.lblPriceChart.Name = "lblPriceChart"
        Me.lblPriceChart.Size = New System.Drawing.Size(32, 16)
        Me.lblPriceChart.TabIndex = 0
        Me.lblPriceChart.Text = "Price"
        Me.lblPriceChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPriceChartType
        '
        Me.cboPriceChartType.BackColor = System.Drawing.Color.White
        Me.cboPriceChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceChartType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceChartType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriceChartType.Items.AddRange(New Object() {"3DBar", "2DBar", "3DHorizontalBar", "2DHorizontalBar", "3DClusterBar", "3DLine", "2DLine", "3DArea", "2DArea", "3DStep", "2DStep"})
        Me.cboPriceChartType.Location = New System.Drawing.Point(34, 9)
        Me.cboPriceChartType.Name = "cboPriceChartType"
        Me.cboPriceChartType.Size = New System.Drawing.Size(80, 21)
        Me.cboPriceChartType.TabIndex = 0
        '
        'cboVolChartType
        '
        Me.cboVolChartType.BackColor = System.Drawing.Color.White
        Me.cboVolChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVolChartType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboVolChartType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboVolChartType.Items.AddRange(New Object() {"3DBar", "2DBar", "3DHorizontalBar", "2DHorizontalBar", "3DClusterBar", "3DLine", "2DLine", "3DArea", "2DArea", "3DStep", "2DStep"})
        Me.cboVolChartType.Location = New System.Drawing.Point(163, 9)
        Me.cboVolChartType.Name = "cboVolChartType"
        Me.cboVolChartType.Size = New System.Drawing.Size(80, 21)
        Me.cboVolChartType.TabIndex = 1
        '
        'lblVolChart
        '
        Me.lblVolChart.Location = New System.Drawing.Point(117, 10)
        Me.lblVolChart.Name = "lblVolChart"
        Me.lblVolChart.Size = New System.Drawing.Size(43, 17)
        Me.lblVolChart.TabIndex = 16
        Me.lblVolChart.Text = "Volume"
        Me.lblVolChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(192, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(137, 44)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(50, 23)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Select"
        '
        'frmCombinationalCharts
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(248, 69)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblVolChart)
        Me.Controls.Add(Me.cboVolChartType)
        Me.Controls.Add(Me.cboPriceChartType)
        Me.Controls.Add(Me.lblPriceChart)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCombinationalCharts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select ChartTypes"
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace
