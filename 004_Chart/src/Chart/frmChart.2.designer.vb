Namespace Chart
Partial Class frmChart
    Inherits GUI.cmpForm

    Friend WithEvents btnIndHelp As System.Windows.Forms.Button
    Friend WithEvents lblIndicators As System.Windows.Forms.Label
    Public WithEvents cboIndicators As GUI.cmpCombobox
    Friend WithEvents pnlBasicChartOptions As GUI.cmpPanel
    Friend WithEvents ChkVolume As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrice As System.Windows.Forms.CheckBox
    Friend WithEvents cboVolChartType As GUI.cmpCombobox
    Friend WithEvents cboPriceChartType As GUI.cmpCombobox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mniDeleteObject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctmContextMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mniDeleteSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSeriesMaxValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSeriesMinValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSeriesValueAtSpecificRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniChangeSeriesValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSeriesColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbMenu As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AbdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadChartTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddChartPanel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateBuySellSignalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCntxtSaveChartFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MntCntxtSaveBitMapImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbView As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbSetYScale As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbResetYScale As System.Windows.Forms.ToolStripButton
    Friend WithEvents mntIncreaseChartSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDecreaseChartSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tspToolTip As System.Windows.Forms.ToolStrip
    Friend WithEvents tslblDate As System.Windows.Forms.ToolStripLabel
End Class
End Namespace
