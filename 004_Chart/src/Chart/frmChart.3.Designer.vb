Namespace Chart
Partial Class frmChart
    Inherits GUI.cmpForm

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChart))
        Dim Vs2010MenuStripRenderer1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer
        Dim Vs2010DefaultMenuStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable
        Me.tbMain = New System.Windows.Forms.ToolStrip
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton20 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton21 = New System.Windows.Forms.ToolStripButton
        Me.tbMenu = New System.Windows.Forms.ToolStripDropDownButton
        Me.mntIncreaseChartSize = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDecreaseChartSize = New System.Windows.Forms.ToolStripMenuItem
        Me.mntAddChartPanel = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDataCustInd = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerateBuySellSignalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadChartTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSv = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSaveChartFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MntCntxtSaveBitMapImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtPrnt = New System.Windows.Forms.ToolStripMenuItem
        Me.tbView = New System.Windows.Forms.ToolStripDropDownButton
        Me.mntV1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSemiLog = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtLinera = New System.Windows.Forms.ToolStripMenuItem
        Me.mntView2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtAR = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtAL = New System.Windows.Forms.ToolStripMenuItem
        Me.mntVw3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtXG = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtYG = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSD = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtRDS = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtRM = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtXlbls = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtPnlSep = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtPnlBorders = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtDispTiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtLBox = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtCrossHrs = New System.Windows.Forms.ToolStripMenuItem
        Me.tbColor = New System.Windows.Forms.ToolStripDropDownButton
        Me.mntForeColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntGridColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntUpTickColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDownTickColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSeriesColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSeriesUDClrs = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSingleBarColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntGradientTopColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntGradientBottomColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mntGradientValueView = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSaveColors = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDefaultColors = New System.Windows.Forms.ToolStripMenuItem
        Me.tbPlot = New System.Windows.Forms.ToolStripDropDownButton
        Me.mntCntxtLnDrw = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtTrndLn = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtElipse = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtRect = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSpLns = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtGF = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtFibArcs = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtFibFan = New System.Windows.Forms.ToolStripMenuItem
        Me.mntFibRetrc = New System.Windows.Forms.ToolStripMenuItem
        Me.mntFibTZ = New System.Windows.Forms.ToolStripMenuItem
        Me.mntTrionelvls = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtQuadLns = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtRFReg = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtErrChnls = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSloidRect = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtHzLn = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSymObj = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtBmpSym = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtTxtObj = New System.Windows.Forms.ToolStripMenuItem
        Me.tbDrawing = New System.Windows.Forms.ToolStripDropDownButton
        Me.mntStylesCandlWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.mntStyles3D = New System.Windows.Forms.ToolStripMenuItem
        Me.mntStylesBar = New System.Windows.Forms.ToolStripMenuItem
        Me.mntBarStnd = New System.Windows.Forms.ToolStripMenuItem
        Me.mntBarCndlStick = New System.Windows.Forms.ToolStripMenuItem
        Me.mntStylesWdCnadles = New System.Windows.Forms.ToolStripMenuItem
        Me.mntStylesDarvasBoxes = New System.Windows.Forms.ToolStripMenuItem
        Me.tbZoomIn = New System.Windows.Forms.ToolStripButton
        Me.tbZoomOut = New System.Windows.Forms.ToolStripButton
        Me.tbLeftMove = New System.Windows.Forms.ToolStripButton
        Me.tbRightMove = New System.Windows.Forms.ToolStripButton
        Me.tbSetYScale = New System.Windows.Forms.ToolStripButton
        Me.tbResetYScale = New System.Windows.Forms.ToolStripButton
        Me.mntSeriesVal = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSetseriesVal = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtIndVal = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtAllSeriesNm = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtCustInd = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtCndlWkWdth = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxt3D = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtBar = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtStndBar = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtCndlstick = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtWideCndles = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtDarvasBox = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtForeclr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntBackClr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtGrodClr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntUptckColr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtDwnTckClr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSeriesclr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtSnglBarClr = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtGradientTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtGradientBtm = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCntxtGradientValVw = New System.Windows.Forms.ToolStripMenuItem
        Me.mntChartTypeColorSep = New System.Windows.Forms.ToolStripMenuItem
        Me.mntChartColorSep1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mntChartColorSep2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.cboPriceStyles = New GUI.cmpCombobox(Me.components)
        Me.lblPriceStyle = New System.Windows.Forms.Label
        Me.pnlChart = New GUI.cmpPanel(Me.components)
        Me.StockChartX1 = New AxSTOCKCHARTXLib.AxStockChartX
        Me.pnlChartOptions = New GUI.cmpPanel(Me.components)
        Me.btnIndHelp = New System.Windows.Forms.Button
        Me.lblIndicators = New System.Windows.Forms.Label
        Me.cboIndicators = New GUI.cmpCombobox(Me.components)
        Me.pnlBasicChartOptions = New GUI.cmpPanel(Me.components)
        Me.cboVolChartType = New GUI.cmpCombobox(Me.components)
        Me.cboPriceChartType = New GUI.cmpCombobox(Me.components)
        Me.chkPrice = New System.Windows.Forms.CheckBox
        Me.ChkVolume = New System.Windows.Forms.CheckBox
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem26 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem27 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem28 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem29 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem33 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.dlgchart = New System.Windows.Forms.ColorDialog
        Me.mntDrawLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mntTrendLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mntElipse = New System.Windows.Forms.ToolStripMenuItem
        Me.mntRectangle = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSpeedLines = New System.Windows.Forms.ToolStripMenuItem
        Me.mntGannFan = New System.Windows.Forms.ToolStripMenuItem
        Me.mntFibonaccuArcs = New System.Windows.Forms.ToolStripMenuItem
        Me.mntFibonacciFan = New System.Windows.Forms.ToolStripMenuItem
        Me.mntFiboRetracements = New System.Windows.Forms.ToolStripMenuItem
        Me.mntFiboTmZones = New System.Windows.Forms.ToolStripMenuItem
        Me.mnttrioneLevels = New System.Windows.Forms.ToolStripMenuItem
        Me.mntQuadrantLines = New System.Windows.Forms.ToolStripMenuItem
        Me.mntRaffRegression = New System.Windows.Forms.ToolStripMenuItem
        Me.mntErrChannels = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSolidRect = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDrawHorzLines = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDrawSymbolObj = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDrawBMPSymbols = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDrawTxtObj = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.mniDeleteObject = New System.Windows.Forms.ToolStripMenuItem
        Me.ctmContextMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu
        Me.mniDeleteSeries = New System.Windows.Forms.ToolStripMenuItem
        Me.mniSeriesColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mniSeriesMaxValue = New System.Windows.Forms.ToolStripMenuItem
        Me.mniSeriesMinValue = New System.Windows.Forms.ToolStripMenuItem
        Me.mniSeriesValueAtSpecificRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.mniChangeSeriesValue = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.AbdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tspToolTip = New System.Windows.Forms.ToolStrip
        Me.tslblDate = New System.Windows.Forms.ToolStripLabel
        Me.tslblOpen = New System.Windows.Forms.ToolStripLabel
        Me.tslblClose = New System.Windows.Forms.ToolStripLabel
        Me.tslblHigh = New System.Windows.Forms.ToolStripLabel
        Me.tslblLow = New System.Windows.Forms.ToolStripLabel
        Me.tslblVolume = New System.Windows.Forms.ToolStripLabel
        Me.tbMain.SuspendLayout()
        Me.pnlChart.SuspendLayout()
        CType(Me.StockChartX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChartOptions.SuspendLayout()
        Me.pnlBasicChartOptions.SuspendLayout()
        Me.ctmContextMenu.SuspendLayout()
        Me.tspToolTip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbMain
        '
        Me.tbMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.tbMain.ImageList = Me.ImgList
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton2, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolStripButton6, Me.ToolStripButton5, Me.ToolStripButton4, Me.ToolStripButton3, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton16, Me.ToolBarButton17, Me.ToolBarButton18, Me.ToolBarButton19, Me.ToolBarButton20, Me.ToolBarButton21, Me.tbMenu, Me.tbView, Me.tbColor, Me.tbPlot, Me.tbDrawing, Me.tbZoomIn, Me.tbZoomOut, Me.tbLeftMove, Me.tbRightMove, Me.tbSetYScale, Me.tbResetYScale})
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.Size = New System.Drawing.Size(1020, 25)
        Me.tbMain.TabIndex = 0
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "")
        Me.ImgList.Images.SetKeyName(1, "")
        Me.ImgList.Images.SetKeyName(2, "")
        Me.ImgList.Images.SetKeyName(3, "")
        Me.ImgList.Images.SetKeyName(4, "")
        Me.ImgList.Images.SetKeyName(5, "")
        Me.ImgList.Images.SetKeyName(6, "")
        Me.ImgList.Images.SetKeyName(7, "")
        Me.ImgList.Images.SetKeyName(8, "")
        Me.ImgList.Images.SetKeyName(9, "")
        Me.ImgList.Images.SetKeyName(10, "")
        Me.ImgList.Images.SetKeyName(11, "")
        Me.ImgList.Images.SetKeyName(12, "")
        Me.ImgList.Images.SetKeyName(13, "")
        Me.ImgList.Images.SetKeyName(14, "")
        Me.ImgList.Images.SetKeyName(15, "")
        Me.ImgList.Images.SetKeyName(16, "")
        Me.ImgList.Images.SetKeyName(17, "")
        Me.ImgList.Images.SetKeyName(18, "")
        Me.ImgList.Images.SetKeyName(19, "")
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.Name = "ToolBarButton17"
        Me.ToolBarButton17.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Name = "ToolBarButton18"
        Me.ToolBarButton18.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.Name = "ToolBarButton19"
        Me.ToolBarButton19.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton20
        '
        Me.ToolBarButton20.Name = "ToolBarButton20"
        Me.ToolBarButton20.Size = New System.Drawing.Size(23, 22)
        '
        'ToolBarButton21
        '
        Me.ToolBarButton21.Name = "ToolBarButton21"
        Me.ToolBarButton21.Size = New System.Drawing.Size(23, 22)
        '
        'tbMenu
        '
        Me.tbMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntIncreaseChartSize, Me.mntDecreaseChartSize, Me.mntAddChartPanel, Me.MnuDataCustInd, Me.GenerateBuySellSignalsToolStripMenuItem, Me.LoadChartTemplateToolStripMenuItem, Me.SaveToolStripMenuItem, Me.mntCntxtSv, Me.mntCntxtPrnt})
        Me.tbMenu.ImageIndex = 2
        Me.tbMenu.Name = "tbMenu"
        Me.tbMenu.Size = New System.Drawing.Size(29, 22)
        '
        'mntIncreaseChartSize
        '
        Me.mntIncreaseChartSize.Name = "mntIncreaseChartSize"
        Me.mntIncreaseChartSize.Size = New System.Drawing.Size(205, 22)
        Me.mntIncreaseChartSize.Text = "&Increase Chart Size"
        '
        'mntDecreaseChartSize
        '
        Me.mntDecreaseChartSize.Name = "mntDecreaseChartSize"
        Me.mntDecreaseChartSize.Size = New System.Drawing.Size(205, 22)
        Me.mntDecreaseChartSize.Text = "&Decrease Chart Size"
        '
        'mntAddChartPanel
        '
        Me.mntAddChartPanel.Name = "mntAddChartPanel"
        Me.mntAddChartPanel.Size = New System.Drawing.Size(205, 22)
        Me.mntAddChartPanel.Text = "&Add Chart Panel"
        Me.mntAddChartPanel.Visible = False
        '
        'MnuDataCustInd
        '
        Me.MnuDataCustInd.Name = "MnuDataCustInd"
        Me.MnuDataCustInd.Size = New System.Drawing.Size(205, 22)
        Me.MnuDataCustInd.Text = "Add Custom Indicator"
        '
        'GenerateBuySellSignalsToolStripMenuItem
        '
        Me.GenerateBuySellSignalsToolStripMenuItem.Name = "GenerateBuySellSignalsToolStripMenuItem"
        Me.GenerateBuySellSignalsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.GenerateBuySellSignalsToolStripMenuItem.Text = "Generate Buy Sell Signals"
        Me.GenerateBuySellSignalsToolStripMenuItem.Visible = False
        '
        'LoadChartTemplateToolStripMenuItem
        '
        Me.LoadChartTemplateToolStripMenuItem.Name = "LoadChartTemplateToolStripMenuItem"
        Me.LoadChartTemplateToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.LoadChartTemplateToolStripMenuItem.Text = "Load Chart Template"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.SaveToolStripMenuItem.Text = "Save Chart Template"
        '
        'mntCntxtSv
        '
        Me.mntCntxtSv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtSaveChartFileToolStripMenuItem, Me.MntCntxtSaveBitMapImageToolStripMenuItem})
        Me.mntCntxtSv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtSv.Name = "mntCntxtSv"
        Me.mntCntxtSv.Size = New System.Drawing.Size(205, 22)
        Me.mntCntxtSv.Text = "Save Chart As"
        '
        'mntCntxtSaveChartFileToolStripMenuItem
        '
        Me.mntCntxtSaveChartFileToolStripMenuItem.Name = "mntCntxtSaveChartFileToolStripMenuItem"
        Me.mntCntxtSaveChartFileToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.mntCntxtSaveChartFileToolStripMenuItem.Text = "Stock Chart Files|*.scf"
        '
        'MntCntxtSaveBitMapImageToolStripMenuItem
        '
        Me.MntCntxtSaveBitMapImageToolStripMenuItem.Name = "MntCntxtSaveBitMapImageToolStripMenuItem"
        Me.MntCntxtSaveBitMapImageToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.MntCntxtSaveBitMapImageToolStripMenuItem.Text = "Bit Map Image|*.bmp"
        '
        'mntCntxtPrnt
        '
        Me.mntCntxtPrnt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtPrnt.Name = "mntCntxtPrnt"
        Me.mntCntxtPrnt.Size = New System.Drawing.Size(205, 22)
        Me.mntCntxtPrnt.Text = "Print Chart"
        '
        'tbView
        '
        Me.tbView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntV1, Me.mntView2, Me.mntVw3, Me.mntCntxtSD, Me.mntCntxtRDS, Me.mntCntxtRM, Me.mntCntxtXlbls, Me.mntCntxtPnlSep, Me.mntCntxtPnlBorders, Me.mntCntxtDispTiles, Me.mntCntxtLBox, Me.mntCntxtCrossHrs})
        Me.tbView.Image = CType(resources.GetObject("tbView.Image"), System.Drawing.Image)
        Me.tbView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbView.Name = "tbView"
        Me.tbView.Size = New System.Drawing.Size(29, 22)
        Me.tbView.Text = "ToolStripDropDownButton1"
        '
        'mntV1
        '
        Me.mntV1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtSemiLog, Me.mntCntxtLinera})
        Me.mntV1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntV1.Name = "mntV1"
        Me.mntV1.Size = New System.Drawing.Size(209, 22)
        Me.mntV1.Text = "&Scale Type"
        '
        'mntCntxtSemiLog
        '
        Me.mntCntxtSemiLog.Name = "mntCntxtSemiLog"
        Me.mntCntxtSemiLog.Size = New System.Drawing.Size(125, 22)
        Me.mntCntxtSemiLog.Text = "&Semi-Log"
        '
        'mntCntxtLinera
        '
        Me.mntCntxtLinera.Checked = True
        Me.mntCntxtLinera.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntCntxtLinera.Name = "mntCntxtLinera"
        Me.mntCntxtLinera.Size = New System.Drawing.Size(125, 22)
        Me.mntCntxtLinera.Text = "&Linear"
        '
        'mntView2
        '
        Me.mntView2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtAR, Me.mntCntxtAL})
        Me.mntView2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntView2.Name = "mntView2"
        Me.mntView2.Size = New System.Drawing.Size(209, 22)
        Me.mntView2.Text = "Scale &Alignment"
        '
        'mntCntxtAR
        '
        Me.mntCntxtAR.Checked = True
        Me.mntCntxtAR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntCntxtAR.Name = "mntCntxtAR"
        Me.mntCntxtAR.Size = New System.Drawing.Size(133, 22)
        Me.mntCntxtAR.Text = "Align &Right"
        '
        'mntCntxtAL
        '
        Me.mntCntxtAL.Name = "mntCntxtAL"
        Me.mntCntxtAL.Size = New System.Drawing.Size(133, 22)
        Me.mntCntxtAL.Text = "Align &Left"
        '
        'mntVw3
        '
        Me.mntVw3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtXG, Me.mntCntxtYG})
        Me.mntVw3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntVw3.Name = "mntVw3"
        Me.mntVw3.Size = New System.Drawing.Size(209, 22)
        Me.mntVw3.Text = "&Grids"
        '
        'mntCntxtXG
        '
        Me.mntCntxtXG.Name = "mntCntxtXG"
        Me.mntCntxtXG.Size = New System.Drawing.Size(138, 22)
        Me.mntCntxtXG.Text = "Show &X Grid"
        '
        'mntCntxtYG
        '
        Me.mntCntxtYG.Checked = True
        Me.mntCntxtYG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntCntxtYG.Name = "mntCntxtYG"
        Me.mntCntxtYG.Size = New System.Drawing.Size(138, 22)
        Me.mntCntxtYG.Text = "Show &Y Grid"
        '
        'mntCntxtSD
        '
        Me.mntCntxtSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtSD.Name = "mntCntxtSD"
        Me.mntCntxtSD.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtSD.Text = "Scale &Decimals"
        '
        'mntCntxtRDS
        '
        Me.mntCntxtRDS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtRDS.Name = "mntCntxtRDS"
        Me.mntCntxtRDS.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtRDS.Text = "&Right Drawing Space"
        '
        'mntCntxtRM
        '
        Me.mntCntxtRM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtRM.Name = "mntCntxtRM"
        Me.mntCntxtRM.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtRM.Text = "Real&time Mode"
        '
        'mntCntxtXlbls
        '
        Me.mntCntxtXlbls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtXlbls.Name = "mntCntxtXlbls"
        Me.mntCntxtXlbls.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtXlbls.Text = "Show Records for X labels"
        '
        'mntCntxtPnlSep
        '
        Me.mntCntxtPnlSep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtPnlSep.Name = "mntCntxtPnlSep"
        Me.mntCntxtPnlSep.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtPnlSep.Text = "&Panel Seperators"
        '
        'mntCntxtPnlBorders
        '
        Me.mntCntxtPnlBorders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtPnlBorders.Name = "mntCntxtPnlBorders"
        Me.mntCntxtPnlBorders.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtPnlBorders.Text = "Panel &Borders"
        '
        'mntCntxtDispTiles
        '
        Me.mntCntxtDispTiles.Checked = True
        Me.mntCntxtDispTiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntCntxtDispTiles.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntCntxtDispTiles.Name = "mntCntxtDispTiles"
        Me.mntCntxtDispTiles.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtDispTiles.Text = "Display Titles"
        '
        'mntCntxtLBox
        '
        Me.mntCntxtLBox.Checked = True
        Me.mntCntxtLBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntCntxtLBox.Name = "mntCntxtLBox"
        Me.mntCntxtLBox.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtLBox.Text = "&Enable Left Click Box"
        '
        'mntCntxtCrossHrs
        '
        Me.mntCntxtCrossHrs.Name = "mntCntxtCrossHrs"
        Me.mntCntxtCrossHrs.Size = New System.Drawing.Size(209, 22)
        Me.mntCntxtCrossHrs.Text = "Show Crosshairs"
        '
        'tbColor
        '
        Me.tbColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntForeColor, Me.mntBackColor, Me.mntGridColor, Me.mntUpTickColor, Me.mntDownTickColor, Me.mntSeriesColor, Me.mntCntxtSeriesUDClrs, Me.mntSingleBarColor, Me.mntGradientTopColor, Me.mntGradientBottomColor, Me.mntGradientValueView, Me.MnuSaveColors, Me.MnuDefaultColors})
        Me.tbColor.ImageIndex = 12
        Me.tbColor.Name = "tbColor"
        Me.tbColor.Size = New System.Drawing.Size(29, 22)
        '
        'mntForeColor
        '
        Me.mntForeColor.Name = "mntForeColor"
        Me.mntForeColor.Size = New System.Drawing.Size(195, 22)
        Me.mntForeColor.Text = "Fore Color"
        '
        'mntBackColor
        '
        Me.mntBackColor.Name = "mntBackColor"
        Me.mntBackColor.Size = New System.Drawing.Size(195, 22)
        Me.mntBackColor.Text = "Back Color"
        '
        'mntGridColor
        '
        Me.mntGridColor.Name = "mntGridColor"
        Me.mntGridColor.Size = New System.Drawing.Size(195, 22)
        Me.mntGridColor.Text = "Grid Color"
        '
        'mntUpTickColor
        '
        Me.mntUpTickColor.Name = "mntUpTickColor"
        Me.mntUpTickColor.Size = New System.Drawing.Size(195, 22)
        Me.mntUpTickColor.Text = "Up Tick Color"
        '
        'mntDownTickColor
        '
        Me.mntDownTickColor.Name = "mntDownTickColor"
        Me.mntDownTickColor.Size = New System.Drawing.Size(195, 22)
        Me.mntDownTickColor.Text = "Down Tick Color"
        '
        'mntSeriesColor
        '
        Me.mntSeriesColor.Name = "mntSeriesColor"
        Me.mntSeriesColor.Size = New System.Drawing.Size(195, 22)
        Me.mntSeriesColor.Text = "Series Color"
        '
        'mntCntxtSeriesUDClrs
        '
        Me.mntCntxtSeriesUDClrs.Name = "mntCntxtSeriesUDClrs"
        Me.mntCntxtSeriesUDClrs.Size = New System.Drawing.Size(195, 22)
        Me.mntCntxtSeriesUDClrs.Text = "Series Up/Down Colors"
        Me.mntCntxtSeriesUDClrs.Visible = False
        '
        'mntSingleBarColor
        '
        Me.mntSingleBarColor.Name = "mntSingleBarColor"
        Me.mntSingleBarColor.Size = New System.Drawing.Size(195, 22)
        Me.mntSingleBarColor.Text = "Single Bar Color"
        '
        'mntGradientTopColor
        '
        Me.mntGradientTopColor.Name = "mntGradientTopColor"
        Me.mntGradientTopColor.Size = New System.Drawing.Size(195, 22)
        Me.mntGradientTopColor.Text = "Gradient Top "
        '
        'mntGradientBottomColor
        '
        Me.mntGradientBottomColor.Name = "mntGradientBottomColor"
        Me.mntGradientBottomColor.Size = New System.Drawing.Size(195, 22)
        Me.mntGradientBottomColor.Text = "Gradient Bottom"
        '
        'mntGradientValueView
        '
        Me.mntGradientValueView.Name = "mntGradientValueView"
        Me.mntGradientValueView.Size = New System.Drawing.Size(195, 22)
        Me.mntGradientValueView.Text = "Gradient Value View"
        Me.mntGradientValueView.Visible = False
        '
        'MnuSaveColors
        '
        Me.MnuSaveColors.Name = "MnuSaveColors"
        Me.MnuSaveColors.Size = New System.Drawing.Size(195, 22)
        Me.MnuSaveColors.Text = "Save Color Settings"
        Me.MnuSaveColors.Visible = False
        '
        'MnuDefaultColors
        '
        Me.MnuDefaultColors.Name = "MnuDefaultColors"
        Me.MnuDefaultColors.Size = New System.Drawing.Size(195, 22)
        Me.MnuDefaultColors.Text = "Default Color Settings"
        Me.MnuDefaultColors.Visible = False
        '
        'tbPlot
        '
        Me.tbPlot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtLnDrw, Me.mntCntxtHzLn, Me.mntCntxtSymObj, Me.mntCntxtBmpSym, Me.mntCntxtTxtObj})
        Me.tbPlot.ImageIndex = 8
        Me.tbPlot.Name = "tbPlot"
        Me.tbPlot.Size = New System.Drawing.Size(29, 22)
        Me.tbPlot.ToolTipText = "Chart Plot Options"
        '
        'mntCntxtLnDrw
        '
        Me.mntCntxtLnDrw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtTrndLn, Me.mntCntxtElipse, Me.mntCntxtRect, Me.mntCntxtSpLns, Me.mntCntxtGF, Me.mntCntxtFibArcs, Me.mntCntxtFibFan, Me.mntFibRetrc, Me.mntFibTZ, Me.mntTrionelvls, Me.mntCntxtQuadLns, Me.mntCntxtRFReg, Me.mntCntxtErrChnls, Me.mntSloidRect})
        Me.mntCntxtLnDrw.Name = "mntCntxtLnDrw"
        Me.mntCntxtLnDrw.Size = New System.Drawing.Size(193, 22)
        Me.mntCntxtLnDrw.Text = "Add &Line Study"
        '
        'mntCntxtTrndLn
        '
        Me.mntCntxtTrndLn.Name = "mntCntxtTrndLn"
        Me.mntCntxtTrndLn.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtTrndLn.Text = "Trend Line"
        '
        'mntCntxtElipse
        '
        Me.mntCntxtElipse.Name = "mntCntxtElipse"
        Me.mntCntxtElipse.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtElipse.Text = "Ellipse"
        '
        'mntCntxtRect
        '
        Me.mntCntxtRect.Name = "mntCntxtRect"
        Me.mntCntxtRect.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtRect.Text = "Rectangle"
        '
        'mntCntxtSpLns
        '
        Me.mntCntxtSpLns.Name = "mntCntxtSpLns"
        Me.mntCntxtSpLns.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtSpLns.Text = "Speed Lines"
        '
        'mntCntxtGF
        '
        Me.mntCntxtGF.Name = "mntCntxtGF"
        Me.mntCntxtGF.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtGF.Text = "Gann Fan "
        '
        'mntCntxtFibArcs
        '
        Me.mntCntxtFibArcs.Name = "mntCntxtFibArcs"
        Me.mntCntxtFibArcs.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtFibArcs.Text = "Fibonacci Arcs"
        '
        'mntCntxtFibFan
        '
        Me.mntCntxtFibFan.Name = "mntCntxtFibFan"
        Me.mntCntxtFibFan.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtFibFan.Text = "Fibonacci Fan"
        '
        'mntFibRetrc
        '
        Me.mntFibRetrc.Name = "mntFibRetrc"
        Me.mntFibRetrc.Size = New System.Drawing.Size(200, 22)
        Me.mntFibRetrc.Text = "Fibonacci Retracements"
        '
        'mntFibTZ
        '
        Me.mntFibTZ.Name = "mntFibTZ"
        Me.mntFibTZ.Size = New System.Drawing.Size(200, 22)
        Me.mntFibTZ.Text = "Fibonacci Time Zones"
        '
        'mntTrionelvls
        '
        Me.mntTrionelvls.Name = "mntTrionelvls"
        Me.mntTrionelvls.Size = New System.Drawing.Size(200, 22)
        Me.mntTrionelvls.Text = "Tirone Levels"
        '
        'mntCntxtQuadLns
        '
        Me.mntCntxtQuadLns.Name = "mntCntxtQuadLns"
        Me.mntCntxtQuadLns.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtQuadLns.Text = "Quadrant Lines"
        '
        'mntCntxtRFReg
        '
        Me.mntCntxtRFReg.Name = "mntCntxtRFReg"
        Me.mntCntxtRFReg.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtRFReg.Text = "Raff Regression"
        '
        'mntCntxtErrChnls
        '
        Me.mntCntxtErrChnls.Name = "mntCntxtErrChnls"
        Me.mntCntxtErrChnls.Size = New System.Drawing.Size(200, 22)
        Me.mntCntxtErrChnls.Text = "Error Channels"
        '
        'mntSloidRect
        '
        Me.mntSloidRect.Name = "mntSloidRect"
        Me.mntSloidRect.Size = New System.Drawing.Size(200, 22)
        Me.mntSloidRect.Text = "Draw Solid Rectangle"
        '
        'mntCntxtHzLn
        '
        Me.mntCntxtHzLn.Name = "mntCntxtHzLn"
        Me.mntCntxtHzLn.Size = New System.Drawing.Size(193, 22)
        Me.mntCntxtHzLn.Text = "Add Hori&zontal Line"
        '
        'mntCntxtSymObj
        '
        Me.mntCntxtSymObj.Name = "mntCntxtSymObj"
        Me.mntCntxtSymObj.Size = New System.Drawing.Size(193, 22)
        Me.mntCntxtSymObj.Text = "Add &Symbol Objects"
        '
        'mntCntxtBmpSym
        '
        Me.mntCntxtBmpSym.Name = "mntCntxtBmpSym"
        Me.mntCntxtBmpSym.Size = New System.Drawing.Size(193, 22)
        Me.mntCntxtBmpSym.Text = "Add File BMP Symbols"
        '
        'mntCntxtTxtObj
        '
        Me.mntCntxtTxtObj.Name = "mntCntxtTxtObj"
        Me.mntCntxtTxtObj.Size = New System.Drawing.Size(193, 22)
        Me.mntCntxtTxtObj.Text = "Add Text Object"
        '
        'tbDrawing
        '
        Me.tbDrawing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntStylesCandlWidth, Me.mntStyles3D, Me.mntStylesBar, Me.mntStylesWdCnadles, Me.mntStylesDarvasBoxes})
        Me.tbDrawing.ImageIndex = 10
        Me.tbDrawing.Name = "tbDrawing"
        Me.tbDrawing.Size = New System.Drawing.Size(29, 22)
        '
        'mntStylesCandlWidth
        '
        Me.mntStylesCandlWidth.Name = "mntStylesCandlWidth"
        Me.mntStylesCandlWidth.Size = New System.Drawing.Size(183, 22)
        Me.mntStylesCandlWidth.Text = "Candle wick width"
        '
        'mntStyles3D
        '
        Me.mntStyles3D.Checked = True
        Me.mntStyles3D.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntStyles3D.Name = "mntStyles3D"
        Me.mntStyles3D.Size = New System.Drawing.Size(183, 22)
        Me.mntStyles3D.Text = "Three D Style"
        '
        'mntStylesBar
        '
        Me.mntStylesBar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntBarStnd, Me.mntBarCndlStick})
        Me.mntStylesBar.Name = "mntStylesBar"
        Me.mntStylesBar.Size = New System.Drawing.Size(183, 22)
        Me.mntStylesBar.Text = "Bar Style"
        '
        'mntBarStnd
        '
        Me.mntBarStnd.Name = "mntBarStnd"
        Me.mntBarStnd.Size = New System.Drawing.Size(135, 22)
        Me.mntBarStnd.Text = "Standard"
        '
        'mntBarCndlStick
        '
        Me.mntBarCndlStick.Checked = True
        Me.mntBarCndlStick.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntBarCndlStick.Name = "mntBarCndlStick"
        Me.mntBarCndlStick.Size = New System.Drawing.Size(135, 22)
        Me.mntBarCndlStick.Text = "Candlestick"
        '
        'mntStylesWdCnadles
        '
        Me.mntStylesWdCnadles.Name = "mntStylesWdCnadles"
        Me.mntStylesWdCnadles.Size = New System.Drawing.Size(183, 22)
        Me.mntStylesWdCnadles.Text = "Show Wide Candles"
        '
        'mntStylesDarvasBoxes
        '
        Me.mntStylesDarvasBoxes.Name = "mntStylesDarvasBoxes"
        Me.mntStylesDarvasBoxes.Size = New System.Drawing.Size(183, 22)
        Me.mntStylesDarvasBoxes.Text = "Display Darvas Boxes"
        '
        'tbZoomIn
        '
        Me.tbZoomIn.ImageIndex = 16
        Me.tbZoomIn.Name = "tbZoomIn"
        Me.tbZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomIn.Tag = "2"
        Me.tbZoomIn.ToolTipText = "Zoom In"
        '
        'tbZoomOut
        '
        Me.tbZoomOut.ImageIndex = 17
        Me.tbZoomOut.Name = "tbZoomOut"
        Me.tbZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomOut.Tag = "3"
        Me.tbZoomOut.ToolTipText = "Zoom Out"
        '
        'tbLeftMove
        '
        Me.tbLeftMove.ImageIndex = 18
        Me.tbLeftMove.Name = "tbLeftMove"
        Me.tbLeftMove.Size = New System.Drawing.Size(23, 22)
        Me.tbLeftMove.Tag = "4"
        Me.tbLeftMove.ToolTipText = "Scroll Left"
        '
        'tbRightMove
        '
        Me.tbRightMove.ImageIndex = 14
        Me.tbRightMove.Name = "tbRightMove"
        Me.tbRightMove.Size = New System.Drawing.Size(23, 22)
        Me.tbRightMove.Tag = "5"
        Me.tbRightMove.ToolTipText = "Scroll Right"
        '
        'tbSetYScale
        '
        Me.tbSetYScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSetYScale.Image = CType(resources.GetObject("tbSetYScale.Image"), System.Drawing.Image)
        Me.tbSetYScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSetYScale.Name = "tbSetYScale"
        Me.tbSetYScale.Size = New System.Drawing.Size(23, 22)
        Me.tbSetYScale.Text = "Y Axis Zoom"
        '
        'tbResetYScale
        '
        Me.tbResetYScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbResetYScale.Image = CType(resources.GetObject("tbResetYScale.Image"), System.Drawing.Image)
        Me.tbResetYScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbResetYScale.Name = "tbResetYScale"
        Me.tbResetYScale.Size = New System.Drawing.Size(23, 22)
        Me.tbResetYScale.Text = "Reset Y Axis Zoom"
        '
        'mntSeriesVal
        '
        Me.mntSeriesVal.Name = "mntSeriesVal"
        Me.mntSeriesVal.Size = New System.Drawing.Size(191, 22)
        Me.mntSeriesVal.Text = "Get Series Value"
        '
        'mntCntxtSetseriesVal
        '
        Me.mntCntxtSetseriesVal.Name = "mntCntxtSetseriesVal"
        Me.mntCntxtSetseriesVal.Size = New System.Drawing.Size(191, 22)
        Me.mntCntxtSetseriesVal.Text = "Set Series Value"
        '
        'mntCntxtIndVal
        '
        Me.mntCntxtIndVal.Name = "mntCntxtIndVal"
        Me.mntCntxtIndVal.Size = New System.Drawing.Size(191, 22)
        Me.mntCntxtIndVal.Text = "Get Indicator Value"
        '
        'mntCntxtAllSeriesNm
        '
        Me.mntCntxtAllSeriesNm.Name = "mntCntxtAllSeriesNm"
        Me.mntCntxtAllSeriesNm.Size = New System.Drawing.Size(191, 22)
        Me.mntCntxtAllSeriesNm.Text = "Get All Series names"
        '
        'mntCntxtCustInd
        '
        Me.mntCntxtCustInd.Name = "mntCntxtCustInd"
        Me.mntCntxtCustInd.Size = New System.Drawing.Size(191, 22)
        Me.mntCntxtCustInd.Text = "Add Custom Indicator"
        '
        'mntCntxtCndlWkWdth
        '
        Me.mntCntxtCndlWkWdth.Name = "mntCntxtCndlWkWdth"
        Me.mntCntxtCndlWkWdth.Size = New System.Drawing.Size(183, 22)
        Me.mntCntxtCndlWkWdth.Text = "Candle wick width"
        '
        'mntCntxt3D
        '
        Me.mntCntxt3D.Checked = True
        Me.mntCntxt3D.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mntCntxt3D.Name = "mntCntxt3D"
        Me.mntCntxt3D.Size = New System.Drawing.Size(183, 22)
        Me.mntCntxt3D.Text = "Three D Style"
        '
        'mntCntxtBar
        '
        Me.mntCntxtBar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCntxtStndBar, Me.mntCntxtCndlstick})
        Me.mntCntxtBar.Name = "mntCntxtBar"
        Me.mntCntxtBar.Size = New System.Drawing.Size(183, 22)
        Me.mntCntxtBar.Text = "Bar Style"
        '
        'mntCntxtStndBar
        '
        Me.mntCntxtStndBar.Name = "mntCntxtStndBar"
        Me.mntCntxtStndBar.Size = New System.Drawing.Size(135, 22)
        Me.mntCntxtStndBar.Text = "Standard"
        '
        'mntCntxtCndlstick
        '
        Me.mntCntxtCndlstick.Name = "mntCntxtCndlstick"
        Me.mntCntxtCndlstick.Size = New System.Drawing.Size(135, 22)
        Me.mntCntxtCndlstick.Text = "Candlestick"
        '
        'mntCntxtWideCndles
        '
        Me.mntCntxtWideCndles.Name = "mntCntxtWideCndles"
        Me.mntCntxtWideCndles.Size = New System.Drawing.Size(183, 22)
        Me.mntCntxtWideCndles.Text = "Show Wide Candles"
        '
        'mntCntxtDarvasBox
        '
        Me.mntCntxtDarvasBox.Name = "mntCntxtDarvasBox"
        Me.mntCntxtDarvasBox.Size = New System.Drawing.Size(183, 22)
        Me.mntCntxtDarvasBox.Text = "Display Darvas Boxes"
        '
        'mntCntxtForeclr
        '
        Me.mntCntxtForeclr.Name = "mntCntxtForeclr"
        Me.mntCntxtForeclr.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtForeclr.Text = "Fore Color"
        '
        'mntBackClr
        '
        Me.mntBackClr.Name = "mntBackClr"
        Me.mntBackClr.Size = New System.Drawing.Size(179, 22)
        Me.mntBackClr.Text = "Back Color"
        '
        'mntCntxtGrodClr
        '
        Me.mntCntxtGrodClr.Name = "mntCntxtGrodClr"
        Me.mntCntxtGrodClr.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtGrodClr.Text = "Grid Color"
        '
        'mntUptckColr
        '
        Me.mntUptckColr.Name = "mntUptckColr"
        Me.mntUptckColr.Size = New System.Drawing.Size(179, 22)
        Me.mntUptckColr.Text = "Up Tick Color"
        '
        'mntCntxtDwnTckClr
        '
        Me.mntCntxtDwnTckClr.Name = "mntCntxtDwnTckClr"
        Me.mntCntxtDwnTckClr.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtDwnTckClr.Text = "Down Tick Color"
        '
        'mntCntxtSeriesclr
        '
        Me.mntCntxtSeriesclr.Name = "mntCntxtSeriesclr"
        Me.mntCntxtSeriesclr.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtSeriesclr.Text = "Series Color"
        '
        'mntCntxtSnglBarClr
        '
        Me.mntCntxtSnglBarClr.Name = "mntCntxtSnglBarClr"
        Me.mntCntxtSnglBarClr.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtSnglBarClr.Text = "Single Bar Color"
        '
        'mntCntxtGradientTop
        '
        Me.mntCntxtGradientTop.Name = "mntCntxtGradientTop"
        Me.mntCntxtGradientTop.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtGradientTop.Text = "Gradient Top"
        '
        'mntCntxtGradientBtm
        '
        Me.mntCntxtGradientBtm.Name = "mntCntxtGradientBtm"
        Me.mntCntxtGradientBtm.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtGradientBtm.Text = "Gradient Bottom"
        '
        'mntCntxtGradientValVw
        '
        Me.mntCntxtGradientValVw.Name = "mntCntxtGradientValVw"
        Me.mntCntxtGradientValVw.Size = New System.Drawing.Size(179, 22)
        Me.mntCntxtGradientValVw.Text = "Gradient Value View"
        '
        'mntChartTypeColorSep
        '
        Me.mntChartTypeColorSep.Name = "mntChartTypeColorSep"
        Me.mntChartTypeColorSep.Size = New System.Drawing.Size(197, 22)
        Me.mntChartTypeColorSep.Text = "-"
        Me.mntChartTypeColorSep.Visible = False
        '
        'mntChartColorSep1
        '
        Me.mntChartColorSep1.Name = "mntChartColorSep1"
        Me.mntChartColorSep1.Size = New System.Drawing.Size(197, 22)
        Me.mntChartColorSep1.Text = "-"
        Me.mntChartColorSep1.Visible = False
        '
        'mntChartColorSep2
        '
        Me.mntChartColorSep2.Name = "mntChartColorSep2"
        Me.mntChartColorSep2.Size = New System.Drawing.Size(197, 22)
        Me.mntChartColorSep2.Text = "-"
        Me.mntChartColorSep2.Visible = False
        '
        'MenuItem13
        '
        Me.MenuItem13.Name = "MenuItem13"
        Me.MenuItem13.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem13.Text = "-"
        '
        'cboPriceStyles
        '
        Me.cboPriceStyles.BackColor = System.Drawing.Color.White
        Me.cboPriceStyles.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPriceStyles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceStyles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboPriceStyles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceStyles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriceStyles.IS_ReadOnly = False
        Me.cboPriceStyles.ItemHeight = 13
        Me.cboPriceStyles.Location = New System.Drawing.Point(78, 1)
        Me.cboPriceStyles.Name = "cboPriceStyles"
        Me.cboPriceStyles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPriceStyles.Size = New System.Drawing.Size(163, 21)
        Me.cboPriceStyles.TabIndex = 0
        '
        'lblPriceStyle
        '
        Me.lblPriceStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblPriceStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceStyle.Location = New System.Drawing.Point(2, 3)
        Me.lblPriceStyle.Name = "lblPriceStyle"
        Me.lblPriceStyle.Size = New System.Drawing.Size(80, 17)
        Me.lblPriceStyle.TabIndex = 1000
        Me.lblPriceStyle.Text = " Price Styles"
        '
        'pnlChart
        '
        Me.pnlChart.AutoScroll = True
        Me.pnlChart.BackColor = System.Drawing.SystemColors.Control
        Me.pnlChart.Controls.Add(Me.StockChartX1)
        Me.pnlChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlChart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlChart.Location = New System.Drawing.Point(0, 25)
        Me.pnlChart.Name = "pnlChart"
        Me.pnlChart.Size = New System.Drawing.Size(1020, 303)
        Me.pnlChart.SkipBackColorOverride = False
        Me.pnlChart.SkipForeColorOverride = False
        Me.pnlChart.TabIndex = 7
        '
        'StockChartX1
        '
        Me.StockChartX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StockChartX1.Enabled = True
        Me.StockChartX1.Location = New System.Drawing.Point(0, 0)
        Me.StockChartX1.Margin = New System.Windows.Forms.Padding(2)
        Me.StockChartX1.Name = "StockChartX1"
        Me.StockChartX1.OcxState = CType(resources.GetObject("StockChartX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.StockChartX1.Size = New System.Drawing.Size(1320, 247)
        Me.StockChartX1.TabIndex = 22
        '
        'pnlChartOptions
        '
        Me.pnlChartOptions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlChartOptions.Controls.Add(Me.btnIndHelp)
        Me.pnlChartOptions.Controls.Add(Me.lblIndicators)
        Me.pnlChartOptions.Controls.Add(Me.cboIndicators)
        Me.pnlChartOptions.Controls.Add(Me.cboPriceStyles)
        Me.pnlChartOptions.Controls.Add(Me.lblPriceStyle)
        Me.pnlChartOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlChartOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlChartOptions.Location = New System.Drawing.Point(3, 2)
        Me.pnlChartOptions.Name = "pnlChartOptions"
        Me.pnlChartOptions.Size = New System.Drawing.Size(556, 23)
        Me.pnlChartOptions.SkipBackColorOverride = False
        Me.pnlChartOptions.SkipForeColorOverride = False
        Me.pnlChartOptions.TabIndex = 0
        '
        'btnIndHelp
        '
        Me.btnIndHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIndHelp.ImageIndex = 15
        Me.btnIndHelp.ImageList = Me.ImgList
        Me.btnIndHelp.Location = New System.Drawing.Point(528, 2)
        Me.btnIndHelp.Name = "btnIndHelp"
        Me.btnIndHelp.Size = New System.Drawing.Size(25, 19)
        Me.btnIndHelp.TabIndex = 2
        '
        'lblIndicators
        '
        Me.lblIndicators.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblIndicators.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndicators.Location = New System.Drawing.Point(242, 3)
        Me.lblIndicators.Name = "lblIndicators"
        Me.lblIndicators.Size = New System.Drawing.Size(70, 17)
        Me.lblIndicators.TabIndex = 1000
        Me.lblIndicators.Text = " Indicators - "
        '
        'cboIndicators
        '
        Me.cboIndicators.BackColor = System.Drawing.Color.White
        Me.cboIndicators.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIndicators.DropDownHeight = 250
        Me.cboIndicators.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndicators.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndicators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboIndicators.IntegralHeight = False
        Me.cboIndicators.IS_ReadOnly = False
        Me.cboIndicators.ItemHeight = 13
        Me.cboIndicators.Location = New System.Drawing.Point(313, 1)
        Me.cboIndicators.Name = "cboIndicators"
        Me.cboIndicators.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIndicators.Size = New System.Drawing.Size(213, 21)
        Me.cboIndicators.Sorted = True
        Me.cboIndicators.TabIndex = 1
        '
        'pnlBasicChartOptions
        '
        Me.pnlBasicChartOptions.Controls.Add(Me.cboVolChartType)
        Me.pnlBasicChartOptions.Controls.Add(Me.cboPriceChartType)
        Me.pnlBasicChartOptions.Controls.Add(Me.chkPrice)
        Me.pnlBasicChartOptions.Controls.Add(Me.ChkVolume)
        Me.pnlBasicChartOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBasicChartOptions.Location = New System.Drawing.Point(200, 1)
        Me.pnlBasicChartOptions.Name = "pnlBasicChartOptions"
        Me.pnlBasicChartOptions.Size = New System.Drawing.Size(251, 22)
        Me.pnlBasicChartOptions.SkipBackColorOverride = False
        Me.pnlBasicChartOptions.SkipForeColorOverride = False
        Me.pnlBasicChartOptions.TabIndex = 1
        '
        'cboVolChartType
        '
        Me.cboVolChartType.BackColor = System.Drawing.Color.White
        Me.cboVolChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVolChartType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboVolChartType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboVolChartType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboVolChartType.IS_ReadOnly = False
        Me.cboVolChartType.Items.AddRange(New Object() {"3D Bar", "2D Bar", "3DHorizontalBar", "2DHorizontalBar", "3DClusterBar", "3D Line", "2D Line", "3D Area", "2D Area", "3D Step", "2D Step"})
        Me.cboVolChartType.Location = New System.Drawing.Point(172, 1)
        Me.cboVolChartType.Name = "cboVolChartType"
        Me.cboVolChartType.Size = New System.Drawing.Size(69, 21)
        Me.cboVolChartType.TabIndex = 6
        '
        'cboPriceChartType
        '
        Me.cboPriceChartType.BackColor = System.Drawing.Color.White
        Me.cboPriceChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceChartType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboPriceChartType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceChartType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriceChartType.IS_ReadOnly = False
        Me.cboPriceChartType.Items.AddRange(New Object() {"3D Bar", "2D Bar", "3DHorizontalBar", "2DHorizontalBar", "3DClusterBar", "3D Line", "2D Line", "3D Area", "2D Area", "3D Step", "2D Step"})
        Me.cboPriceChartType.Location = New System.Drawing.Point(46, 1)
        Me.cboPriceChartType.Name = "cboPriceChartType"
        Me.cboPriceChartType.Size = New System.Drawing.Size(66, 21)
        Me.cboPriceChartType.TabIndex = 4
        '
        'chkPrice
        '
        Me.chkPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.chkPrice.Checked = True
        Me.chkPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrice.Location = New System.Drawing.Point(-1, 3)
        Me.chkPrice.Name = "chkPrice"
        Me.chkPrice.Size = New System.Drawing.Size(50, 17)
        Me.chkPrice.TabIndex = 3
        Me.chkPrice.Text = "Price"
        Me.chkPrice.UseVisualStyleBackColor = False
        Me.chkPrice.Visible = False
        '
        'ChkVolume
        '
        Me.ChkVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ChkVolume.Checked = True
        Me.ChkVolume.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkVolume.Location = New System.Drawing.Point(113, 3)
        Me.ChkVolume.Name = "ChkVolume"
        Me.ChkVolume.Size = New System.Drawing.Size(63, 16)
        Me.ChkVolume.TabIndex = 5
        Me.ChkVolume.Text = "Volume"
        Me.ChkVolume.UseVisualStyleBackColor = False
        Me.ChkVolume.Visible = False
        '
        'MenuItem20
        '
        Me.MenuItem20.Name = "MenuItem20"
        Me.MenuItem20.Size = New System.Drawing.Size(209, 22)
        Me.MenuItem20.Text = "-"
        '
        'MenuItem21
        '
        Me.MenuItem21.Name = "MenuItem21"
        Me.MenuItem21.Size = New System.Drawing.Size(209, 22)
        Me.MenuItem21.Text = "-"
        '
        'MenuItem22
        '
        Me.MenuItem22.Name = "MenuItem22"
        Me.MenuItem22.Size = New System.Drawing.Size(209, 22)
        Me.MenuItem22.Text = "-"
        '
        'MenuItem24
        '
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(194, 22)
        Me.MenuItem24.Text = "-"
        '
        'MenuItem25
        '
        Me.MenuItem25.Name = "MenuItem25"
        Me.MenuItem25.Size = New System.Drawing.Size(194, 22)
        Me.MenuItem25.Text = "-"
        '
        'MenuItem26
        '
        Me.MenuItem26.Name = "MenuItem26"
        Me.MenuItem26.Size = New System.Drawing.Size(194, 22)
        Me.MenuItem26.Text = "-"
        '
        'MenuItem27
        '
        Me.MenuItem27.Name = "MenuItem27"
        Me.MenuItem27.Size = New System.Drawing.Size(194, 22)
        Me.MenuItem27.Text = "-"
        '
        'MenuItem28
        '
        Me.MenuItem28.Name = "MenuItem28"
        Me.MenuItem28.Size = New System.Drawing.Size(194, 22)
        Me.MenuItem28.Text = "-"
        '
        'MenuItem29
        '
        Me.MenuItem29.Name = "MenuItem29"
        Me.MenuItem29.Size = New System.Drawing.Size(189, 22)
        Me.MenuItem29.Text = "-"
        '
        'MenuItem30
        '
        Me.MenuItem30.Name = "MenuItem30"
        Me.MenuItem30.Size = New System.Drawing.Size(189, 22)
        Me.MenuItem30.Text = "-"
        '
        'MenuItem31
        '
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(189, 22)
        Me.MenuItem31.Text = "-"
        '
        'MenuItem32
        '
        Me.MenuItem32.Name = "MenuItem32"
        Me.MenuItem32.Size = New System.Drawing.Size(154, 22)
        Me.MenuItem32.Text = "-"
        '
        'MenuItem33
        '
        Me.MenuItem33.Name = "MenuItem33"
        Me.MenuItem33.Size = New System.Drawing.Size(154, 22)
        Me.MenuItem33.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem3.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem1.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem2.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem4.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem6.Text = "-"
        '
        'mntDrawLine
        '
        Me.mntDrawLine.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntTrendLine, Me.mntElipse, Me.mntRectangle, Me.mntSpeedLines, Me.mntGannFan, Me.mntFibonaccuArcs, Me.mntFibonacciFan, Me.mntFiboRetracements, Me.mntFiboTmZones, Me.mnttrioneLevels, Me.mntQuadrantLines, Me.mntRaffRegression, Me.mntErrChannels, Me.mntSolidRect})
        Me.mntDrawLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntDrawLine.Name = "mntDrawLine"
        Me.mntDrawLine.Size = New System.Drawing.Size(193, 22)
        Me.mntDrawLine.Text = "Add &Line Study"
        '
        'mntTrendLine
        '
        Me.mntTrendLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntTrendLine.Name = "mntTrendLine"
        Me.mntTrendLine.Size = New System.Drawing.Size(200, 22)
        Me.mntTrendLine.Text = "Trend Line"
        '
        'mntElipse
        '
        Me.mntElipse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntElipse.Name = "mntElipse"
        Me.mntElipse.Size = New System.Drawing.Size(200, 22)
        Me.mntElipse.Text = "Ellipse"
        '
        'mntRectangle
        '
        Me.mntRectangle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntRectangle.Name = "mntRectangle"
        Me.mntRectangle.Size = New System.Drawing.Size(200, 22)
        Me.mntRectangle.Text = "Rectangle"
        '
        'mntSpeedLines
        '
        Me.mntSpeedLines.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSpeedLines.Name = "mntSpeedLines"
        Me.mntSpeedLines.Size = New System.Drawing.Size(200, 22)
        Me.mntSpeedLines.Text = "Speed Lines"
        '
        'mntGannFan
        '
        Me.mntGannFan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntGannFan.Name = "mntGannFan"
        Me.mntGannFan.Size = New System.Drawing.Size(200, 22)
        Me.mntGannFan.Text = "Gann Fan "
        '
        'mntFibonaccuArcs
        '
        Me.mntFibonaccuArcs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntFibonaccuArcs.Name = "mntFibonaccuArcs"
        Me.mntFibonaccuArcs.Size = New System.Drawing.Size(200, 22)
        Me.mntFibonaccuArcs.Text = "Fibonacci Arcs"
        '
        'mntFibonacciFan
        '
        Me.mntFibonacciFan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntFibonacciFan.Name = "mntFibonacciFan"
        Me.mntFibonacciFan.Size = New System.Drawing.Size(200, 22)
        Me.mntFibonacciFan.Text = "Fibonacci Fan"
        '
        'mntFiboRetracements
        '
        Me.mntFiboRetracements.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntFiboRetracements.Name = "mntFiboRetracements"
        Me.mntFiboRetracements.Size = New System.Drawing.Size(200, 22)
        Me.mntFiboRetracements.Text = "Fibonacci Retracements"
        '
        'mntFiboTmZones
        '
        Me.mntFiboTmZones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntFiboTmZones.Name = "mntFiboTmZones"
        Me.mntFiboTmZones.Size = New System.Drawing.Size(200, 22)
        Me.mntFiboTmZones.Text = "Fibonacci Time Zones"
        '
        'mnttrioneLevels
        '
        Me.mnttrioneLevels.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mnttrioneLevels.Name = "mnttrioneLevels"
        Me.mnttrioneLevels.Size = New System.Drawing.Size(200, 22)
        Me.mnttrioneLevels.Text = "Tirone Levels"
        '
        'mntQuadrantLines
        '
        Me.mntQuadrantLines.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntQuadrantLines.Name = "mntQuadrantLines"
        Me.mntQuadrantLines.Size = New System.Drawing.Size(200, 22)
        Me.mntQuadrantLines.Text = "Quadrant Lines"
        '
        'mntRaffRegression
        '
        Me.mntRaffRegression.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntRaffRegression.Name = "mntRaffRegression"
        Me.mntRaffRegression.Size = New System.Drawing.Size(200, 22)
        Me.mntRaffRegression.Text = "Raff Regression"
        '
        'mntErrChannels
        '
        Me.mntErrChannels.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntErrChannels.Name = "mntErrChannels"
        Me.mntErrChannels.Size = New System.Drawing.Size(200, 22)
        Me.mntErrChannels.Text = "Error Channels"
        '
        'mntSolidRect
        '
        Me.mntSolidRect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntSolidRect.Name = "mntSolidRect"
        Me.mntSolidRect.Size = New System.Drawing.Size(200, 22)
        Me.mntSolidRect.Text = "Draw Solid Rectangle"
        '
        'mntDrawHorzLines
        '
        Me.mntDrawHorzLines.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntDrawHorzLines.Name = "mntDrawHorzLines"
        Me.mntDrawHorzLines.Size = New System.Drawing.Size(193, 22)
        Me.mntDrawHorzLines.Text = "Add Hori&zontal Line"
        '
        'mntDrawSymbolObj
        '
        Me.mntDrawSymbolObj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntDrawSymbolObj.Name = "mntDrawSymbolObj"
        Me.mntDrawSymbolObj.Size = New System.Drawing.Size(193, 22)
        Me.mntDrawSymbolObj.Text = "Add &Symbol Objects"
        '
        'mntDrawBMPSymbols
        '
        Me.mntDrawBMPSymbols.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntDrawBMPSymbols.Name = "mntDrawBMPSymbols"
        Me.mntDrawBMPSymbols.Size = New System.Drawing.Size(193, 22)
        Me.mntDrawBMPSymbols.Text = "Add File BMP Symbols"
        '
        'mntDrawTxtObj
        '
        Me.mntDrawTxtObj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mntDrawTxtObj.Name = "mntDrawTxtObj"
        Me.mntDrawTxtObj.Size = New System.Drawing.Size(193, 22)
        Me.mntDrawTxtObj.Text = "Add Text Object"
        '
        'MenuItem16
        '
        Me.MenuItem16.Name = "MenuItem16"
        Me.MenuItem16.Size = New System.Drawing.Size(199, 22)
        Me.MenuItem16.Text = "-"
        '
        'MenuItem15
        '
        Me.MenuItem15.Name = "MenuItem15"
        Me.MenuItem15.Size = New System.Drawing.Size(209, 22)
        Me.MenuItem15.Text = "-"
        '
        'mniDeleteObject
        '
        Me.mniDeleteObject.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniDeleteObject.Name = "mniDeleteObject"
        Me.mniDeleteObject.Size = New System.Drawing.Size(193, 22)
        Me.mniDeleteObject.Text = "&Delete Object"
        Me.mniDeleteObject.Visible = False
        '
        'ctmContextMenu
        '
        Me.ctmContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniDeleteObject, Me.mniDeleteSeries, Me.mniSeriesColor, Me.mniSeriesMaxValue, Me.mniSeriesMinValue, Me.mniSeriesValueAtSpecificRecord, Me.mniChangeSeriesValue, Me.mntDrawLine, Me.mntDrawHorzLines, Me.mntDrawSymbolObj, Me.mntDrawBMPSymbols, Me.mntDrawTxtObj})
        Me.ctmContextMenu.Name = "ctmDeleteSeries"
        Vs2010MenuStripRenderer1.ColorTable = Vs2010DefaultMenuStripColorTable1
        Vs2010MenuStripRenderer1.RoundedEdges = True
        Me.ctmContextMenu.Renderer = Vs2010MenuStripRenderer1
        Me.ctmContextMenu.Size = New System.Drawing.Size(194, 268)
        '
        'mniDeleteSeries
        '
        Me.mniDeleteSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniDeleteSeries.Name = "mniDeleteSeries"
        Me.mniDeleteSeries.Size = New System.Drawing.Size(193, 22)
        Me.mniDeleteSeries.Text = "&Delete Series"
        Me.mniDeleteSeries.Visible = False
        '
        'mniSeriesColor
        '
        Me.mniSeriesColor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniSeriesColor.Name = "mniSeriesColor"
        Me.mniSeriesColor.Size = New System.Drawing.Size(193, 22)
        Me.mniSeriesColor.Text = "Series &Color"
        Me.mniSeriesColor.Visible = False
        '
        'mniSeriesMaxValue
        '
        Me.mniSeriesMaxValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniSeriesMaxValue.Name = "mniSeriesMaxValue"
        Me.mniSeriesMaxValue.Size = New System.Drawing.Size(193, 22)
        Me.mniSeriesMaxValue.Text = "Series Ma&x Value"
        Me.mniSeriesMaxValue.Visible = False
        '
        'mniSeriesMinValue
        '
        Me.mniSeriesMinValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniSeriesMinValue.Name = "mniSeriesMinValue"
        Me.mniSeriesMinValue.Size = New System.Drawing.Size(193, 22)
        Me.mniSeriesMinValue.Text = "Series Mi&n Value"
        Me.mniSeriesMinValue.Visible = False
        '
        'mniSeriesValueAtSpecificRecord
        '
        Me.mniSeriesValueAtSpecificRecord.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniSeriesValueAtSpecificRecord.Name = "mniSeriesValueAtSpecificRecord"
        Me.mniSeriesValueAtSpecificRecord.Size = New System.Drawing.Size(193, 22)
        Me.mniSeriesValueAtSpecificRecord.Text = "Series Value At &Record"
        Me.mniSeriesValueAtSpecificRecord.Visible = False
        '
        'mniChangeSeriesValue
        '
        Me.mniChangeSeriesValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.mniChangeSeriesValue.Name = "mniChangeSeriesValue"
        Me.mniChangeSeriesValue.Size = New System.Drawing.Size(193, 22)
        Me.mniChangeSeriesValue.Text = "Change Series Value"
        Me.mniChangeSeriesValue.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        '
        'AbdToolStripMenuItem
        '
        Me.AbdToolStripMenuItem.Name = "AbdToolStripMenuItem"
        Me.AbdToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AbdToolStripMenuItem.Text = "abd"
        '
        'tspToolTip
        '
        Me.tspToolTip.BackColor = System.Drawing.Color.DimGray
        Me.tspToolTip.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.tspToolTip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tspToolTip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblDate, Me.tslblOpen, Me.tslblHigh, Me.tslblLow, Me.tslblClose, Me.tslblVolume})
        Me.tspToolTip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tspToolTip.Location = New System.Drawing.Point(0, 25)
        Me.tspToolTip.Name = "tspToolTip"
        Me.tspToolTip.Size = New System.Drawing.Size(1020, 19)
        Me.tspToolTip.TabIndex = 8
        Me.tspToolTip.Text = "ToolStrip1"
        '
        'tslblDate
        '
        Me.tslblDate.BackColor = System.Drawing.Color.Transparent
        Me.tslblDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tslblDate.ForeColor = System.Drawing.Color.SeaShell
        Me.tslblDate.Name = "tslblDate"
        Me.tslblDate.Size = New System.Drawing.Size(52, 14)
        Me.tslblDate.Text = "Time : "
        '
        'tslblOpen
        '
        Me.tslblOpen.BackColor = System.Drawing.Color.Transparent
        Me.tslblOpen.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tslblOpen.ForeColor = System.Drawing.Color.SeaShell
        Me.tslblOpen.Name = "tslblOpen"
        Me.tslblOpen.Size = New System.Drawing.Size(51, 14)
        Me.tslblOpen.Text = "Open :"
        '
        'tslblClose
        '
        Me.tslblClose.BackColor = System.Drawing.Color.Transparent
        Me.tslblClose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tslblClose.ForeColor = System.Drawing.Color.SeaShell
        Me.tslblClose.Name = "tslblClose"
        Me.tslblClose.Size = New System.Drawing.Size(52, 14)
        Me.tslblClose.Text = "Close :"
        '
        'tslblHigh
        '
        Me.tslblHigh.BackColor = System.Drawing.Color.Transparent
        Me.tslblHigh.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tslblHigh.ForeColor = System.Drawing.Color.SeaShell
        Me.tslblHigh.Name = "tslblHigh"
        Me.tslblHigh.Size = New System.Drawing.Size(46, 14)
        Me.tslblHigh.Text = "High :"
        '
        'tslblLow
        '
        Me.tslblLow.BackColor = System.Drawing.Color.Transparent
        Me.tslblLow.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tslblLow.ForeColor = System.Drawing.Color.SeaShell
        Me.tslblLow.Name = "tslblLow"
        Me.tslblLow.Size = New System.Drawing.Size(44, 14)
        Me.tslblLow.Text = "Low :"
        '
        'tslblVolume
        '
        Me.tslblVolume.BackColor = System.Drawing.Color.Transparent
        Me.tslblVolume.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tslblVolume.ForeColor = System.Drawing.Color.SeaShell
        Me.tslblVolume.Name = "tslblVolume"
        Me.tslblVolume.Size = New System.Drawing.Size(65, 14)
        Me.tslblVolume.Text = "Volume :"
        '
        'frmChart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1020, 350)
        Me.ContextMenuStrip = Me.ctmContextMenu
        Me.Controls.Add(Me.tspToolTip)
        Me.Controls.Add(Me.pnlChartOptions)
        Me.Controls.Add(Me.pnlChart)
        Me.Controls.Add(Me.tbMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MyText = "Chart"
        Me.Name = "frmChart"
        Me.Text = "Chart"
        Me.Controls.SetChildIndex(Me.tbMain, 0)
        Me.Controls.SetChildIndex(Me.pnlChart, 0)
        Me.Controls.SetChildIndex(Me.pnlChartOptions, 0)
        Me.Controls.SetChildIndex(Me.tspToolTip, 0)
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.pnlChart.ResumeLayout(False)
        CType(Me.StockChartX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChartOptions.ResumeLayout(False)
        Me.pnlBasicChartOptions.ResumeLayout(False)
        Me.ctmContextMenu.ResumeLayout(False)
        Me.tspToolTip.ResumeLayout(False)
        Me.tspToolTip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
