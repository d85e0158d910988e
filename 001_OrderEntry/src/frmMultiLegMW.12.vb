' Handles the menu command that opens a derivative market watch, builds the scrip collection for
' the selected contract, and exports the market watch to an Excel workbook driven through
' late-bound COM. OpenMWInExcelAPI creates the workbook and hands the Excel application and its
' first sheet to the grid control. In auto-order mode it also fills a shared dictionary of scrips
' keyed by row key and reads four flags from the application settings. It then adds order book,
' trade book, net position and market-by-price sheets as those flags allow. The order book and
' trade book sheets fill parallel name and value arrays, request data from the server, and pass
' the reply to converter methods. The flags must be read before they are tested, and where each
' sheet is placed depends on how many sheets the workbook already has.
Imports CommonDialog
Imports MultiLegMW
Imports Utilities
Imports GUI
Imports GUI.cmpRenderers
Imports GUI.PageBase
Imports Infrastructure
Imports System.Globalization.NumberFormatInfo


Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

#Region "Controls"

#End Region

#Region "Functions & Subroutines for Open Market Watch"

    ''' <summary>
    ''' Open Save Marketwatch
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mntOpenMarketWatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenMarketWatch.Click
        ' Call Open MW function
        If GetValue("MARKET") > Constants.General.MKT_EQUITY_VALUE AndAlso GetValue("MARKET") <> Constants.General.MKT_EGR_VALUE Then
            ' Only a market value above the equity value that is also not the EGR value opens the
            ' watch.
            OpenMarketWatch()
        ElseIf GetValue("MARKET") = Constants.General.MKT_SLB_VALUE Then
            ' Both remaining branches show the same warning, so an SLB contract that fails the
            ' first test is handled like any other rejected market.
            MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Me.Text, CustomDialogIcons.WARNING)
        Else
            MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Me.Text, CustomDialogIcons.WARNING)
        End If

    End Sub

#End Region

#Region " Market Watch Related Events & Functions "

    ' Populate the scrip collection


    ''' <summary>
    ''' Populate the ScripCollection.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateScripColl()
        ' Any failure is logged and swallowed. If it happens part-way through, the collection
        ' keeps only the scrips added before the failure.
        Try
            Dim mlngScripCode As Long
            Dim mstrExchange As String
            Dim mstrMarket As String
            Dim mstrSeries As String
            Dim mstrSymbol As String

            mstrExchange = GetValue("EXCHANGE")
            mstrMarket = GetValue("MARKET")
            mstrSymbol = GetValue("SYMBOL")
            ' The DERIVATIVEEXPIRY field is read as the scrip code. Only the currency and
            ' derivative branch uses it.
            mlngScripCode = GetValue("DERIVATIVEEXPIRY")

            ' The collection is replaced on every call, so scrips from an earlier contract never
            ' carry over.
            mobjScripColl = New Utilities.ScriptCollection

            If mstrExchange = Constants.General.EX_ZALVITRO_VALUE OrElse mstrExchange = Constants.General.EX_NSE_VALUE Then
                ' On ZALVITRO or NSE, a market that is none of equity, currency or derivative
                ' leaves the collection empty.
                If mstrMarket = Constants.General.MKT_EQUITY_VALUE Then
                    ' For an equity contract the collection is built in this order: derivative
                    ' futures for the symbol, then the underlying cash scrip, then derivative
                    ' options.
                    gobjUtilityScript.GetScrips(mstrExchange, Constants.General.MKT_DERIVATIVE_VALUE, mstrSymbol, mobjScripColl, "FUT", True)

                    ' The cash scrip has its own handler, so if its lookup fails the error is
                    ' logged and the options are still loaded.
                    Try
                        'Adding underlying cash script
                        mstrSeries = GetValue("SERIES")
                        mobjScripColl.Add(gobjUtilityScript.GetScript(mstrExchange, mstrMarket, mstrSymbol, mstrSeries))
                    Catch ex As Exception
                        Logger.WriteLog("Error While Fetching Equity Script : " & ex.Message)
                    End Try

                    gobjUtilityScript.GetScrips(mstrExchange, Constants.General.MKT_DERIVATIVE_VALUE, mstrSymbol, mobjScripColl, "OPT", True)

                ElseIf mstrMarket = Constants.General.MKT_CURRENCY_VALUE OrElse mstrMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                    ' This overload also takes the scrip code and passes no instrument filter.
                    gobjUtilityScript.GetScrips(mstrExchange, mstrMarket, mstrSymbol, mlngScripCode, mobjScripColl, "", False)
                End If
            Else
                ' Exchanges other than ZALVITRO and NSE load every scrip for the market with no
                ' instrument filter.
                gobjUtilityScript.GetScrips(mstrExchange, mstrMarket, mstrSymbol, mobjScripColl, "", False)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error While PopulateScripColl : " & ex.Message)
        End Try

    End Sub

