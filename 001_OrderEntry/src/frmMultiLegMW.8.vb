' Handles the market watch form's right-click menu and grid clicks: showing net positions and
' market movement, exporting the watch to XML or CSV, opening it in Excel, and adding the
' next-month contract of the selected row. A grid click records the selected cell and fills the
' global CM or FNO symbol, token, exchange and contract fields from the selected leg's key. The
' net-position handler and the menu captions read those globals, so they reflect the last clicked
' row. The XML export writes the watch header, its columns and its row tokens under one
' MarketWatch root. Column formulas are turned into server formula IDs by GetFormulaCollection,
' which fetches them only when needed. The CSV and Excel exports run on background threads started
' from the menu handlers.
Imports GUI.ExtensionMethods
Imports ZALRORO
Imports ZALRORO.LocalMarketWatch
Imports System.Globalization
Imports GUI.Formulae
Imports Utilities
Imports Downloads
Imports Infrastructure.Interface
Imports Infrastructure.Delegates
Imports CommonDialog
Imports DotNetHelper
Imports GUI.Enums
Imports Infrastructure
Imports MultiLegMW

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region "Global Variables"

#End Region

#Region "Local Variables"

#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Shows the net position window for the contract last picked through
    ''' ctlMarketWatchControl_GridItemClicked, using the global symbol fields it filled. The wait
    ''' cursor is reset at the end even on error, because the Catch swallows every exception.
    ''' </summary>
    Private Sub mntViewNetPosition_Click(sender As Object, e As System.EventArgs) Handles mntViewNetPosition.Click
        Me.Cursor = Cursors.WaitCursor
        Dim objfrmListNetPosition As frmListNetPosition
        Try
            ' The two negations cancel out. The local path runs when no owner is set or the
            ' owner's type is exactly frmMultipleMW. Any other owner type hands the request to
            ' frmMasters.OpenNet with the same global symbol fields.
            If IsNothing(SetMultiFrmOnwer) OrElse Not SetMultiFrmOnwer.GetType() IsNot GetType(frmMultipleMW) Then
                ' An existing net position form is reused from the popup collection. Otherwise the
                ' MDI form opens one, and the next line reads it back from the collection under
                ' the same key, so OpenNetPosition must register it there.
                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    objfrmListNetPosition = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                Else
                    gfrmMDIMain.OpenNetPosition(Nothing)
                    objfrmListNetPosition = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                End If

                objfrmListNetPosition.RefreshControls()

                ' Segment 1 filters by CM symbol and series. Every other segment filters by FNO
                ' symbol and instrument name, and the exchange is added only for the SLB segment.
                If gintCurrentSegment = 1 Then
                    objfrmListNetPosition.SetSymbol = gstrCMSymbol
                    objfrmListNetPosition.SetSeries = gstrCMSeries
                Else
                    objfrmListNetPosition.SetSymbol = gstrFNOSymbol
                    objfrmListNetPosition.SetInstrumentName = gstrFNOInstrumentName

                    If gintCurrentSegment = Constants.General.MKT_SLB_VALUE Then
                        objfrmListNetPosition.SetExchange = gstrFNOExchange
                    End If
                End If

                objfrmListNetPosition.ListNetPositions(True, True, True, "", "", "", Nothing, "")

                ' Both branches make the form opaque, raise it and activate it. The hidden case
                ' also sets it visible first.
                If Not objfrmListNetPosition.Visible Then
                    objfrmListNetPosition.Opacity = 100
                    objfrmListNetPosition.Visible = True
                    objfrmListNetPosition.BringToFront()
                    objfrmListNetPosition.Activate()
                Else
                    objfrmListNetPosition.Opacity = 100
                    objfrmListNetPosition.BringToFront()
                    objfrmListNetPosition.Activate()
                End If
                objfrmListNetPosition.Focus()

            Else
                frmMasters.OpenNet("frmListNetPosition", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception

        End Try


        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Builds the menu to suit the watch each time the menu opens. Fixed watches hide every editing
    ''' and saving item, and editable watches show them according to exchange and leg count.
    ''' </summary>
    Private Sub mnuRightClick_Popup(sender As System.Object, e As System.EventArgs) Handles mnuRightClick.Opening
        ' This first Reuters setting is always overwritten below, since both branches of the
        ' fixed-watch test set mntAddReutersFeed again.
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_USE_VALUE) Then
            mntAddReutersFeed.Visible = True
        Else
            mntAddReutersFeed.Visible = False
        End If

        If mblnISFixedMW Then
            mntAddBlankRow.Visible = False
            mntAddReutersFeed.Visible = False
            mntAddScripsFromFile.Visible = False
            mntEditColumns.Visible = False
            mntSaveScreenSettings.Visible = False
            mntSaveSymbolSettings.Visible = False
        Else
            mntAddBlankRow.Visible = True
            If gobjUtilityEMS.IsValidExchange(Constants.General.EX_USE_VALUE) Then
                mntAddReutersFeed.Visible = True
            Else
                mntAddReutersFeed.Visible = False
            End If

            ' Adding scrips from a file is offered only when the watch allows a single leg.
            If mobjMarketWatchHelper.MaxLegs = 1 Then
                mntAddScripsFromFile.Visible = True
            Else
                mntAddScripsFromFile.Visible = False
            End If
        End If

        Dim objfrmUploadBulkOrders As frmUploadBulkOrders = Nothing
        ' The bulk-order item is shown only while a bulk upload popup exists in the collection and
        ' is visible. With an empty or missing collection, objfrmUploadBulkOrders stays Nothing
        ' and the item is hidden.
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            objfrmUploadBulkOrders = CType(gfrmPopupWinColl.Item("frmUploadBulkOrders"), frmUploadBulkOrders)
        End If
        If objfrmUploadBulkOrders IsNot Nothing AndAlso objfrmUploadBulkOrders.Visible Then
            mntAddBulkOrder.Visible = True
        Else
            mntAddBulkOrder.Visible = False
        End If
        mblnItemClicked = False

        ' The caption is changed only when the header is visible. Nothing here sets it back when
        ' the header is hidden.
        If ctlMarketWatchControl.HeaderVisible Then
            mntHeaderDisplay.Text = "Hide Header"
        End If
    End Sub

#Region "Market Watch Export"

#Region "Export Market Watch"

    Private Sub mntExportMarketWatch_Click(sender As Object, e As System.EventArgs) Handles mntExportMarketWatch.Click
        Dim objSaveFileDialog As New SaveFileDialog()

        'Set the file type
        objSaveFileDialog.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' Index 2 picks the second filter, "All files", as the default.
        objSaveFileDialog.FilterIndex = 2
        objSaveFileDialog.RestoreDirectory = True

        ' Only single-leg watches are exported. A watch with more legs gets a message and no
        ' dialog.
        If mobjMarketWatchHelper.NoOfLegs > 1 Then

            CommonDialog.MyMessage.Show("Can not Export MultilegMW", Me.Text, gstrMyTitle, CommonDialog.CustomDialogIcons.Information)
        Else
            ''Display the dialog
            If objSaveFileDialog.ShowDialog = DialogResult.OK Then
                ' ExportMarketWatch adds ".mkt" to this full name, so choosing "watch.txt" writes
                ' "watch.txt.mkt".
                Dim fInfo As New System.IO.FileInfo(objSaveFileDialog.FileName)
                ExportMarketWatch(fInfo)
            End If
        End If

    End Sub

#End Region

#Region "View MarketStatistics"
    Private Sub mntViewMarketMovement_Click(sender As Object, e As System.EventArgs) Handles mntViewMarketMovement.Click
        If gfrmMDIMain IsNot Nothing Then
            gfrmMDIMain.ShowMarketMovement(Nothing)
        End If
    End Sub
#End Region

#Region "Get Formula Collection"

    ''' <summary>
    ''' Fills pobjFormulaCollection with formula text as key and formula ID as value, from the
    ''' server's formula list for the logged-in user. It is ByRef so a Nothing argument can be
    ''' replaced with a new Hashtable. Any error is logged, and the collection is left as it was or
    ''' only partly filled.
    ''' </summary>
    Private Sub GetFormulaCollection(ByRef pobjFormulaCollection As Hashtable)
        ' Both arrays have five slots, but only the first two are filled. The rest stay Nothing
        ' when sent with the request.
        Dim strKeyArray(4), strValueArray(4) As String

        Try
            strKeyArray(0) = Constants.Formula.f_Name
            strKeyArray(1) = Constants.Formula.f_UsBackOfficeid

            strValueArray(0) = ""
            strValueArray(1) = gobjUtilityLoginDetails.UserLoginId

            Dim strData As String = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, strKeyArray, strValueArray, False, Nothing, False, "")


            ' Square brackets are stripped from the whole reply before it is split into records.
            Dim objRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strData.Replace("[", "").Replace("]", ""))

            ' Field (0,0) is the status, and only status 0 fills the collection. Any other status
            ' leaves the argument untouched.
            Dim intStatus As Int16 = System.Convert.ToInt16(objRecordHelper.getField(0, 0))

            If intStatus = 0 Then

                If pobjFormulaCollection Is Nothing Then
                    pobjFormulaCollection = New Hashtable
                Else
                    pobjFormulaCollection.Clear()
                End If

                ' Field (0,2) gives the record count, and data records start at row 5. For
                ' example, a count of 3 reads rows 5, 6 and 7, and a count of 0 reads nothing.
                For i As Integer = 5 To (CType(objRecordHelper.getField(0, 2), Integer) + 4)
                    ' When formula text repeats, the first ID is kept and later ones are skipped.
                    If Not pobjFormulaCollection.Contains(objRecordHelper.getFieldByName(i, "Formula", 1)) Then
                        pobjFormulaCollection.Add(objRecordHelper.getFieldByName(i, "Formula", 1), objRecordHelper.getFieldByName(i, "ID", 1))
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetFormulaCollection . " & ex.Message)
        End Try

    End Sub

#End Region

#Region "ExportMarketWatch"

    ''' <summary>
    ''' Writes the watch as indented XML to the chosen path with ".mkt" added. The header, columns
    ''' and tokens each have their own Try, so an error in one section is logged and the next
    ''' section is still attempted.
    ''' </summary>
    Private Sub ExportMarketWatch(ByVal pstrFileInfo As System.IO.FileInfo)
        Dim strUserFolder As String = Application.StartupPath & "\" & CType(gobjUtilityLoginDetails.UserId, String) & "\"
        Dim objFormulaCollection As New Hashtable
        Dim strFilePath As String

        ' The extension is appended, not substituted, so any extension the user typed stays in the
        ' name.
        strFilePath = pstrFileInfo.FullName & ".mkt"

        'Check if the file exists
        Try
            'File NAme already exist 
            If (System.IO.File.Exists(strFilePath)) Then
                System.IO.File.Delete(strFilePath)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in File Deletion : " & ex.Message)
        End Try

        Try

            Dim objSetting As System.Xml.XmlWriterSettings
            objSetting = New System.Xml.XmlWriterSettings()
            objSetting.Indent = True

            Using w = Xml.XmlWriter.Create(strFilePath, objSetting)
                Try
                    w.WriteStartDocument()
                    'Write MarketWatchInfo
                    w.WriteStartElement("MarketWatch")
                    w.WriteElementString("MWUSID", mobjMarketWatchHelper.USID)
                    w.WriteElementString("MWName", mobjMarketWatchHelper.Name)
                    w.WriteElementString("MWSegmentId", mobjMarketWatchHelper.SegmentId)
                    w.WriteElementString("MWFormat", mobjMarketWatchHelper.Format)
                    w.WriteElementString("MWNoOfLegs", mobjMarketWatchHelper.NoOfLegs)
                    w.WriteElementString("MWType", mobjMarketWatchHelper.Type)

                    ' A blank Admin value is exported as "N".
                    If mobjMarketWatchHelper.Admin = "" Then
                        w.WriteElementString("MWAdmin", "N")
                    Else
                        w.WriteElementString("MWAdmin", mobjMarketWatchHelper.Admin)
                    End If
                    w.WriteElementString("MWFIELD1", mobjMarketWatchHelper.FIELD1)
                    w.WriteElementString("MWFIELD2", mobjMarketWatchHelper.FIELD2)
                    w.WriteElementString("MWFIELD3", mobjMarketWatchHelper.FIELD3)
                    w.WriteElementString("MWFIELD4", mobjMarketWatchHelper.FIELD4)
                    w.WriteElementString("MWROWSTATE", "")
                    ' The count written here is of every column in the array, including those of
                    ' zero width.
                    w.WriteElementString("numberofmarketwatchfields", ctlMarketWatchControl.MW_Columns_Array.Length.ToString)
                Catch ex As Exception
                    Logger.WriteLog("Error while generating marketwatchInfo : " & ex.Message)
                End Try

                Try
                    'Write marketwatchcolumns
                    w.WriteStartElement("MarketFields")
                    Dim arrColumns As MWColumn() = ctlMarketWatchControl.MW_Columns_Array
                    For Each objColumn As MWColumn In arrColumns
                        w.WriteStartElement("MarketField")
                        w.WriteElementString("MWFFieldId", CType(objColumn.FieldID, String))
                        w.WriteElementString("MWFLegId", CType(objColumn.LegID, String))
                        ' Formula IDs are fetched from the server only on reaching the first
                        ' column with formula text. Because the test checks Count = 0, an empty
                        ' result is fetched again for each later formula column.
                        If objColumn.FormulaText.Trim.Length > 0 Then
                            Dim strFormulaId As String
                            If objFormulaCollection Is Nothing OrElse objFormulaCollection.Count = 0 Then
                                GetFormulaCollection(objFormulaCollection)
                            End If
                            If objFormulaCollection IsNot Nothing AndAlso objFormulaCollection.Count > 0 Then
                                ' A missing key in a Hashtable returns Nothing, which the next
                                ' test treats as blank, so unknown formula text is exported with
                                ' ID 0.
                                strFormulaId = objFormulaCollection.Item(objColumn.FormulaText.Trim)

                                If Not String.IsNullOrWhiteSpace(strFormulaId) Then
                                    w.WriteElementString("MWFFMId", strFormulaId)
                                Else
                                    w.WriteElementString("MWFFMId", 0)
                                End If
                            Else
                                w.WriteElementString("MWFFMId", 0)
                            End If
                        Else
                            ' Columns without formula text always get MWFFMId 0.
                            w.WriteElementString("MWFFMId", 0)
                        End If
                        w.WriteElementString("MWFPosition", CType(objColumn.Position, String))
                        w.WriteElementString("MWFFIELD1", "")
                        w.WriteElementString("MWFFIELD2", "")
                        w.WriteElementString("MWFFIELD3", "")
                        w.WriteElementString("MWFFIELD4", "")
                        w.WriteElementString("MWFROWSTATE", "")
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Catch ex As Exception
                    Logger.WriteLog("Error while generating marketwatchColumnInfo : " & ex.Message)
                End Try

                Try
                    'Write MarketWatchRowInfo
                    w.WriteStartElement("MarketWatchTokens")
                    ' ConstructTokensFromControl is called twice, once to test for Nothing and
                    ' once to loop. The loop walks the tokens from the second call.
                    If ConstructTokensFromControl() IsNot Nothing Then
                        For Each objMkWatchToken As MarketWatchToken In ConstructTokensFromControl()
                            w.WriteStartElement("MarketWatchToken")
                            w.WriteElementString("MWTMWID", CStr(objMkWatchToken.MarketWatchId))
                            w.WriteElementString("MWTSegmentId", CStr(objMkWatchToken.SegmentId))
                            w.WriteElementString("MWTEXID", CStr(objMkWatchToken.ExchangeId))
                            w.WriteElementString("MWTToken", CStr(objMkWatchToken.Token))
                            ' Symbol and contract fields are written empty. Each row is identified
                            ' only by watch, segment, exchange, token, row number and leg.
                            w.WriteElementString("SCSymbol", "")
                            w.WriteElementString("SCSeries", "")
                            w.WriteElementString("NCNInstrumentName", "")
                            w.WriteElementString("NCNExpiryDate", "")
                            w.WriteElementString("NCNStrikePrice", "")
                            w.WriteElementString("NCNOptionType", "")
                            w.WriteElementString("MWTRowNo", CStr(objMkWatchToken.RowNumber))
                            w.WriteElementString("MWTLegId", CStr(objMkWatchToken.LegId))
                            w.WriteEndElement()
                        Next
                    End If
                    w.WriteEndElement()
                Catch ex As Exception
                    Logger.WriteLog("Error while generating marketwatchRowInfo : " & ex.Message)
                End Try
                ' Closes the MarketWatch root element opened in the header section.
                w.WriteEndElement()
                w.WriteEndDocument()

            End Using

        Catch ex As Exception
            Logger.WriteLog("Error in File Create and write : " & ex.Message)
        End Try

    End Sub

