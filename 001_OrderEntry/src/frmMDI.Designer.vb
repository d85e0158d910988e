<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ElementHost1 = New System.Windows.Forms.Panel()
        Me.pnlIndicesContainer = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabMenu = New System.Windows.Forms.TabControl()
        Me.txtBroadcast = New System.Windows.Forms.TextBox()
        Me.sbarStatus = New System.Windows.Forms.StatusStrip()
        Me.stsDownloadcontracts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.prgbarLoginStatus = New System.Windows.Forms.ToolStripProgressBar()
        Me.sbarTradeTicker = New System.Windows.Forms.StatusStrip()
        Me.sbarStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(1016, 77)
        Me.ElementHost1.TabIndex = 0
        '
        'pnlIndicesContainer
        '
        Me.pnlIndicesContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlIndicesContainer.Location = New System.Drawing.Point(0, 77)
        Me.pnlIndicesContainer.Name = "pnlIndicesContainer"
        Me.pnlIndicesContainer.Size = New System.Drawing.Size(1016, 24)
        Me.pnlIndicesContainer.TabIndex = 1
        '
        'TabMenu
        '
        Me.TabMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabMenu.Location = New System.Drawing.Point(0, 101)
        Me.TabMenu.Name = "TabMenu"
        Me.TabMenu.Size = New System.Drawing.Size(1016, 22)
        Me.TabMenu.TabIndex = 2
        Me.TabMenu.Visible = False
        '
        'txtBroadcast
        '
        Me.txtBroadcast.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtBroadcast.Location = New System.Drawing.Point(0, 600)
        Me.txtBroadcast.Multiline = True
        Me.txtBroadcast.Name = "txtBroadcast"
        Me.txtBroadcast.ReadOnly = True
        Me.txtBroadcast.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBroadcast.Size = New System.Drawing.Size(1016, 80)
        Me.txtBroadcast.TabIndex = 3
        '
        'sbarStatus
        '
        Me.sbarStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsDownloadcontracts, Me.prgbarLoginStatus})
        Me.sbarStatus.Location = New System.Drawing.Point(0, 680)
        Me.sbarStatus.Name = "sbarStatus"
        Me.sbarStatus.Size = New System.Drawing.Size(1016, 22)
        Me.sbarStatus.TabIndex = 4
        '
        'stsDownloadcontracts
        '
        Me.stsDownloadcontracts.Name = "stsDownloadcontracts"
        Me.stsDownloadcontracts.Text = "Downloading contracts..."
        Me.stsDownloadcontracts.Visible = False
        '
        'prgbarLoginStatus
        '
        Me.prgbarLoginStatus.Name = "prgbarLoginStatus"
        Me.prgbarLoginStatus.Size = New System.Drawing.Size(100, 16)
        '
        'sbarTradeTicker
        '
        Me.sbarTradeTicker.Location = New System.Drawing.Point(0, 658)
        Me.sbarTradeTicker.Name = "sbarTradeTicker"
        Me.sbarTradeTicker.Size = New System.Drawing.Size(1016, 22)
        Me.sbarTradeTicker.TabIndex = 5
        Me.sbarTradeTicker.Visible = False
        '
        'frmMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 702)
        Me.Controls.Add(Me.txtBroadcast)
        Me.Controls.Add(Me.sbarTradeTicker)
        Me.Controls.Add(Me.sbarStatus)
        Me.Controls.Add(Me.TabMenu)
        Me.Controls.Add(Me.pnlIndicesContainer)
        Me.Controls.Add(Me.ElementHost1)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmMDI"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.sbarStatus.ResumeLayout(False)
        Me.sbarStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ElementHost1 As System.Windows.Forms.Panel
    Friend WithEvents pnlIndicesContainer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TabMenu As System.Windows.Forms.TabControl
    Friend WithEvents txtBroadcast As System.Windows.Forms.TextBox
    Friend WithEvents sbarStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents stsDownloadcontracts As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents prgbarLoginStatus As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents sbarTradeTicker As System.Windows.Forms.StatusStrip
End Class