#End Region

#Region "Get & Export OrderBook In Excel Sheet"

    ''' <summary>
    ''' Opens a plain market-watch workbook, without the scrip dictionary or the extra book sheets.
    ''' </summary>
    Public Sub OpenMWInExcel()
        OpenMWInExcelAPI(False)
    End Sub

    ''' <summary>
    ''' Opens the market watch in a new Excel workbook whose sheet the grid rewrites on every
    ''' refresh. With pblnAutoOrder (the ATS workbook) the scrips are kept for the orders that the
    ''' sheet sends, and the books that the configuration names are added after it.
    ''' </summary>
    Private Sub OpenMWInExcelAPI(ByVal pblnAutoOrder As Boolean)
        Try
            ' If Excel cannot be created through COM, the error is logged and no workbook opens.
            Dim oExcel As Object = CreateObject("Excel.Application")
            Dim oWB As Object = oExcel.Workbooks.Add()
            Dim oSheet As Object = oWB.Worksheets(1)
            ' The later book methods reselect this sheet by exactly this name, so the two must
            ' stay identical. Excel rejects sheet names longer than 31 characters; in that case
            ' setup stops and the error is logged.
            oSheet.Name = "Market Watch - " + Me.mstrMarketWatchName
            ctlMarketWatchControl.setExcelApplication(oExcel)
            ctlMarketWatchControl.setExcelWorkSheet(oSheet)
            If pblnAutoOrder Then
                ' Only rows present in the grid at this moment go into the dictionary.
                FillExcelScriptCollection()
                ReadExcelConfigration()
                ' The sheets are added in a fixed order. The order book method tests for two or
                ' fewer sheets and the trade book method tests for three or fewer, and those
                ' thresholds assume the order book sheet already exists when the trade book sheet
                ' is added.
                If gblnOpenExcelOrderBook Then SetOrderBookInExcelSheet(oWB)
                If gblnOpenExcelTradeBook Then SetTradeBookInExcelSheet(oWB)
                If gblnOpenExcelNetPosition Then SetNetPositionInExcelSheet(oWB)
                If gblnOpenExcelMBP Then SetMarketByPriceInExcelSheet(oWB)
                gblnIsAtsMarketWatchOpen = True
            End If
            ' Excel is made visible only after every sheet has been set up.
            oExcel.Visible = True
        Catch ex As Exception
            Logger.WriteLog("Error While OpenMWInExcelAPI : " & ex.Message)
        End Try
    End Sub

    Private Sub FillExcelScriptCollection()
        Try

            For Each objMWRows As MWRow In ctlMarketWatchControl.MW_Rows_Array
                ' The row key is split on "^" and used only when it has exactly three parts. For
                ' example, "A^B^C" calls GetScript("B", "A", "C"). Keys with any other number of
                ' parts are skipped.
                If Not String.IsNullOrEmpty(objMWRows.KeysTEM(0).ToString()) Then
                    Dim mstrArrayKeys As String() = objMWRows.KeysTEM(0).ToString().Split("^")
                    Dim gobjIScript As Utilities.IScript = Nothing

                    If mstrArrayKeys.Length = 3 Then
                        ' When gblnZALROROSelf or gblnZALROROAll is set, the lookup goes through gobjUtilitySQLScript
                        ' instead of gobjUtilityScript.
                        If gblnZALROROSelf OrElse gblnZALROROAll Then
                            gobjIScript = gobjUtilitySQLScript.GetScript(mstrArrayKeys(1), mstrArrayKeys(0), mstrArrayKeys(2))
                        Else
                            gobjIScript = gobjUtilityScript.GetScript(mstrArrayKeys(1), mstrArrayKeys(0), mstrArrayKeys(2))
                        End If
                    End If

                    If Not gobjIScript Is Nothing Then
                        ' When the shared dictionary is Nothing, no scrip is stored.
                        If Not gdctIsctiptExcelColl Is Nothing Then
                            Dim isScriptExist As Boolean
                            isScriptExist = gdctIsctiptExcelColl.ContainsKey(objMWRows.KeysTEM(0).ToString())
                            ' An existing key is overwritten rather than added again, so filling
                            ' the dictionary a second time does not fail on a duplicate key.
                            If (isScriptExist) Then
                                gdctIsctiptExcelColl(objMWRows.KeysTEM(0).ToString()) = gobjIScript
                            Else
                                gdctIsctiptExcelColl.Add(objMWRows.KeysTEM(0).ToString(), gobjIScript)
                            End If
                        End If
                    End If

                End If
            Next

        Catch expException As Exception
            Logger.WriteLog("Error While FillExcelScriptCollection : " & expException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ends every running Excel process whose main window title is empty, whichever program started
    ''' it.
    ''' </summary>
    Private Sub KillUnusedExcelInstances()

        Dim excelProcessColl As Process() = Process.GetProcessesByName("EXCEL")

        For Each ExcelProcess As Process In excelProcessColl
            If ExcelProcess.MainWindowTitle = "" Then
                ExcelProcess.Kill()
            End If
        Next

    End Sub

    Private Sub ReadExcelConfigration()
        Try
            Dim obclsAppReader As System.Configuration.AppSettingsReader
            obclsAppReader = New System.Configuration.AppSettingsReader

            ' If a key is missing or cannot be converted, the exception is logged. That flag and
            ' every flag after it keep their previous global values.
            gblnOpenExcelOrderBook = obclsAppReader.GetValue("IsOrderBookOpen", GetType(Boolean))
            gblnOpenExcelTradeBook = obclsAppReader.GetValue("IsTradeBookOpen", GetType(Boolean))
            gblnOpenExcelNetPosition = obclsAppReader.GetValue("IsNetPositionOpen", GetType(Boolean))
            gblnOpenExcelMBP = obclsAppReader.GetValue("IsMBPOpen", GetType(Boolean))
        Catch expException As Exception
            Logger.WriteLog("Error While Reading Excel Configtation : " & expException.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Expects at least four comma-separated fields and sends fields 0, 1 and 3. For example,
    ''' "a,b,c,d" sends a, b and d. A shorter string throws an index error, which this method does
    ''' not catch.
    ''' </summary>
    Public Sub SetExcelValue(ByVal str As String)
        Dim listStr As String
        listStr = str
        Dim resultArray() As String
        resultArray = listStr.Split(",")
        SendOrderStatusToExcel("Market Watch - " + Me.mstrMarketWatchName, resultArray(0), resultArray(1), resultArray(3))
    End Sub

    Public Function GetExcelPaintMessage(ByRef pobjMWRef As MWRef) As String
        GetExcelPaintMessage = mobjMarketWatchHelper.GetPaintExcelMessage(Me.mstrMarketWatchName, pobjMWRef)
    End Function

    Public Sub SetOrderBookInExcelSheet(ByRef oWB As Object)
        Dim objExcelSheet As Object = Nothing
        Try
            If Not (oWB Is Nothing) Then
                ' With two or fewer sheets, a new sheet is appended at the end. Otherwise the
                ' sheet with Excel's default name "Sheet3" is reused; if no such sheet exists, the
                ' exception is logged and no order data is fetched.
                If oWB.Sheets.Count <= 2 Then
                    objExcelSheet = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    objExcelSheet.Name = "OrderBook"
                    ' The market watch sheet is reselected so it remains the active sheet after
                    ' the new sheet is created.
                    oWB.Sheets("Market Watch - " + Me.mstrMarketWatchName).Select()
                Else
                    oWB.Sheets("Sheet3").Select()
                    objExcelSheet = oWB.ActiveSheet
                    objExcelSheet.name = "OrderBook"
                    oWB.Sheets("Market Watch - " + Me.mstrMarketWatchName).Select()
                End If
            End If

            ' The names and values are paired by index, and both arrays must be filled before the
            ' server request. If the workbook is Nothing, the data is still requested.
            SetOrderNameParameters()
            SetOrdersValueParameters()

            Dim strResponse As String
            strResponse = GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, mstrOrderNameParameters, mstrOrderValuesParameters)
            ConvertServeletResponseToSocketResponse(strResponse)

        Catch expExeption As Exception
            Logger.WriteLog("Error In Export OrderBook In Excel : " & expExeption.Message)
        End Try
    End Sub

    Private Sub SetOrderNameParameters()
        ' Indices 0 to 19 are filled. The token is placed at index 15, out of sequence, and
        ' SetOrdersValueParameters must use the same index for its value.
        mstrOrderNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrOrderNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrOrderNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrOrderNameParameters(15) = Constants.SearchConstants.PARAMTOKEN
        mstrOrderNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrOrderNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrOrderNameParameters(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrOrderNameParameters(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrOrderNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrOrderNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrOrderNameParameters(9) = Constants.SearchConstants.PARAMINTRADAY
        mstrOrderNameParameters(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrOrderNameParameters(11) = Constants.SearchConstants.PARAMGROUP
        mstrOrderNameParameters(12) = Constants.OrderBean.f_BookType
        mstrOrderNameParameters(13) = Constants.SearchConstants.PARAMAGGREGATE
        mstrOrderNameParameters(14) = Constants.OrderBean.f_Status
        mstrOrderNameParameters(16) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrOrderNameParameters(17) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrOrderNameParameters(18) = "StartTime"
        mstrOrderNameParameters(19) = "EndTime"

    End Sub

    Private Sub SetOrdersValueParameters()

        ' Exchange, segment and market are sent as 0 and every other parameter as an empty string.
        mstrOrderValuesParameters(0) = 0
        mstrOrderValuesParameters(1) = 0
        mstrOrderValuesParameters(2) = ""
        mstrOrderValuesParameters(15) = ""
        mstrOrderValuesParameters(3) = 0
        mstrOrderValuesParameters(4) = ""
        mstrOrderValuesParameters(5) = ""
        mstrOrderValuesParameters(6) = ""
        mstrOrderValuesParameters(7) = ""
        mstrOrderValuesParameters(8) = ""
        mstrOrderValuesParameters(9) = ""
        mstrOrderValuesParameters(10) = ""
        mstrOrderValuesParameters(11) = ""
        mstrOrderValuesParameters(12) = ""
        mstrOrderValuesParameters(13) = ""
        mstrOrderValuesParameters(14) = ""
        mstrOrderValuesParameters(16) = ""
        mstrOrderValuesParameters(17) = ""
        mstrOrderValuesParameters(18) = ""
        mstrOrderValuesParameters(19) = ""
    End Sub

    Public Sub SetTradeBookInExcelSheet(ByRef oWB As Object)
        Dim objExcelSheet As Object = Nothing
        Try
            If Not (oWB Is Nothing) Then
                ' This uses the same placement rule as the order book, one sheet later: append
                ' when there are three or fewer sheets, otherwise rename "Sheet4".
                If oWB.Sheets.Count <= 3 Then
                    objExcelSheet = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    objExcelSheet.Name = "TradeBook"
                    oWB.Sheets("Market Watch - " + Me.mstrMarketWatchName).Select()
                Else
                    oWB.Sheets("Sheet4").Select()
                    objExcelSheet = oWB.ActiveSheet
                    objExcelSheet.name = "TradeBook"
                    oWB.Sheets("Market Watch - " + Me.mstrMarketWatchName).Select()
                End If
            End If

            ' The response is passed to the trade book converter, not the order book one.
            SetTradeNameParameters()
            SetTradeValueParameters()

            Dim strResponse As String
            strResponse = GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValuesParameters)
            ConvertTradeBookServeletResponseToSocketResponse(strResponse)

        Catch expExeption As Exception
            Logger.WriteLog("Error In Export TradeBook In Excel : " & expExeption.Message)
        End Try
    End Sub

    Private Sub SetTradeNameParameters()

        ' Indices 0 to 20 are filled, one more than the order list. The token sits at index 14
        ' here, so these indices must be matched with SetTradeValueParameters rather than with the
        ' order arrays.
        mstrTradeNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrTradeNameParameters(1) = Constants.SearchConstants.PARAMSEGMENT
        mstrTradeNameParameters(14) = Constants.SearchConstants.PARAMTOKEN
        mstrTradeNameParameters(2) = Constants.SearchConstants.PARAMSYMBOL
        mstrTradeNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrTradeNameParameters(3) = Constants.SearchConstants.PARAMMARKET
        mstrTradeNameParameters(5) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = Constants.SearchConstants.PARAMUSER
        mstrTradeNameParameters(8) = Constants.SearchConstants.PARAMACCOUNT
        mstrTradeNameParameters(9) = Constants.SearchConstants.PARAMINTRADAY
        mstrTradeNameParameters(10) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = Constants.SearchConstants.PARAMGROUP
        mstrTradeNameParameters(12) = Constants.TradeBean.f_BookType
        mstrTradeNameParameters(13) = Constants.SearchConstants.PARAMAGGREGATE
        mstrTradeNameParameters(15) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrTradeNameParameters(17) = Constants.TradeBean.f_Number
        mstrTradeNameParameters(18) = Constants.SearchConstants.PARAMTRADETIME
        mstrTradeNameParameters(19) = "ToTradeTime"
        mstrTradeNameParameters(20) = Constants.SearchConstants.PARAMSTRIKEPRICE

    End Sub

    Private Sub SetTradeValueParameters()

        ' As with orders, exchange, segment and market are 0 and the remaining parameters are
        ' empty strings.
        mstrTradeValuesParameters(0) = 0
        mstrTradeValuesParameters(1) = 0
        mstrTradeValuesParameters(14) = ""
        mstrTradeValuesParameters(2) = ""
        mstrTradeValuesParameters(4) = ""
        mstrTradeValuesParameters(3) = 0
        mstrTradeValuesParameters(5) = ""
        mstrTradeValuesParameters(6) = ""
        mstrTradeValuesParameters(7) = ""
        mstrTradeValuesParameters(8) = ""
        mstrTradeValuesParameters(9) = ""
        mstrTradeValuesParameters(10) = ""
        mstrTradeValuesParameters(11) = ""
        mstrTradeValuesParameters(12) = ""
        mstrTradeValuesParameters(13) = ""
        mstrTradeValuesParameters(15) = ""
        mstrTradeValuesParameters(16) = ""
        mstrTradeValuesParameters(17) = ""
        mstrTradeValuesParameters(18) = ""
        mstrTradeValuesParameters(19) = ""
        mstrTradeValuesParameters(20) = ""

    End Sub

#End Region

#Region "Member Variables"

#End Region


End Class