#End Region

#Region "ExportAsCSV"
    Public Sub mntExportAsCSV_Click(sender As Object, e As EventArgs) Handles mntExportAsCSV.Click
        ' The thread is started with True, so ExportAsCSVInbackGround opens the file after writing
        ' it. A background thread does not keep the process alive when the application exits.
        Dim objThread As New System.Threading.Thread(AddressOf ExportAsCSVInbackGround)
        objThread.IsBackground = True
        objThread.Start(True)
    End Sub

    Public Sub mntExportAsCSVViewOnly_Click(sender As Object, e As EventArgs) Handles mntExportAsCSVViewOnly.Click
        ' OpenMWInExcel runs on a background thread set to the single-threaded apartment state.
        Dim objThread As New System.Threading.Thread(AddressOf OpenMWInExcel)
        objThread.SetApartmentState(System.Threading.ApartmentState.STA)
        objThread.IsBackground = True
        objThread.Start()
    End Sub


    Public Sub mntOpenAutoOrderExcel_Click(sender As Object, e As EventArgs) Handles mntOpenAutoOrderExcel.Click
        OpenAutoOrderExcel()
    End Sub

    ''' <summary>
    ''' Writes the visible columns of the market watch to a CSV file in the temporary folder and,
    ''' with pobjOpenFile True, opens it with the program that the system gives CSV files.
    ''' </summary>
    Private Sub ExportAsCSVInbackGround(ByVal pobjOpenFile As Object)
        Try
            Dim objMWColumns() As MultiLegMW.MWColumn = ctlMarketWatchControl.MW_Columns_Array
            Dim objLines As New List(Of String)
            ' The header row lists the names of columns with a width above zero. Zero-width
            ' (hidden) columns are left out of both the header and the rows.
            objLines.Add(String.Join(",", objMWColumns.Where(Function(c) c.Width > 0).Select(Function(c) c.Name)))
            For Each objRow() As MultiLegMW.MWData In ctlMarketWatchControl.MWData_2D_Array
                Dim objValues As New List(Of String)
                ' Row cells are matched to columns by index, so each row array is read in the same
                ' order as MW_Columns_Array. For example, if column 2 has width 0, cell 2 of every
                ' row is skipped.
                For intCol As Integer = 0 To objRow.Length - 1
                    ' An empty cell is written as an empty string, and values are written as they
                    ' are, with no quoting.
                    If objMWColumns(intCol).Width > 0 Then objValues.Add(If(objRow(intCol) Is Nothing, "", CStr(objRow(intCol).Value)))
                Next
                objLines.Add(String.Join(",", objValues))
            Next
            ' The file is named after the watch and placed in the temp folder, so each export of
            ' the same watch replaces the last one.
            Dim strFileName As String = IO.Path.Combine(IO.Path.GetTempPath(), Me.mstrMarketWatchName & ".csv")
            IO.File.WriteAllLines(strFileName, objLines)
            ' Process.Start with a file path opens it with the program associated with .csv files.
            If CBool(pobjOpenFile) Then Process.Start(strFileName)
        Catch ex As Exception
            Logger.WriteLog("Error While ExportAsCSV : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the market watch in the ATS Excel workbook, through which orders are sent.
    ''' </summary>
    Private Sub OpenAutoOrderExcel()
        ' OpenMWInExcelAPI is called with True on a background thread set to the single-threaded
        ' apartment state.
        Dim objThread As New System.Threading.Thread(Sub() OpenMWInExcelAPI(True))
        objThread.SetApartmentState(System.Threading.ApartmentState.STA)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

#End Region

#End Region
#Region "Add Next Month Script"
    ''' <summary>
    ''' Adds the contract with the same symbol, instrument, strike and option type, expiring in the
    ''' month after the selected contract. Nothing happens without a selected leg (Nothing or "-1"),
    ''' and equity rows are skipped without a message.
    ''' </summary>
    Public Sub mntAddNextMonthScript_Click(sender As Object, e As EventArgs) Handles mntAddNextMonthScript.Click
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey() Is Nothing OrElse mobjMarketWatchHelper.getCurrentlySelectedLegsKey() = "-1" Then
            Exit Sub
        End If

        Try
            Dim objSecurity As ContractBase
            Dim strKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
            Dim strExchange, strSegment, strToken As String
            If strKey IsNot Nothing AndAlso strKey.Trim().Length > 0 Then

                ' The selected leg key holds the exchange, segment and token, read out by these
                ' three helpers.
                strExchange = GetExchangeIdFromSelectedLegKey(strKey)
                strSegment = GetMarketIdFromSelectedLegKey(strKey)
                strToken = GetTokenFromSelectedLegKey(strKey)
                If CType(strSegment, Integer) <> Constants.General.MKT_EQUITY_VALUE Then

                    ' The script source depends on the ZALRORO flags, and the same choice is repeated
                    ' for every lookup in this method.
                    If gblnZALROROSelf OrElse gblnZALROROAll Then
                        objSecurity = gobjUtilitySQLScript.GetScript(Integer.Parse(strExchange), Long.Parse(strToken), Integer.Parse(strSegment))
                    Else
                        objSecurity = gobjUtilityScript.GetScript(Integer.Parse(strExchange), Long.Parse(strToken), Integer.Parse(strSegment))
                    End If

                    If objSecurity IsNot Nothing Then
                        Dim strSymbol As String
                        Dim strExpiries() As String
                        ' Only the derivative segment of the ZALVITRO exchange asks for expiries
                        ' with the last argument True. Every other case passes False.
                        If strExchange = Constants.General.EX_ZALVITRO_VALUE And strSegment = Constants.General.MKT_DERIVATIVE_VALUE Then
                            strSymbol = objSecurity.Symbol
                            If gblnZALROROSelf OrElse gblnZALROROAll Then
                                strExpiries = gobjUtilitySQLScript.GetExpiryDates(objSecurity.ExchangeId, objSecurity.MarketId, strSymbol, objSecurity.InstrumentName, False, True)
                            Else
                                strExpiries = gobjUtilityScript.GetExpiryDates(objSecurity.ExchangeId, objSecurity.MarketId, strSymbol, objSecurity.InstrumentName, False, True)
                            End If
                        Else
                            strSymbol = objSecurity.Symbol
                            If gblnZALROROSelf OrElse gblnZALROROAll Then
                                strExpiries = gobjUtilitySQLScript.GetExpiryDates(objSecurity.ExchangeId, objSecurity.MarketId, strSymbol, objSecurity.InstrumentName, False, False)
                            Else
                                strExpiries = gobjUtilityScript.GetExpiryDates(objSecurity.ExchangeId, objSecurity.MarketId, strSymbol, objSecurity.InstrumentName, False, False)
                            End If
                        End If
                        Dim StrNextMonth As String = ""
                        ' Takes the selected contract's display expiry, adds one month, and gets
                        ' that month's name in the current culture. For example, an expiry in
                        ' March gives "April", and December rolls over to January.
                        Dim strMonth As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(DateAdd(DateInterval.Month, 1, System.DateTime.Parse(objSecurity.DisplayExpiryDate)).Month)
                        If strExpiries IsNot Nothing AndAlso strExpiries.Length > 0 Then
                            For i = 0 To strExpiries.Length - 1
                                ' The first expiry in list order that contains the first three
                                ' letters of that name wins, such as "Apr" for April. The year is
                                ' not compared.
                                If strExpiries(i).ToString.Contains(strMonth.Substring(0, 3)) Then
                                    StrNextMonth = strExpiries(i).ToString
                                    Exit For
                                End If
                            Next
                            ' When no expiry matches, a "no contract" message is shown. When the
                            ' expiry list is empty or Nothing, no message is shown at all.
                            If Not StrNextMonth = "" Then
                                Dim objScriptCollection As New ScriptCollection
                                If gblnZALROROSelf OrElse gblnZALROROAll Then
                                    ' The matched expiry text is turned into its long form before
                                    ' the script lookup. The other contract fields are copied from
                                    ' the selected security.
                                    Dim lngNextMonthExpiry As Long = gobjUtilitySQLScript.GetLongExpiryDateForScript(objSecurity.ExchangeId, StrNextMonth, CType(objSecurity.MarketId, String))
                                    Dim objNextMonthScript As IScript = gobjUtilitySQLScript.GetScript(objSecurity.ExchangeId, objSecurity.MarketId, strSymbol, objSecurity.InstrumentName, CStr(lngNextMonthExpiry), CType(objSecurity.StrikePrice, String), objSecurity.OptionType)
                                    If objNextMonthScript IsNot Nothing Then
                                        objScriptCollection.Add(objNextMonthScript)
                                    End If
                                Else
                                    Dim lngNextMonthExpiry As Long = gobjUtilityScript.GetLongExpiryDateForScript(objSecurity.ExchangeId, StrNextMonth, CType(objSecurity.MarketId, String))
                                    Dim objNextMonthScript As IScript = gobjUtilityScript.GetScript(objSecurity.ExchangeId, objSecurity.MarketId, strSymbol, objSecurity.InstrumentName, CStr(lngNextMonthExpiry), CType(objSecurity.StrikePrice, String), objSecurity.OptionType)
                                    If objNextMonthScript IsNot Nothing Then
                                        objScriptCollection.Add(objNextMonthScript)
                                    End If
                                End If
                                If objScriptCollection IsNot Nothing AndAlso objScriptCollection.Count > 0 Then
                                    ' Found contracts are added to the watch as if they came from
                                    ' a search.
                                    AddSearchedScrips(Nothing, objScriptCollection, False)
                                Else
                                    MyMessage.Show("No Contract Found For Next Month.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                                End If
                            Else
                                MyMessage.Show("No Contract Found For Next Month.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                            End If
                        End If
                    Else
                        MyMessage.Show("No Contract Found For This Script...", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In AddNextMonthScript : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Item Clicked"
    ''' <summary>
    ''' Runs on every grid click. It records the cell, makes this form the active market watch, and
    ''' fills the global CM or FNO fields that other handlers, such as the net position one, read
    ''' later.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridItemClicked(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemClicked
        mintSelectedCol = col : mintSelectedRow = Row
        gblnIsMBPActive = False : gstrActivePopupWin = ""
        gfrmActiveMarketWatch = Me

        ' This if block is added to set the column name for search when user clicks on 
        ' any script in Leg Header.
        If Not Convert.ToString(mobjMarketWatchHelper.LegNames.Item(0)).Trim() = "" Then
            Dim strcurColName As String = ctlMarketWatchControl.CurColName
            If strcurColName.IndexOf(".") >= 0 Then
                Dim visiblecolumnname As String = strcurColName.Substring(0, strcurColName.IndexOf(".")).Trim()
                ctlMarketWatchControl.SearchColumn = visiblecolumnname & "." & gstrSymbolColNm
            Else
                ctlMarketWatchControl.SearchColumn = gstrSymbolColNm
            End If
        End If

        ' Without a selected leg (Nothing or "-1"), only the cell and active-form state above are
        ' updated. The global contract fields keep their earlier values.
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey() Is Nothing OrElse mobjMarketWatchHelper.getCurrentlySelectedLegsKey() = "-1" Then
            Exit Sub
        End If

        Dim strKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
        Dim strExchange, strSegment, strToken As String
        Dim objSecurity As ContractBase
        Dim objScriptDetails As SecurityBase
        If strKey IsNot Nothing AndAlso strKey.Trim().Length > 0 Then

            strExchange = GetExchangeIdFromSelectedLegKey(strKey)
            strSegment = GetMarketIdFromSelectedLegKey(strKey)
            strToken = GetTokenFromSelectedLegKey(strKey)
            ' gintCurrentSegment is set from the key before the branch, so it follows every click
            ' with a valid key, whichever branch runs.
            gintCurrentSegment = CInt(strSegment)
            ' Equity and EGR contracts fill the CM globals and hide the next-month item. Every
            ' other segment fills the FNO globals.
            If gintCurrentSegment = Constants.General.MKT_EQUITY_VALUE OrElse gintCurrentSegment = Constants.General.MKT_EGR_VALUE Then
                gstrCMKey = ConvertKeyFormat(strKey)
                glngCMToken = CLng(strToken)
                gstrCMExchange = gobjUtilityEMS.GetExchangeString(strExchange)
                ' CM details always come from gobjUtilityScript, whatever the ZALRORO flags are. A
                ' missing script leaves the symbol and series blank.
                objScriptDetails = gobjUtilityScript.GetScript(Integer.Parse(strExchange), glngCMToken, gintCurrentSegment)
                If Not objScriptDetails Is Nothing Then
                    gstrCMSymbol = objScriptDetails.Symbol
                    gstrCMSeries = objScriptDetails.Series
                Else
                    gstrCMSymbol = "" : gstrCMSeries = ""
                End If
                SetTextForToolStripMenuItems(gstrCMSymbol, gstrCMExchange)
                mntAddNextMonthScript.Visible = False
            Else
                glngFNOToken = CLng(strToken)
                gstrFNOExchange = gobjUtilityEMS.GetExchangeString(strExchange)
                ' The token range picks the segment used for the lookup. A token above 50,000,000
                ' and up to 70,000,000 uses 200, above 70,000,000 uses 400, and anything else uses
                ' the key's own segment. For example, token 65,000,000 is looked up in 200 even
                ' when the key gives another segment.
                If 50000000 < strToken AndAlso strToken <= 70000000 Then
                    objSecurity = gobjUtilityScript.GetScript(Integer.Parse(strExchange), glngFNOToken, CInt("200"))
                ElseIf strToken > 70000000 Then
                    objSecurity = gobjUtilityScript.GetScript(Integer.Parse(strExchange), glngFNOToken, CInt("400"))
                Else
                    objSecurity = gobjUtilityScript.GetScript(Integer.Parse(strExchange), glngFNOToken, gintCurrentSegment)
                End If
                If Not objSecurity Is Nothing Then
                    gstrFNOInstrumentName = objSecurity.InstrumentName
                    gstrFNOSymbol = objSecurity.Symbol
                    gstrFNOExpiryDate = objSecurity.DisplayExpiryDate
                    gstrFNOStrikePrice = CType(objSecurity.StrikePrice, String)
                    ' Stock futures keep no strike or option type. Other instruments copy the
                    ' option type, and for them the strike stays as read.
                    If gstrFNOInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then
                        gstrFNOStrikePrice = "" : gstrFNOOptionType = ""
                    Else
                        gstrFNOOptionType = objSecurity.OptionType
                    End If
                Else
                    gstrFNOInstrumentName = ""
                    gstrFNOSymbol = ""
                    gstrFNOExpiryDate = ""
                    gstrFNOStrikePrice = ""
                    gstrFNOStrikePrice = "" : gstrFNOOptionType = ""
                End If

                ' Inside this branch the segment is neither equity nor EGR, so the FNO symbol and
                ' exchange are always the ones passed to the menu captions.
                If gintCurrentSegment = Constants.General.MKT_EQUITY_VALUE OrElse gintCurrentSegment = Constants.General.MKT_EGR_VALUE Then
                    SetTextForToolStripMenuItems(gstrCMSymbol, gstrCMExchange)
                Else
                    SetTextForToolStripMenuItems(gstrFNOSymbol, gstrFNOExchange)
                End If
                ' The next-month item is shown only for single-leg, non-temporary watches.
                ' Otherwise it keeps whatever visibility an earlier click left it with.
                If mobjMarketWatchHelper.NoOfLegs = 1 AndAlso Not mblnIsTemporaryMarketWatch Then
                    mntAddNextMonthScript.Visible = True
                End If
            End If


        End If
    End Sub
#End Region
End Class
