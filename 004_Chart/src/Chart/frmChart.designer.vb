Namespace Chart
Partial Public Class frmChart
    Inherits GUI.cmpForm

    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartTypeColorSep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntForeColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBackColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGridColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartColorSep1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntUpTickColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDownTickColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSeriesColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSingleBarColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartColorSep2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGradientTopColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGradientBottomColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGradientValueView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSaveColors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDefaultColors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgchart As System.Windows.Forms.ColorDialog
    Friend WithEvents mntDrawLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTrendLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntElipse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRectangle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSpeedLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGannFan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFibonaccuArcs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFibonacciFan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFiboRetracements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFiboTmZones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnttrioneLevels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntQuadrantLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRaffRegression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntErrChannels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSolidRect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDrawHorzLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDrawSymbolObj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDrawBMPSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDrawTxtObj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntStylesCandlWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntStyles3D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntStylesBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBarStnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBarCndlStick As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntStylesWdCnadles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntStylesDarvasBoxes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDataCustInd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlChartOptions As GUI.cmpPanel
End Class
End Namespace
