' Lets a user pick an offer-for-sale contract from a server-supplied list, watch its ZALVITRO
' quote (and the NSE quote of the same ISIN, when one exists) in a temporary market watch, and
' place or modify a buy order. Selecting a contract runs OpenMarketWatch, which loads the
' security, the tick size and the lot size, builds the watch through Initialize and AddScripsToMW,
' and opens its broadcast feed. F11, a double-click or the OFS Buy button shows the order panel.
' btnBuy_Click then validates the order and either sends GetNames/GetValues to the add or edit
' URL, or queues a row in the bulk list. The bulk list can also be filled from a CSV file and is
' uploaded in one request, with the reply written beside the file named by lstrFile. The mode
' string mobjMode ("1" add, "2" modify) is shared by every step that builds or sends an order and
' decides which URL and which parameter slots are used.
#Region " Imports Directives "

Imports ZALRORO
Imports Utilities
Imports InheritedList
Imports SocketConnection
Imports MultiLegMW
Imports RecordSplitter
Imports Infrastructure
Imports CommonDialog
Imports System.IO
Imports HTTPRequestHelper.HTTPHelper
Imports System.Text
Imports System.Threading
Imports System.Configuration

#End Region

''' <summary>
''' Order-entry form for offer-for-sale bids; on closing it clears the global gfrmOFS reference so a
''' new instance can be created later.
''' </summary>
Public Class frmOFS
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Header pieces for the bulk list: AddOrder joins them as "0||" &amp; "1|" &amp; "22~" &amp;
    ''' names~types~widths~positions~ followed by the first row, so each list must keep 22
    ''' pipe-separated entries in the same order as the rows built by DisplayorderValues and read
    ''' from CSV files.
    ''' </summary>
    Private Const TOTAL_COLUMNS As String = "22~"
    ''' <summary>
    ''' Besides counting rows in the header, this "1|" is appended in DisplayorderValues as the
    ''' literal field value 1 followed by its separator.
    ''' </summary>
    Private Const NO_OF_ROWS As String = "1|"
    Private Const COLUMNS_NM As String = "Exch|Mkt|B/S|Symbol|Series|Inst Name|Expiry Dt|Strike Prc|Opt Type|Volume|Price|Trg Prc|DQ|IOC|Retn Terms|ProClient|Client|Inst Client|CP Code|Ord Type|CustodianID|GoodTill Dt~"
    Private Const COLUMNS_TYPE As String = "SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRNO|SLAO|SRNO|SRNO|SRNO|SRNO|SRNO|SRAO|SLAO|SLAO|SRAO|SLAO|SRAO|SLAO|SLAO|SLAO~"
    Private Const COLUMNS_WIDTH As String = "60|60|40|80|40|80|80|80|80|50|50|50|50|50|80|80|80|80|80|80|80|80~"
    Private Const COLUMNS_POS As String = "1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22~"

    Private mstrSelExchId, mstrSelMktId As String
    Private mstrBuySellIndicator As String = "1"
    Private mstrBuySellValue As String = "B"
    ''' <summary>
    ''' Reused buffer for one bulk-list row; DisplayorderValues empties it both before and after
    ''' building a row, so no leftover text leaks into the next row.
    ''' </summary>
    Private mstrOrderValues As New System.Text.StringBuilder
    Private mblnShowOrdCtl As Boolean = False

    ''' <summary>
    ''' Upper bound on rows kept in the bulk list and on lines sent by CheckValidOrders; read from
    ''' the MaxBatchOrders setting and left at 0 if the read fails.
    ''' </summary>
    Private mintMaxOrders As Integer
    ''' <summary>
    ''' Path used by SaveDataToTextFile to place the _acr/_err reply file; set by
    ''' btnSelectFile_Click or by outside code, since it is public.
    ''' </summary>
    Public lstrFile As String

#Region " Events "
    ''' <summary>
    ''' Raised with True when the form closes.
    ''' </summary>
    Public Event OrderSent(ByVal pblnOrderSent As Boolean)
    ''' <summary>
    ''' Carries a status text and a buy/sell indicator: a failed order reply, or the local
    ''' "submitted" text when gblnShowOrderSent is set.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

#End Region

#Region " Enums "

    Enum Position
        Mode
        FileData
        SIZE
    End Enum

    ''' <summary>
    ''' Slot numbers shared by GetNames and GetValues, so a parameter name and its value always sit
    ''' at the same array index; both arrays have 45 slots, which covers every member here.
    ''' </summary>
    Enum OFSParameters
        Token
        Destination
        Market
        Symbol
        Volume
        Price
        DisclosedVolume
        BackOfficeId
        BuySellIndicator
        AlphaChar
        ActualApproverId
        VolumeRemaining
        DisclosedVolumeRemaining
        AdminUsId
        UserId
        LoginId
        BatchOrder
        ProClientIndicator
        ''' <summary>
        ''' Explicit value 19 leaves slot 18 unassigned, so that entry stays Nothing in both
        ''' parameter arrays.
        ''' </summary>
        ZALVITROToken = 19
        NSEToken
        IOC
        TransactionCode
        OrderId
        OrderNumber
        Source
        Segment
        Value
        Instrument
        Category
        MarginType
        CPCode
        CustodianCode
        ''' <summary>
        ''' Explicit value 34 leaves slot 33 unassigned; the members after it continue from 35, up
        ''' to NO_OF_PARAMETERS at 42.
        ''' </summary>
        ClientType = 34
        Series
        BookType
        ISIN
        CALevel
        RowState
        Delivery
        GoodTill
        NO_OF_PARAMETERS
    End Enum

#End Region

    ''' <summary>
    ''' Callback for single add/modify replies; pointed at OrderResponseArrived in frmOFS_Load
    ''' before any order can be sent.
    ''' </summary>
    Private mobjMessageArrivedDelegate As ResponseReturned
    Private mobjMarketWatchController As LocalMarketWatch.MarketWatchController
    Private mobjMarketWatchHelper As MarketWatchHelper

    ''' <summary>
    ''' Id of the temporary watch now on screen; Initialize replaces it, and OpenMarketWatch keeps
    ''' the old value so the old watch can be closed afterwards.
    ''' </summary>
    Private mintMarketWatchId As Integer
    Private mobjZALVITROSecurity As SecurityBase
    Private mobjNSESecurity As SecurityBase
    ''' <summary>
    ''' Tick size and lot size come from the TICKPRICE and MIN_BID_QTY columns of the selected
    ''' contract; the arrow-key handlers, PopulateControls and ValidateOrder all rely on them.
    ''' </summary>
    Private mdecTickSize As Decimal
    Private mintLotSize As Integer
    Private mstrOpenTime As String
    ''' <summary>
    ''' Order mode kept as the text "1" (new order) or "2" (modify); the code compares it with
    ''' numbers through implicit conversion.
    ''' </summary>
    Private mobjMode As String = CStr(1)
#Region "Class OFSOrderEntry"
    ''' <summary>
    ''' Order data passed to EditOrder, adding the OFS fields the base order type lacks; CACode is
    ''' turned back into a category by GetCategory.
    ''' </summary>
    Public Class OFSOrderEntry
        Inherits OrderEntry.OrderInfo
        Public Property Symbol As String
        Public Property ClientType As String
        Public Property CPCode As String
        Public Property CustodianCode As String
        Public Property CACode As Integer
    End Class
#End Region

    ''' <summary>
    ''' Order being modified; set by EditOrder and read by GetValues only in mode 2.
    ''' </summary>
    Private mobjOFSOrderEntry As OFSOrderEntry
    Private mstrURL As String
    Private mstrRetainCategory As String

    ''' <summary>
    ''' Prepares the bulk-upload area: reads the row limit, empties the list, shows the limit to the
    ''' user and matches control visibility to the checkbox.
    ''' </summary>
    Private Sub InitializeBulkOrder()
        '' Initialize Control 
        ''Limit Number of order can be uploaded

        Try
            Dim objAppReader As New AppSettingsReader
            ' If MaxBatchOrders is missing or not an integer, the error is logged and
            ' mintMaxOrders stays 0. AddOrder then keeps only the first row, and CheckValidOrders
            ' keeps none.
            mintMaxOrders = CInt(objAppReader.GetValue("MaxBatchOrders", GetType(Integer)))
        Catch ex As Exception
            Logger.WriteLog("Error while Fetching MaxBatchOrders from ConfigFile" & ex.Message)
        End Try
        Me.RemoveUploadOrder()
        lblNote.Text = "NOTE:- MAX OF " & mintMaxOrders & " ORDERS AT A TIME CAN BE UPLOADED.ORDERS EXCEEDING THE MAX LIMIT WILL NOT BE TAKEN INTO CONSIDERATION."
        ' Called directly with Nothing arguments so the buttons and the list/browser visibility
        ' match the checkbox before the user touches it.
        chkBulkUpload_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub chkBulkUpload_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBulkUpload.CheckedChanged
        ' The bulk list and the web browser share the same space: bulk mode shows the list and
        ' enables its five buttons, otherwise the browser is shown and the buttons are disabled.
        If chkBulkUpload.Checked Then
            LvwOrdDetails.Visible = True
            WebBrowser1.Visible = False

            btnLoadFile.Enabled = True
            btnClearLoadFile.Enabled = True
            btnSaveOrder.Enabled = True
            btnDeleteOrders.Enabled = True
            btnUploadOrder.Enabled = True
        Else
            LvwOrdDetails.Visible = False
            WebBrowser1.Visible = True

            btnLoadFile.Enabled = False
            btnClearLoadFile.Enabled = False
            btnSaveOrder.Enabled = False
            btnDeleteOrders.Enabled = False
            btnUploadOrder.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns the order panel's current values into one 22-field bulk-list row, in COLUMNS_NM order,
    ''' and adds it through AddOrder.
    ''' </summary>
    Private Sub DisplayorderValues()

        Try
            mstrOrderValues.Length = 0

            mstrBuySellValue = "B"
            ' Fields 1 to 5: exchange, OFS market, "B", symbol and the ZALVITRO series. The four
            ' pipes after the series leave the instrument, expiry, strike and option type empty.
            mstrOrderValues.Append(Constants.General.EX_ZALVITRO.Trim & "|" & Constants.General.MKT_OFS & "|")

            mstrOrderValues.Append(mstrBuySellValue & "|" & txtSymbol.Text.Trim & "|")
            mstrOrderValues.Append(mobjZALVITROSecurity.Series & "|||||")

            ' Quantity, price and value fill positions 10, 11 and 12. The pipes that follow leave
            ' positions 13 to 15 empty, and NO_OF_ROWS then writes "1" into position 16.
            mstrOrderValues.Append(txtQuantity.Text.Trim & "|" & txtPrice.Text.Trim & "|" & txtValue.Text.Trim)
            mstrOrderValues.Append("||")
            mstrOrderValues.Append("|") 'Display Qty
            mstrOrderValues.Append("|") 'Expires terms
            ' Client code goes in position 17 and category in position 18; the CP code follows in
            ' position 19.
            mstrOrderValues.Append(NO_OF_ROWS & ctlBackOfficeIdControl.SubUserBackOfficeId & "|" & cboCategory.Text.Trim)

            'to fillup ProClient Indicator, CP Code,Instratean Client, and Order Type, Custodian Code 

            mstrOrderValues.Append("|" & txtCPCode.Text.Trim & "|")
            ' Position 20 holds 2 for a 100% UPFRONT margin and 1 otherwise, the same split
            ' GetValues uses for BookType. Position 21 is the custodian code, and the final pipe
            ' leaves position 22 empty.
            If (cboMarginType.Text = "100% UPFRONT") Then
                mstrOrderValues.Append("2|")
            Else
                mstrOrderValues.Append(NO_OF_ROWS)
            End If
            mstrOrderValues.Append(txtCustodianCode.Text.Trim)
            mstrOrderValues.Append("|")

            ' IsCallSelectionChange is True, so a row refused for the limit warns the user, unlike
            ' rows loaded from a file.
            AddOrder(mstrOrderValues.ToString, Constants.General.EX_ZALVITRO.Trim, True)

            mstrOrderValues.Length = 0
        Catch ex As Exception
            Logger.WriteLog("Error while reading order values " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one pipe-separated row to the bulk list. The first row also carries the column header,
    ''' and later rows are inserted only while the list holds fewer than mintMaxOrders rows. Any
    ''' exception is ignored, so a malformed row is simply not added.
    ''' </summary>
    Private Sub AddOrder(ByVal pstrValues As String, ByVal pstrItemValue As String, ByVal IsCallSelectionChange As Boolean)
        '' Add Order into ListViewcontrol..
        Try
            ' An empty list has no columns yet, so the first row is sent together with the header.
            ' That path does not check mintMaxOrders, so at least one row is always accepted.
            If LvwOrdDetails.Items.Count = 0 Then
                LvwOrdDetails.SetMessage("0" + "||" + NO_OF_ROWS + TOTAL_COLUMNS + COLUMNS_NM + COLUMNS_TYPE + COLUMNS_WIDTH + COLUMNS_POS + pstrValues)

                ' Column settings can only be applied after SetMessage has created the columns.
                ' Volume and Price are then edited by double-click without autocomplete.
                LvwOrdDetails.LabelEdit = True
                LvwOrdDetails.CheckBoxes = True
                LvwOrdDetails.CellEditActivation = FasTradeListview.ObjectListView.CellEditActivateMode.DoubleClick
                LvwOrdDetails.ColumnsInDisplayOrder(LvwOrdDetails.GetColumnIndex("Volume")).AutoCompleteEditor = False
                LvwOrdDetails.ColumnsInDisplayOrder(LvwOrdDetails.GetColumnIndex("Price")).AutoCompleteEditor = False
                LvwOrdDetails.FullRowSelect = True
            Else
                ' Example with a limit of 50: rows 2 to 50 are inserted, and every later row is
                ' refused, with a warning only for rows typed through the order panel.
                If LvwOrdDetails.GetItemCount < mintMaxOrders Then
                    Dim nstrTempArray() As String = Split(pstrValues, "|")
                    LvwOrdDetails.insertItem(nstrTempArray)
                    nstrTempArray = Nothing
                Else
                    If IsCallSelectionChange Then
                        MyMessage.Show("Reach the maximum order limit. Order Should be treated as an unconsidered Order.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads bulk rows from a CSV file. Commas become pipes so each line has the same layout as a
    ''' row built by DisplayorderValues.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        ''Read Order Data From Text File
        Try
            ofdBulkOrder.Filter = "Comma Seperated file (*.csv)|*.csv|All files (*.*)|"
            If ofdBulkOrder.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    Dim lstrFileName As String = ofdBulkOrder.FileName
                    Dim intLineNumber As Integer = 0
                    If ofdBulkOrder.FileName.Trim.Length > 0 Then
                        Me.Cursor = Cursors.WaitCursor
                        Dim lobjCashierView As New StreamReader(ofdBulkOrder.FileName)
                        Dim lstrText As String
                        lstrText = lobjCashierView.ReadToEnd
                        ' The whole file is read at once, and every comma is replaced, including
                        ' any inside field values.
                        lstrText = lstrText.Replace(",", "|")
                        ' Lines are split on CR only, and blank lines are skipped. Lines past the
                        ' row limit are dropped without a message because IsCallSelectionChange is
                        ' False.
                        Dim lstrlines() As String = lstrText.Trim.Split(ControlChars.Cr)
                        For cnt = 0 To lstrlines.Length - 1
                            If Not String.IsNullOrEmpty(lstrlines(cnt).Trim) Then
                                AddOrder(lstrlines(cnt), String.Empty, False)
                            End If
                        Next
                        lobjCashierView.Close()
                    End If
                Catch ex As Exception
                End Try
                ' The cursor is reset outside the inner Try, so a read error still restores it.
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, empties the bulk list and immediately opens the file dialog again so a
    ''' new file can be loaded.
    ''' </summary>
    Private Sub btnClearLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLoadFile.Click
        ''Clear Batch List Order If Already uploaded or FileLoaded Or Delete 
        If MessageBox_Show(Me, "Are you sure you want to Clear the Order?", gstrMyTitle, Me.Text, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Me.LvwOrdDetails.ClearObjects()
            btnLoadFile.PerformClick()
        End If
    End Sub

    Private Sub btnSaveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOrder.Click
        ''Save Record in TextBox Format
        If LvwOrdDetails.Items.Count > 0 Then
            LvwOrdDetails.SaveToTextFile(True)
        End If
    End Sub

    ''' <summary>
    ''' Removes every ticked row from the bulk list.
    ''' </summary>
    Private Sub btnDeleteOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteOrders.Click
        ''Delete Ticked order from BatchListView
        If LvwOrdDetails.GetItemCount > 0 Then
            If LvwOrdDetails.CheckedItems.Count > 0 Then
                Dim lSelTickInd As ArrayList
                ' The count of ticked rows is taken from a copy before any removal. Each pass then
                ' removes whatever row is first in CheckedIndices at that moment, so N ticked rows
                ' take N passes.
                lSelTickInd = CType(LvwOrdDetails.CheckedItems.Clone, ArrayList)
                Dim lintInd As Integer
                For lintTick = CInt(0) To CInt(lSelTickInd.Count - 1)
                    lintInd = LvwOrdDetails.CheckedIndices(0)
                    If LvwOrdDetails.GetItemCount() > 0 Then
                        LvwOrdDetails.SuspendLayout()
                        LvwOrdDetails.BeginUpdate()
                        ' The list's own record count is lowered before the row object is removed
                        ' so the two stay in step; the update is wrapped in Begin/EndUpdate to
                        ' avoid redrawing per row.
                        LvwOrdDetails.DecrementRecordCount()
                        LvwOrdDetails.RemoveObjectAt(lintInd)
                        LvwOrdDetails.EndUpdate()
                        LvwOrdDetails.ResumeLayout(True)
                    Else
                        LvwOrdDetails.Refresh()
                    End If
                Next lintTick
            Else
                MessageBox_Show(Me, "Please select orders for deletion.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                LvwOrdDetails.Focus()
            End If
        Else
            MessageBox_Show(Me, "Please select orders for deletion.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sends all bulk rows to the server in one request: a mode parameter set to upload, and the
    ''' rows limited by CheckValidOrders.
    ''' </summary>
    Private Sub btnUploadOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadOrder.Click
        ''Upload Order to Server
        Try
            If LvwOrdDetails.GetItemCount = 0 Then
                MessageBox_Show(Me, "No Orders in List View to Upload.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
            Dim loginParameterNames(4), loginParameterValues(4), records As String
            If LvwOrdDetails.GetItemCount() > 0 Then
                ' The button stays disabled until UploadResponse runs, which blocks a second
                ' upload while one is pending.
                btnUploadOrder.Enabled = False
                Me.Cursor = Cursors.WaitCursor
                loginParameterNames(0) = Constants.OrderConstants.PARAMBULKORDERMODE
                loginParameterNames(1) = Constants.OrderConstants.PARAMBULKORDERFILEDATA

                loginParameterValues(0) = Constants.OrderConstants.PARAMBULKORDERMODEUPLOAD
                ' The list is read out in its current state, so cell edits made in the grid are
                ' included.
                records = LvwOrdDetails.GetAllRecordCommaSepratedSring()
                loginParameterValues(1) = CheckValidOrders(records)
                Dim lobjUloadResponse As New ResponseReturned(AddressOf UploadResponse)
                ' The reply is handled asynchronously by UploadResponse. The cursor is reset right
                ' after the request is sent, not when the reply arrives.
                GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, loginParameterNames, loginParameterValues, False, lobjUloadResponse, False, "")
            End If
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only stores the chosen path in lstrFile; it has no Handles clause, so it runs only if wired
    ''' up elsewhere.
    ''' </summary>
    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ofdBulkOrder.Filter = "Comma Seperated file (*.csv)|*.csv|All files (*.*)|"
        If ofdBulkOrder.ShowDialog = Windows.Forms.DialogResult.OK Then
            lstrFile = ofdBulkOrder.FileName
        End If
    End Sub

    ''' <summary>
    ''' Splits an upload reply into a status text and a body and writes the body beside the file
    ''' named by lstrFile. The status text is returned, or the exception message when no text was
    ''' taken before the failure.
    ''' </summary>
    Private Function SaveDataToTextFile(ByRef pstrData As String, ByVal pstrFileNameAddition As String) As String
        Dim lintStart As Integer
        Dim lintStrEnd As Integer
        Dim lstrErrorString As String = Nothing
        Dim lstrBody As String
        Try
            'Message text between the first '|' and the first '~'
            lintStart = pstrData.IndexOf("|")
            lintStrEnd = pstrData.IndexOf("~")
            If lintStrEnd = -1 Then
                lintStrEnd = pstrData.Length - 1
            End If
            lstrErrorString = pstrData.Substring(lintStart + 1, (lintStrEnd - lintStart))

            'Records after the first '~'
            lintStart = pstrData.IndexOf("~")
            lintStrEnd = pstrData.Length - 1
            lstrBody = pstrData.Substring(lintStart + 1, lintStrEnd - lintStart)

            ' For lstrFile "C:\d\orders.csv" and "_acr": path "C:\d", name "\orders.csv" (the
            ' backslash stays in the name), giving "C:\d\orders_acr.csv". A name without a dot
            ' gets the suffix at its end.
            lintStrEnd = lstrFile.LastIndexOf("\")
            Dim lstrFilePath As String = lstrFile.Substring(0, lintStrEnd)
            Dim lstrFineName As String = lstrFile.Substring(lintStrEnd, lstrFile.Length - lintStrEnd)
            If lstrFineName.LastIndexOf(".") > 0 Then
                lstrFineName = lstrFineName.Insert(lstrFineName.LastIndexOf("."), pstrFileNameAddition)
            Else
                lstrFineName = lstrFineName & pstrFileNameAddition
            End If
            ' A Nothing lstrFile or a path without a backslash throws before this point. The error
            ' is logged, and the status text already parsed is still returned.
            Dim lobjSaveFle As New StreamWriter(lstrFilePath & lstrFineName)
            lobjSaveFle.Write(lstrBody) ' Save body into CSV file
            lobjSaveFle.Flush()
            lobjSaveFle.Close()
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
            If lstrErrorString Is Nothing Then
                lstrErrorString = ex.Message
            End If
        End Try
        Return lstrErrorString
    End Function

    ''' <summary>
    ''' Keeps the first mintMaxOrders lines of the list's text, trimmed and ended with CRLF; later
    ''' lines are counted but not sent.
    ''' </summary>
    Private Function CheckValidOrders(ByVal pstrRecords As String) As String
        'To Select Valid Order From List-View to send to Server
        Dim stbRecord As New StringBuilder
        Dim lintInvalidOrder As Integer
        Dim lstrLines() As String = pstrRecords.Trim.Split(ControlChars.Cr)
        For lintOrderCnt = 0 To lstrLines.Length - 1
            If lintOrderCnt < mintMaxOrders Then
                stbRecord.Append(lstrLines(lintOrderCnt).Trim)
                stbRecord.Append(ControlChars.CrLf)
            Else
                lintInvalidOrder += 1
            End If
        Next
        Return stbRecord.ToString
    End Function

    ''' <summary>
    ''' Handles the bulk upload reply. Success saves the body with "_acr" and empties the list.
    ''' Failure saves it with "_err" and keeps the rows so they can be corrected and sent again.
    ''' </summary>
    Private Sub UploadResponse(ByVal pstrResponse As String)
        ''Response from Server After Uploading Order To Server
        Try
            ' The reply may arrive off the UI thread, and this turns off the cross-thread check
            ' for the whole form before controls are touched.
            CheckForIllegalCrossThreadCalls = False
            Dim lstrErrorFile As String
            Dim lstrResults As String = pstrResponse
            ' Only the first character of the trimmed reply is compared with the success flag. An
            ' empty reply makes Substring throw, which the Catch ignores.
            If lstrResults.Trim.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
                lstrErrorFile = Me.SaveDataToTextFile(lstrResults, "_acr")
                RemoveUploadOrder()
                MessageBox_Show(Me, "OFS Bulk Order Upload " & lstrErrorFile.Replace("~", ""), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Else
                lstrErrorFile = Me.SaveDataToTextFile(lstrResults, "_err")
                MessageBox_Show(Me, "OFS Bulk Order Upload " & lstrErrorFile.Replace("~", ""), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            '' Exception Occured after bulkOrderUpload
        End Try
        ' Placed after the Try, so the upload button comes back even when the reply could not be
        ' handled.
        btnUploadOrder.Enabled = True
    End Sub

    Private Sub RemoveUploadOrder()
        'To Remove Buy/Sell order from Dealing
        LvwOrdDetails.ClearObjects()
    End Sub

    ''' <summary>
    ''' Exposes mobjMode as the cash order-entry MODES enum through implicit conversion. Callers
    ''' setting it switch between the add and modify paths used by GetNames, GetValues and
    ''' btnBuy_Click.
    ''' </summary>
    Public Property Mode() As OrderEntry.CashOrderEntry.MODES
        Get
            Return mobjMode
        End Get
        Set(ByVal value As OrderEntry.CashOrderEntry.MODES)
            mobjMode = value
        End Set
    End Property

    ''' <summary>
    ''' Only the active form's market watch control is flagged active; Deactivate clears the flag.
    ''' </summary>
    Private Sub frmOFS_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ctlMarketWatchControl.IsActive = True
    End Sub

    Private Sub frmOFS_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ctlMarketWatchControl.IsActive = False
    End Sub

    ''' <summary>
    ''' Sub-Routine executed when form loads - Form Intialization
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOFS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lobjAppReader As New AppSettingsReader

        ' INTERNET and any unknown setting both use the internet link. LAN and both spellings of
        ' leased line use the leased-line link, which OpenMarketWatch later loads in the browser.
        If gstrCurrSettingsFile = "INTERNET" Then
            mstrURL = CStr(lobjAppReader.GetValue("OFS_INTERNET_LINK", GetType(String)))
        ElseIf (gstrCurrSettingsFile = "LAN" OrElse gstrCurrSettingsFile = "LEASED LINE" OrElse gstrCurrSettingsFile = "LEASEDLINE") Then
            mstrURL = CStr(lobjAppReader.GetValue("OFS_LEASEDLINE_LINK", GetType(String)))
        Else
            mstrURL = CStr(lobjAppReader.GetValue("OFS_INTERNET_LINK", GetType(String)))
        End If

        txtValue.Text = "0.00"

        btnBuy.Text = "&Buy"

        ' The category list is filled before the margin list because FillMarginType reads the
        ' selected category.
        FillCategory()
        FillMarginType()
        ' Requests the contract list; in add mode the reply reaches RefreshForm asynchronously and
        ' may arrive before Load finishes.
        GetOfferForSaleContracts()

        ctlBackOfficeIdControl.LoginDetails = gobjUtilityLoginDetails

        mobjMessageArrivedDelegate = AddressOf OrderResponseArrived

        ctlInheritedList.Focus()

        ' Each handler is removed before it is added so it stays attached exactly once, even if
        ' this code runs more than once.
        RemoveHandler txtPrice.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrice.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler txtQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler txtCustodianCode.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtCustodianCode.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Attached only after FillCategory has set index 0, so that initial selection does not run
        ' the margin and price refresh.
        RemoveHandler cboCategory.SelectedValueChanged, AddressOf FillMargineTypeOnCategory
        AddHandler cboCategory.SelectedValueChanged, AddressOf FillMargineTypeOnCategory

        RemoveHandler ctlBackOfficeIdControl.cboBackofficeSelectedIndexChanged, AddressOf FillClientMapping
        AddHandler ctlBackOfficeIdControl.cboBackofficeSelectedIndexChanged, AddressOf FillClientMapping

        ' Hidden here, but InitializeBulkOrder at the end sets the visibility again from the
        ' checkbox.
        LvwOrdDetails.Visible = False

        InitializeBulkOrder()
    End Sub

    ''' <summary>
    ''' Sub-Routine executed when selection changed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillClientMapping()
        ' Runs when the back-office id selection changes; copies that user's OFS category, CP code
        ' and custodian code into the panel.
        Try
            If ctlBackOfficeIdControl.SubUserBackOfficeId IsNot Nothing Then
                If Not String.IsNullOrEmpty(ctlBackOfficeIdControl.OFSUserCategory) Then
                    ' Changing the selected category raises SelectedValueChanged, which refills
                    ' the margin types and resets the price through FillMargineTypeOnCategory.
                    cboCategory.SelectedItem = ctlBackOfficeIdControl.OFSUserCategory
                End If

                txtCPCode.Text = ctlBackOfficeIdControl.OFSUserCPCode
                txtCustodianCode.Text = ctlBackOfficeIdControl.OFSUserCustodianCode
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While ClientMapping : " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Sub-Routine executed when form is closing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOFS_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the broadcast for the current watch and deletes the local watch before the form
        ' goes. It then tells listeners through OrderSent and drops the global reference.
        SendCloseBroadcastMsg(mintMarketWatchId)
        pnlOrderEntryPanel.Visible = False
        WebBrowser1.Visible = False
        RaiseEvent OrderSent(True)
        gfrmOFS = Nothing
    End Sub

    ''' <summary>
    ''' Sub-Routine executed when key is pressed in price text box
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown

        ' Arrow keys step the price by the tick size: Up adds one tick, Ctrl+Up adds four ticks,
        ' and Down subtracts four ticks. Nothing happens while the tick size is zero.
        Try
            Dim dblTickSize As Double = Convert.ToDouble(mdecTickSize)
            Dim dblDisplayPrice As Double = 0
            Dim blnNegativeDisplayPrice As Boolean = False
            Dim lblnCheckForMW As Boolean = False

            Dim objSender As System.Windows.Forms.TextBox

            objSender = CType(sender, System.Windows.Forms.TextBox)

            ' An empty box or a lone "/" counts as 0; any other text that CDbl cannot read throws,
            ' and the Catch leaves the price unchanged.
            If objSender.Text.Trim.Length = 0 OrElse _
                objSender.Text.Trim = "/" Then
                dblDisplayPrice = 0
            Else
                dblDisplayPrice = CDbl(objSender.Text)
            End If

            If Math.Abs(dblDisplayPrice) <> dblDisplayPrice Then
                blnNegativeDisplayPrice = True
            End If

            ' lblnCheckForMW is never set True here. Down therefore does nothing when the price
            ' equals one tick and clamps negative results to "0": with tick 0.05, 100 gives 99.8,
            ' 0.1 gives -0.1 and then "0".
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If dblDisplayPrice <> dblTickSize OrElse lblnCheckForMW Then
                    objSender.Text = CStr(dblDisplayPrice - (dblTickSize * 4))
                End If
                If Not lblnCheckForMW AndAlso CDbl(objSender.Text.Trim) < 0 Then
                    objSender.Text = "0"
                End If

            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                objSender.Text = CStr(dblDisplayPrice + (dblTickSize * 4))

            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                objSender.Text = CStr(dblDisplayPrice + dblTickSize)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sub-Routine executed when key is pressed in Quantity text box 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown

        ' Arrow keys step the quantity by the lot size. Example with lot 100: 300 becomes 200 on
        ' Down and 400 on Up. A quantity equal to one lot is left as is on Down, and a negative
        ' result is reset to one lot.
        Try
            Dim intVolTickSize As Long = mintLotSize

            If e.KeyCode = Keys.Down Then
                If CInt(txtQuantity.Text) <> intVolTickSize Then
                    txtQuantity.Text = CStr(CInt(txtQuantity.Text) - intVolTickSize)
                End If
                ' 50 with lot 100 would become -50, so the box is reset to 100. Non-numeric text
                ' makes CInt throw, and the Catch ignores the key.
                If CInt(txtQuantity.Text) < 0 Then
                    txtQuantity.Text = CStr(intVolTickSize)
                End If
            ElseIf e.KeyCode = Keys.Up Then
                txtQuantity.Text = CStr(CInt(txtQuantity.Text) + intVolTickSize)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sub-Routine executed when key is pressed in the market watch control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlMarketWatchControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlMarketWatchControl.KeyDown

        ' Shift+Tab moves focus back to the first contract in the list, and plain Tab moves to the
        ' price box.
        If (e.KeyCode = Keys.Tab) AndAlso (e.Modifiers = Keys.Shift OrElse e.Modifiers = Keys.ShiftKey) Then
            If ctlInheritedList.Items.Count > 0 Then
                ctlInheritedList.Items(0).Selected = True
                ctlInheritedList.FocusedItem = ctlInheritedList.Items(0)
                ctlInheritedList.Focus()
            End If

        ElseIf (e.KeyCode = Keys.Tab) AndAlso e.Modifiers = Keys.None Then
            txtPrice.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Function to fill Category combo boxes with values
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillCategory()
        ' Six fixed categories; index 0 ("RI") is the default, and PopulateControls also resets to
        ' it.
        cboCategory.Items.Clear()
        cboCategory.Items.Add("RI")
        cboCategory.Items.Add("RIC")
        cboCategory.Items.Add("MF")
        cboCategory.Items.Add("IC")
        cboCategory.Items.Add("NII")
        cboCategory.Items.Add("OTHS")
        cboCategory.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Function to get the Category from CA Code
    ''' </summary>
    ''' <param name="pintCACode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCategory(ByVal pintCACode As Integer) As String
        ' Maps a CA code back to a category for EditOrder: 48 MF, 49 IC, 56 NII, 45 RI, 52 RIC.
        ' Any other code, including 50, gives OTHS.
        Dim pstrCategory As String = ""
        If (pintCACode = 48) Then
            pstrCategory = "MF"
        ElseIf (pintCACode = 49) Then
            pstrCategory = "IC"
        ElseIf (pintCACode = 56) Then
            pstrCategory = "NII"
        ElseIf (pintCACode = 45) Then
            pstrCategory = "RI"
        ElseIf (pintCACode = 52) Then
            pstrCategory = "RIC"
        Else
            pstrCategory = "OTHS"
        End If
        Return pstrCategory
    End Function

    ''' <summary>
    ''' Function to get CA Level from Category
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCALevel() As Integer
        ' Reverse of GetCategory, used for the CALevel parameter. OTHS gives 50, and text outside
        ' the six categories leaves the default 0.
        Dim pintCALevel As Integer
        If (cboCategory.Text = "MF") Then
            pintCALevel = 48
        ElseIf (cboCategory.Text = "IC") Then
            pintCALevel = 49
        ElseIf (cboCategory.Text = "NII") Then
            pintCALevel = 56
        ElseIf (cboCategory.Text = "OTHS") Then
            pintCALevel = 50
        ElseIf (cboCategory.Text = "RI") Then
            pintCALevel = 45
        ElseIf (cboCategory.Text = "RIC") Then
            pintCALevel = 52
        End If
        Return pintCALevel
    End Function

    ''' <summary>
    ''' Function to fill Margin type combo boxes with values
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillMarginType()
        ' Margin choices depend on the category. NII, any category containing "RI" (so RI and
        ' RIC), or no selection offer only "100% UPFRONT". MF, IC and OTHS offer "0%" and "100%
        ' UPFRONT", with the latter selected.
        cboMarginType.Items.Clear()
        If cboCategory.SelectedItem IsNot Nothing AndAlso Not cboCategory.SelectedItem.ToString.Contains("NII") Then
            If cboCategory.SelectedItem IsNot Nothing AndAlso cboCategory.SelectedItem.ToString.Contains("RI") Then
                cboMarginType.Items.Add("100% UPFRONT")
                cboMarginType.SelectedIndex = 0
            Else
                cboMarginType.Items.Add("0%")
                cboMarginType.Items.Add("100% UPFRONT")
                cboMarginType.SelectedIndex = 1
            End If
        Else
            cboMarginType.Items.Add("100% UPFRONT")
            cboMarginType.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Function to fill the data through web service
    ''' </summary>
    ''' <param name="pobjScripColl"></param>
    Private Sub Initialize(ByVal pstrSymbol As String, ByRef pobjScripColl As ScriptCollection)
        ' Builds a temporary market watch for the given scrips, stores them, reads the watch back
        ' from the local database and, on success, binds it to the grid and starts its broadcast.
        Dim lstrData As String
        Dim lobjTemporaryMW As TemporaryMW
        Dim lobjRecordHelper As RecordHelper

        ' Two scrips mean a ZALVITRO leg and an NSE leg and use the two-exchange layout; one scrip uses
        ' the ZALVITRO-only layout.
        If pobjScripColl.Count = 2 Then
            lobjTemporaryMW = New TemporaryMW("Offer For Sail " & " (" & pstrSymbol & ")", New Search.SearchEventArgs(pobjScripColl, Nothing, ""), "OFFERFORSALE", True, False, False)
        Else
            lobjTemporaryMW = New TemporaryMW("Offer For Sail " & " (" & pstrSymbol & ")", New Search.SearchEventArgs(pobjScripColl, Nothing, ""), "OFFERFORSALE(ZALVITRO)", True, False, False)

        End If

        ' The new watch id replaces mintMarketWatchId before the controller is created, because
        ' the controller and AddScripsToMW need it.
        mintMarketWatchId = lobjTemporaryMW.MarketWatchId
        mobjMarketWatchController = New LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, mintMarketWatchId)
        AddScripsToMW(pobjScripColl)
        lstrData = frmMultiLegMW.GetDataFromLocalDB(mobjMarketWatchController, Nothing)

        lobjRecordHelper = New RecordHelper(lstrData)

        ' Field (0,0) of the local data is the status flag; on failure field (0,1) holds the
        ' message shown to the user.
        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            SetMessage(lstrData)
            ' SetMessage must run first so the grid has the watch's keys when SendOpenBroadcastMsg
            ' reads them.
            SendOpenBroadcastMsg()
            HeaderDisplayHandler(True)
            SelectRowInMW()
        Else
            MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, "Error while loading MarketWatch.", CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Writes one token per leg into the current watch, using row 0 and row state 1, and saves them
    ''' through the controller.
    ''' </summary>
    Private Sub AddScripsToMW(ByRef pobjScripColl As ScriptCollection)
        Dim lobjMarketWatchTokenCollection As New LocalMarketWatch.MarketWatchTokensCollection
        Dim lobjMarketWatchToken As LocalMarketWatch.MarketWatchToken
        lobjMarketWatchToken = New LocalMarketWatch.MarketWatchToken
        ' Leg 0 always comes from the first scrip, which OpenMarketWatch and EditOrder fill with
        ' the ZALVITRO security.
        lobjMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
        lobjMarketWatchToken.LegId = 0
        lobjMarketWatchToken.ExchangeId = pobjScripColl.Item(0).ExchangeId
        lobjMarketWatchToken.SegmentId = pobjScripColl.Item(0).MarketId
        lobjMarketWatchToken.Token = CInt(CType(pobjScripColl.Item(0), SecurityBase).Id)
        lobjMarketWatchToken.RowNumber = 0
        lobjMarketWatchToken.RowState = 1
        lobjMarketWatchTokenCollection.Add(lobjMarketWatchToken)

        ' Both legs share row 0, so the ZALVITRO and NSE quotes show side by side. Only the first two
        ' scrips are used.
        If pobjScripColl.Count = 2 Then
            lobjMarketWatchToken = New LocalMarketWatch.MarketWatchToken
            lobjMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            lobjMarketWatchToken.LegId = 1
            lobjMarketWatchToken.ExchangeId = pobjScripColl.Item(1).ExchangeId
            lobjMarketWatchToken.SegmentId = pobjScripColl.Item(1).MarketId
            lobjMarketWatchToken.Token = CInt(CType(pobjScripColl.Item(1), SecurityBase).Id)
            lobjMarketWatchToken.RowNumber = 0
            lobjMarketWatchToken.RowState = 1
            lobjMarketWatchTokenCollection.Add(lobjMarketWatchToken)
        End If

        ' The tokens are added as one collection and saved in a single call.
        mobjMarketWatchController.MarketWatchTokens.Add(lobjMarketWatchTokenCollection)

        mobjMarketWatchController.SaveMarketWatchTokens()
    End Sub

    ''' <summary>
    ''' Function to set the message in the market watch header
    ''' </summary>
    ''' <param name="pstrMarketWatchData"></param>
    Public Sub SetMessage(ByVal pstrMarketWatchData As String)
        Try

            ' Binds the watch data to ctlMarketWatchControl and gives the helper the shared
            ' stock-data service. MessageArrived and cmsBuy_Click later use this helper.
            mobjMarketWatchHelper = New MarketWatchHelper(pstrMarketWatchData, ctlMarketWatchControl, True)

            mobjMarketWatchHelper.GetDataFromServer = gobjGetDataForStocks

            If mobjMarketWatchHelper Is Nothing Then
                MyMessage.Show(mobjMarketWatchHelper.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Me.Close()
            End If
        Catch ex As Exception
            ' Any failure is rethrown wrapped with an empty message, so the caller's handler
            ' decides what the user sees.
            Throw New Exception("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Function to set handle the status bar
    ''' </summary>
    ''' <param name="pblnShowHeader"></param>
    Public Sub HeaderDisplayHandler(ByVal pblnShowHeader As Boolean)
        ' Shows or hides the header, then redraws and refills the grid with the current data.
        ctlMarketWatchControl.ShowHeader(pblnShowHeader)
        ctlMarketWatchControl.Invalidate()
        ctlMarketWatchControl.FillData(True)
    End Sub

    ''' <summary>
    ''' Function to select the first row in market watch control
    ''' </summary>
    Public Sub SelectRowInMW()
        ctlMarketWatchControl.HandleResize()
    End Sub

    ''' <summary>
    ''' Fucntion to send open broadcast msg
    ''' </summary>
    ''' <param name="pobjSocket"></param>
    Public Sub SendOpenBroadcastMsg(Optional ByVal pobjSocket As SocketHelper = Nothing)
        ' Sends "OPEN|user|login key|watch id|keys" so the server starts streaming quotes for this
        ' watch.
        Dim lstrKeys As String
        Dim lstrTemp As String

        ' Without an explicit socket, the heartbeat socket is preferred over the receive socket.
        ' When neither exists, nothing is sent, not even over HTTP.
        If pobjSocket Is Nothing Then
            If gobjHBSocket IsNot Nothing Then
                pobjSocket = gobjHBSocket
            ElseIf gobjReceiveSocket IsNot Nothing Then
                pobjSocket = gobjReceiveSocket
            End If
        End If

        If pobjSocket IsNot Nothing Then

            lstrKeys = ctlMarketWatchControl.GetKeys(-1, -1)
            ' A watch without keys still sends the message, with an empty key field.
            If lstrKeys Is Nothing Then lstrKeys = ""

            With gobjUtilityConnParameters

                lstrTemp = "OPEN|" & gobjUtilityLoginDetails.UserId & "|" & .LoginKeyValue & "|" & mintMarketWatchId & "|" & lstrKeys

                If Not gblnConnectOnHTTP Then
                    If pobjSocket.ConnectedToServer Then
                        pobjSocket.send(lstrTemp, False)
                        ' Set only after a real socket send, marking that the watch's open request
                        ' went out.
                        pobjSocket.MarketWatchSent = True 'Handle only normal(Mw Datastructure housekeeping operation going to be done)
                    End If
                Else
                    SendMSGOverHTTP(lstrTemp) 'Open Broadcast message sent
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Function to close the broadcasting message
    ''' </summary>
    ''' <param name="pintMWID"></param>
    ''' <param name="pobjSocket"></param>
    Public Sub SendCloseBroadcastMsg(ByVal pintMWID As Integer, Optional ByVal pobjSocket As SocketHelper = Nothing)
        ' Stops the broadcast for a watch id by sending "CLOSE|user|login key|id", and first
        ' deletes the local watch when a controller exists and the id is positive.
        Dim pstrMWString As String
        Dim lobjGetDataControl As DataForStocks.GetDataForStocks
        Dim larrListKey As New ArrayList
        Dim larrListValue As New ArrayList
        If mobjMarketWatchController IsNot Nothing AndAlso pintMWID > 0 Then
            mobjMarketWatchController.DeleteMarketWatch(pintMWID)
        End If

        pstrMWString = "CLOSE|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & pintMWID

        If Not gblnConnectOnHTTP Then
            SendMessagesOverSocket(pstrMWString)
        Else
            ' Over HTTP the close is wrapped as a one-message proxy request (MODE=PROXY,
            ' MESSAGECOUNT=1, MESSAGE0) with the login key and client-type pair, and posted to the
            ' broadcast servlet without a reply handler.
            lobjGetDataControl = GetNewDataForStocksObject()
            larrListKey.Add("MODE")
            larrListValue.Add("PROXY")
            larrListKey.Add("MESSAGECOUNT")
            larrListValue.Add("1")
            larrListKey.Add("MESSAGE0")
            larrListValue.Add(pstrMWString)

            larrListKey.Add(gobjUtilityConnParameters.LoginKeyName)
            larrListValue.Add(gobjUtilityConnParameters.LoginKeyValue)

            larrListKey.Add(gobjUtilityConnParameters.ThickClientParameter)
            larrListValue.Add(gobjUtilityConnParameters.ThickClientValue)

            lobjGetDataControl.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(larrListKey.ToArray(GetType(String)), String()), CType(larrListValue.ToArray(GetType(String)), String()), False, Nothing)
        End If
    End Sub

    Public Sub ForceRefresh()
        ctlMarketWatchControl.FillData(True)
    End Sub

    ''' <summary>
    ''' In modify mode the contract list is fetched synchronously so it is present before EditOrder
    ''' looks up the contract. Otherwise it is fetched asynchronously with RefreshForm as the
    ''' callback.
    ''' </summary>
    Private Sub GetOfferForSaleContracts()
        Dim lstrNames(2), lstrValues(2) As String
        Dim lobjResponseReturned As ResponseReturned

        If mobjMode <> 2 Then
            lobjResponseReturned = AddressOf RefreshForm
            GetDataFromServer("GetOFSDetails", lstrNames, lstrValues, False, lobjResponseReturned, False, "")
        Else
            ''get the response
            RefreshForm(GetDataFromServer("GetOFSDetails", lstrNames, lstrValues, False, Nothing, False, ""))
        End If
    End Sub

    ''' <summary>
    ''' Loads the contract list from a server reply and selects the first contract. A blank reply is
    ''' ignored, and a failure flag shows the server's message.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResponse As String)
        If Not String.IsNullOrWhiteSpace(pstrResponse) Then

            ' The list's thread decides: Mono raises Load, which sends the request, before it
            ' records the form's own thread, so a quick reply finds the form's InvokeRequired False.
            If ctlInheritedList.InvokeRequired Then
                ' The call is posted to the UI thread and the calling thread then waits in 100 ms
                ' steps until it finishes, so the list is filled before this method returns.
                Dim lhandle As IAsyncResult = BeginInvoke(New ResponseReturned(AddressOf RefreshForm), New Object() {pstrResponse})

                While Not lhandle.IsCompleted
                    Thread.Sleep(100)
                End While

                EndInvoke(lhandle)
            Else
                Try
                    Dim lobjRecordHelper As New RecordHelper(pstrResponse)
                    If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                        ctlInheritedList.SetMessage(lobjRecordHelper)
                        ctlInheritedList.Enabled = True
                        If ctlInheritedList.Items.Count > 0 Then
                            ' Selecting the first row raises ItemSelectionChanged, which opens
                            ' that contract's market watch.
                            ctlInheritedList.Items(0).Selected = True
                            ctlInheritedList.FocusedItem = ctlInheritedList.Items(0)
                        End If
                    Else
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in frmOFS.RefreshForm." & ex.Message)
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sub-Routine executed when double clicked the item in contract listview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlInheritedList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlInheritedList.MouseDoubleClick
        ' Shares the lock on ctlMarketWatchControl with ItemSelectionChanged, so opening the panel
        ' and rebuilding the watch do not overlap.
        SyncLock ctlMarketWatchControl
            Try
                Dim lintSymbolIndex As Integer = ctlInheritedList.GetColumnIndex("Symbol")
                ' SelectedItems(0) throws when no row is selected, and the empty Catch ignores the
                ' click.
                Dim lstrSymbol As String = ctlInheritedList.SelectedItems(0).SubItems(lintSymbolIndex).Text

                If ((Not String.IsNullOrEmpty(lstrSymbol))) Then
                    ' A double-click on a contract with a symbol does the same as pressing F11: it
                    ' opens the buy panel in add mode.
                    frmOFS_KeyDown(sender, New KeyEventArgs(Keys.F11))
                End If
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sub-Routine executed when a contract is selected in the contract listview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlInheritedList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ctlInheritedList.ItemSelectionChanged
        ' Only selection events matter. Deselection of the old row raises this event too and is
        ' ignored.
        If e.IsSelected Then
            SyncLock ctlMarketWatchControl
                Try
                    OpenMarketWatch()
                    If pnlOrderEntryPanel.Visible Then
                        PopulateControls()
                    End If
                Catch ex As Exception

                End Try
            End SyncLock
        End If
    End Sub

#Region " Message Arrived Delegate for the response "
    ''' <summary>
    ''' Routine executed  when the message arrives for the response
    ''' </summary>
    ''' <param name="pstrMessage">The message</param>
    ''' <remarks></remarks>
    Public Sub MessageArrived(ByRef pstrMessage As String)
        ' Broadcast handler called from outside the form. It passes each quote message to the
        ' watch helper, with row -1, and logs failures instead of throwing.
        CheckForIllegalCrossThreadCalls = False

        Try
            If mobjMarketWatchHelper IsNot Nothing Then
                mobjMarketWatchHelper.FillDatahash_BC_And_Attribute(-1, pstrMessage)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error frmMultilegMW MessageArrived" & ex.StackTrace)
            Logger.WriteLog("Error frmMultilegMW MessageArrived" & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Loads the selected contract's tick size, lot size and open time, resolves its ZALVITRO
    ''' security and NSE counterpart, and rebuilds the market watch for them.
    ''' </summary>
    Private Sub OpenMarketWatch()
        ''Description : Initialize MultiLegMW Market Watch if Contract is Selected
        pnlOrderEntryPanel.Visible = False
        If ctlInheritedList.SelectedItems IsNot Nothing AndAlso ctlInheritedList.SelectedItems.Count > 0 Then
            Dim lintScripNameIndex As Integer = ctlInheritedList.GetColumnIndex("ScripCode")
            Dim lintSymbolIndex As Integer = ctlInheritedList.GetColumnIndex("Symbol")
            Dim lintTICKPRICEIndex As Integer = ctlInheritedList.GetColumnIndex("TICKPRICE")
            Dim lintMINBIDQTY As Integer = ctlInheritedList.GetColumnIndex("MIN_BID_QTY")
            Dim lintOpendatetime As Integer = ctlInheritedList.GetColumnIndex("OpenDateTime")
            Dim lstrCoCode As String = ctlInheritedList.SelectedItems(0).SubItems(lintScripNameIndex).Text
            Dim lstrSymbol As String = ctlInheritedList.SelectedItems(0).SubItems(lintSymbolIndex).Text

            If ((Not String.IsNullOrWhiteSpace(lstrSymbol))) Then

                ' The same variable is reused for the tick and lot text. Blank or non-numeric
                ' values make CDec or CInt throw, and that is ignored by the caller's handler.
                lstrSymbol = ctlInheritedList.SelectedItems(0).SubItems(lintTICKPRICEIndex).Text

                mdecTickSize = CDec(lstrSymbol)

                lstrSymbol = ctlInheritedList.SelectedItems(0).SubItems(lintMINBIDQTY).Text

                mintLotSize = CInt(lstrSymbol)

                mstrOpenTime = ctlInheritedList.SelectedItems(0).SubItems(lintOpendatetime).Text

                If (Not String.IsNullOrWhiteSpace(lstrCoCode)) Then
                    ' The old watch id is saved before Initialize replaces it, so the previous
                    ' watch can be closed once the new one is up.
                    Dim lintCurrentMarketWatchId As Integer = mintMarketWatchId
                    Dim lobjScripColl As New ScriptCollection

                    ' A ScripCode with no matching security stops here with a message, and the
                    ' previous watch stays open.
                    mobjZALVITROSecurity = gobjUtilityScript.GetSecurityWithZalvitroScripCode(lstrCoCode)

                    If Not mobjZALVITROSecurity Is Nothing Then
                        lobjScripColl.Add(mobjZALVITROSecurity)

                        ' The NSE counterpart is found by ISIN; without one, the watch opens with
                        ' the ZALVITRO leg only.
                        mobjNSESecurity = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, mobjZALVITROSecurity.ISIN, "")

                        If Not mobjNSESecurity Is Nothing Then
                            lobjScripColl.Add(mobjNSESecurity)
                        End If

                        Initialize(mobjZALVITROSecurity.Symbol, lobjScripColl)

                        ' On the first selection the id is 0, so there is no earlier watch to
                        ' close.
                        If lintCurrentMarketWatchId > 0 Then
                            SendCloseBroadcastMsg(lintCurrentMarketWatchId)
                        End If

                        Try
                            If Not String.IsNullOrWhiteSpace(mstrURL) Then
                                WebBrowser1.Visible = True
                                ' The browser shows the OFS page chosen in frmOFS_Load; nothing is
                                ' loaded when no link is configured.
                                WebBrowser1.Navigate(mstrURL)
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in frmOFS.OpenMarketWatch " & ex.Message)
                        End Try
                    Else
                        MyMessage.Show("Contract Not Found", gstrMyTitle, "Invalid Selection.", CustomDialogIcons.Exclamation)
                    End If
                Else
                    MyMessage.Show("No ScripCode Selected", gstrMyTitle, "Invalid Selection.", CustomDialogIcons.Exclamation)
                End If
            Else
                ctlInheritedList.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the order panel for a new bid on the current security: empty price, one lot as
    ''' quantity, default category and codes cleared.
    ''' </summary>
    Private Sub PopulateControls()
        ''Populate OFS Order UI Controls
        If mobjZALVITROSecurity IsNot Nothing Then
            txtSymbol.Text = mobjZALVITROSecurity.Symbol
        End If

        txtPrice.Text = ""
        txtQuantity.Text = CStr(mintLotSize)
        txtCPCode.Text = ""
        txtCustodianCode.Text = ""
        ' Resetting to "RI" leaves a single margin choice once the category handler has run, so
        ' the index-1 step below applies only to categories with two choices.
        cboCategory.SelectedIndex = 0

        If cboMarginType.Items.Count > 1 Then
            cboMarginType.SelectedIndex = 1
        End If

        cboMarginType.Enabled = True
    End Sub

    ''' <summary>
    ''' Validates the panel and then sends the order directly, or queues it as a bulk row when bulk
    ''' upload is checked in add mode.
    ''' </summary>
    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click

        Dim lstrValidationMessage As String = ValidateOrder()

        If lstrValidationMessage = "Success" Then
            ' Index 0 is the "0%" entry only when the list has two items, so the text check avoids
            ' asking about a list holding just "100% UPFRONT".
            If (cboMarginType.SelectedIndex = 0 AndAlso cboMarginType.SelectedItem.ToString.Contains("100%") = False) Then
                Dim res As CustomDialogResults

                res = MyMessage.Show("You have selected 0% Margin - Cancellation & Downward Revision in price or qty is not allow for 0% Margin bid.Do you want to proceed?", Me.Text, "", CustomDialogButtons.YesNo, CustomDialogIcons.Question)
                If res <> CustomDialogResults.Yes Then Exit Sub

            End If
            ' Modify always goes to the server at once, even with bulk upload checked, because
            ' bulk rows can only carry new orders.
            If chkBulkUpload.Checked = False OrElse mobjMode = 2 Then
                If mobjMode = 1 Then
                    ' The reply reaches OrderResponseArrived through mobjMessageArrivedDelegate;
                    ' the panel is hidden without waiting for it.
                    GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                Else
                    GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                End If
                If gblnShowOrderSent Then
                    ' When enabled, listeners get an immediate "submitted" text from
                    ' GetFakeMessage before the server replies.
                    RaiseEvent ForceFullOrderSent(GetFakeMessage(), Constants.General.BUY_VALUE)
                End If
                Me.pnlOrderEntryPanel.Visible = False
            Else
                DisplayorderValues()
                Me.pnlOrderEntryPanel.Visible = False
            End If
        Else
            MyMessage.Show(lstrValidationMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Function to display message for generating fake order
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFakeMessage() As String
        ' Builds "<exchange> :  Order Submitted " for add mode or the modification text for mode
        ' 2; any other mode gives only the exchange prefix.
        Dim lobjBuilder As New StringBuilder
        lobjBuilder.Append(Constants.General.EX_ZALVITRO)
        lobjBuilder.Append(" : ")
        If mobjMode = 1 Then
            lobjBuilder.Append(" Order Submitted ")
        ElseIf mobjMode = 2 Then
            lobjBuilder.Append(" Order Submitted For Modification ")
        End If
        Return lobjBuilder.ToString
    End Function

    ''' <summary>
    '''Handles WebServerResponseReceived event
    ''' </summary>
    ''' <param name="pstrResponse"></param>
    ''' <remarks></remarks>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        ' Raises ForceFullOrderSent only for failures; a successful reply produces no event here.
        Dim lobjRecordHelper As New RecordHelper(pstrResponse)
        If lobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            ' The buy/sell indicator is taken from the message text: "1" if it mentions BUY in any
            ' case, otherwise "2".
            If lobjRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent ForceFullOrderSent(lobjRecordHelper.getField(0, 1), CStr(1))
            Else
                RaiseEvent ForceFullOrderSent(lobjRecordHelper.getField(0, 1), CStr(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Function to do order validations
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateOrder() As String
        ' Checks run in a fixed order, and the first failure returns its message and focuses the
        ' field concerned. Only "Success" lets btnBuy_Click proceed.
        Dim lstrReturnValue As String = "Success"
        lstrReturnValue = UtilityValidateChar.ValidateVolume(txtQuantity.Text, 9999999999L, 1L, 0, False)
        If lstrReturnValue <> "Success" Then
            txtQuantity.Focus()
            Return lstrReturnValue
        End If

        lstrReturnValue = UtilityValidateChar.ValidatePrice(txtPrice.Text, 9999999999.0, 0, 4, False)
        If lstrReturnValue.Trim.ToUpper <> "Success".ToUpper Then
            txtPrice.Focus()
            Return lstrReturnValue
        End If

        ' CLng rounds to the nearest whole number, so a price such as 0.40 becomes 0 and is
        ' refused here even though it is positive.
        If CLng(txtPrice.Text) <= 0 Then
            txtPrice.Focus()
            Return "Please enter a valid Price "
        End If


        If String.IsNullOrWhiteSpace(ctlBackOfficeIdControl.SubUserBackOfficeId) Then
            ctlBackOfficeIdControl.Focus()
            Return "Please Specify a Client Code"
        End If

        If String.IsNullOrWhiteSpace(txtSymbol.Text) Then
            Return "Symbol cant be blank. Please reselect an OFS Contract"
        End If

        If String.IsNullOrWhiteSpace(cboCategory.Text) Then
            Return "Please specify a valid Category"
        End If

        If String.IsNullOrWhiteSpace(cboMarginType.Text) Then
            Return "Please specity a valid Margin Type"
        End If

        ' The Long returned by UtilityValidateChar.ShiftDecimalInText for the price, called with
        ' 2, must be a whole multiple of mdecTickSize. The message shows that tick size in paise.
        If CLng(UtilityValidateChar.ShiftDecimalInText(txtPrice.Text, 2)) Mod mdecTickSize <> 0 Then
            txtPrice.Focus()
            Return "Please enter a valid Price which is a multiple of " & mdecTickSize & " paise"
        End If

        ' Example with lot 100: 250 leaves 50 and is refused, 300 passes.
        If CLng(txtQuantity.Text) Mod mintLotSize <> 0 Then
            txtQuantity.Focus()
            Return "Please enter a valid Volume which is a multiple of " & mintLotSize & " "
        End If

        Return lstrReturnValue
    End Function

    ''' <summary>
    ''' Function to give the parameters for order addition
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNames() As String()
        ' Parameter names for the add or edit request. Slots not named here, such as the enum gaps
        ' and MarginType, stay Nothing, matching the same empty slots in GetValues.
        Dim lstrNames(44) As String

        lstrNames(OFSParameters.Token) = Constants.OrderBean.f_Token
        lstrNames(OFSParameters.Destination) = Constants.OrderBean.f_Destination
        lstrNames(OFSParameters.Market) = Constants.OrderBean.f_Market
        lstrNames(OFSParameters.Symbol) = Constants.OrderBean.f_Symbol
        lstrNames(OFSParameters.Series) = Constants.OrderBean.f_Series
        lstrNames(OFSParameters.ISIN) = Constants.OrderBean.f_IsIn
        lstrNames(OFSParameters.Volume) = Constants.OrderBean.f_Volume
        lstrNames(OFSParameters.Price) = Constants.OrderBean.f_Price
        lstrNames(OFSParameters.DisclosedVolume) = Constants.OrderBean.f_DisclosedVolume
        lstrNames(OFSParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        lstrNames(OFSParameters.BuySellIndicator) = Constants.OrderBean.f_BuySellIndicator
        lstrNames(OFSParameters.AlphaChar) = Constants.OrderBean.f_AlphaChar
        lstrNames(OFSParameters.VolumeRemaining) = Constants.OrderBean.f_VolumeRemaining
        lstrNames(OFSParameters.DisclosedVolumeRemaining) = Constants.OrderBean.f_DisclosedVolumeRemaining
        lstrNames(OFSParameters.AdminUsId) = Constants.OrderBean.f_AdminUsId
        lstrNames(OFSParameters.BatchOrder) = Constants.OrderBean.f_Status
        lstrNames(OFSParameters.ProClientIndicator) = Constants.OrderBean.f_ProClientIndicator
        lstrNames(OFSParameters.ZALVITROToken) = Constants.OrderBean.f_ZalvitroToken
        lstrNames(OFSParameters.NSEToken) = Constants.OrderBean.f_NseToken
        lstrNames(OFSParameters.Segment) = Constants.OrderBean.f_Segment
        lstrNames(OFSParameters.Value) = Constants.OrderBean.f_Value
        lstrNames(OFSParameters.Instrument) = Constants.OrderBean.f_InstrumentType
        lstrNames(OFSParameters.Category) = Constants.OrderBean.f_Category
        lstrNames(OFSParameters.CPCode) = Constants.OrderBean.f_CounterPartyBroker
        lstrNames(OFSParameters.CustodianCode) = Constants.OrderBean.f_ActualApproverId
        lstrNames(OFSParameters.ClientType) = Constants.OrderBean.f_IntuitionalClient
        lstrNames(OFSParameters.BookType) = Constants.OrderBean.f_BookType
        lstrNames(OFSParameters.CALevel) = Constants.OrderBean.f_CaLevel
        lstrNames(OFSParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
        lstrNames(OFSParameters.Delivery) = Constants.OrderBean.f_Field3
        lstrNames(OFSParameters.GoodTill) = Constants.OrderBean.f_GoodTillDate

        ' The modify-only slots hold real names only in mode 2; in add mode they are sent as empty
        ' names with empty values.
        If mobjMode = 2 Then
            lstrNames(OFSParameters.TransactionCode) = Constants.OrderBean.f_TransactionCode
            lstrNames(OFSParameters.OrderId) = Constants.OrderBean.f_Id
            lstrNames(OFSParameters.OrderNumber) = Constants.OrderBean.f_OrderNumber
            lstrNames(OFSParameters.RowState) = Constants.OrderBean.f_RowState
            lstrNames(OFSParameters.Source) = Constants.OrderBean.f_Source
            lstrNames(OFSParameters.UserId) = Constants.UserBean.f_Id
            lstrNames(OFSParameters.LoginId) = Constants.UserBean.f_LoginId
        Else
            lstrNames(OFSParameters.TransactionCode) = ""
            lstrNames(OFSParameters.OrderId) = ""
            lstrNames(OFSParameters.OrderNumber) = ""
            lstrNames(OFSParameters.RowState) = ""
            lstrNames(OFSParameters.Source) = ""
            lstrNames(OFSParameters.UserId) = ""
            lstrNames(OFSParameters.LoginId) = ""
        End If

        Return lstrNames
    End Function


    Private Function GetValues() As String()
        ' Values for the request, slot for slot with GetNames. Price and quantity are sent as
        ' typed and are read from the panel and mobjZALVITROSecurity, so a contract must be
        ' selected first.
        Dim lstrValues(44) As String
        lstrValues(OFSParameters.Token) = CStr(mobjZALVITROSecurity.Id)
        lstrValues(OFSParameters.ZALVITROToken) = CStr(mobjZALVITROSecurity.Token)
        ' The NSE token is always sent as -1, and the order goes to the ZALVITRO exchange only.
        lstrValues(OFSParameters.NSEToken) = "-1"
        lstrValues(OFSParameters.Destination) = Constants.General.EX_ZALVITRO_VALUE
        lstrValues(OFSParameters.Market) = Constants.General.MKT_OFS_VALUE
        lstrValues(OFSParameters.Segment) = Constants.General.SGT_EQUITY_VALUE
        lstrValues(OFSParameters.Symbol) = mobjZALVITROSecurity.Symbol
        lstrValues(OFSParameters.Series) = mobjZALVITROSecurity.Series
        lstrValues(OFSParameters.ISIN) = mobjZALVITROSecurity.ISIN
        lstrValues(OFSParameters.Volume) = txtQuantity.Text
        lstrValues(OFSParameters.Price) = txtPrice.Text
        ' Disclosed volume and remaining volume both equal the full quantity, so the whole order
        ' is shown.
        lstrValues(OFSParameters.DisclosedVolume) = txtQuantity.Text
        lstrValues(OFSParameters.BackOfficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        lstrValues(OFSParameters.BuySellIndicator) = Constants.General.BUY_VALUE
        ' Symbols shorter than two characters make Substring throw.
        lstrValues(OFSParameters.AlphaChar) = mobjZALVITROSecurity.Symbol.Substring(0, 2)
        lstrValues(OFSParameters.VolumeRemaining) = txtQuantity.Text
        lstrValues(OFSParameters.DisclosedVolumeRemaining) = ""
        lstrValues(OFSParameters.AdminUsId) = CStr(ctlBackOfficeIdControl.SubSelectedUserID)
        lstrValues(OFSParameters.BatchOrder) = ""
        lstrValues(OFSParameters.Instrument) = Constants.General.INSTRUMENT_TYPE_OFS
        lstrValues(OFSParameters.ProClientIndicator) = "1"
        lstrValues(OFSParameters.Category) = cboCategory.Text
        lstrValues(OFSParameters.CPCode) = txtCPCode.Text
        lstrValues(OFSParameters.CustodianCode) = txtCustodianCode.Text
        ' Category and client type carry the same category text.
        lstrValues(OFSParameters.ClientType) = cboCategory.Text
        lstrValues(OFSParameters.GoodTill) = Constants.General.EOSESS_VALUE
        ' Example: "100% UPFRONT" sends delivery Y with book type 2, "0%" sends N with 1.
        ' EditOrder maps book type 2 back to "100% UPFRONT".
        If cboMarginType.Text = "100% UPFRONT" Then
            lstrValues(OFSParameters.Delivery) = Constants.General.YESNO_Y
            lstrValues(OFSParameters.BookType) = "2"
        Else
            lstrValues(OFSParameters.Delivery) = Constants.General.YESNO_N
            lstrValues(OFSParameters.BookType) = "1"
        End If
        lstrValues(OFSParameters.CALevel) = CStr(GetCALevel())

        If mobjMode = 2 Then
            ' These values come from the order passed to EditOrder; LoginId is filled from its
            ' BackOfficeId.
            lstrValues(OFSParameters.TransactionCode) = mobjOFSOrderEntry.TransactionCode
            lstrValues(OFSParameters.OrderId) = mobjOFSOrderEntry.OrderId
            lstrValues(OFSParameters.OrderNumber) = mobjOFSOrderEntry.OrderNumber
            lstrValues(OFSParameters.RowState) = mobjOFSOrderEntry.RowState
            lstrValues(OFSParameters.Source) = mobjOFSOrderEntry.Source
            lstrValues(OFSParameters.UserId) = mobjOFSOrderEntry.UserId
            lstrValues(OFSParameters.LoginId) = mobjOFSOrderEntry.BackOfficeId
        Else
            lstrValues(OFSParameters.TransactionCode) = ""
            lstrValues(OFSParameters.OrderId) = ""
            lstrValues(OFSParameters.OrderNumber) = ""
            lstrValues(OFSParameters.RowState) = ""
            lstrValues(OFSParameters.Source) = ""
            lstrValues(OFSParameters.UserId) = ""
            lstrValues(OFSParameters.LoginId) = ""
        End If

        Return lstrValues

    End Function

    Private Sub frmOFS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F11 closes any open floating or depth order window, switches back to add mode and opens
        ' a fresh order panel. Escape only hides the panel.
        If e.KeyCode = Keys.F11 Then
            If gfrmFloatingOrder IsNot Nothing AndAlso gfrmFloatingOrder.Visible = True Then
                gfrmFloatingOrder.Close()
            End If

            If gfrmDeptOrderEntry IsNot Nothing AndAlso gfrmDeptOrderEntry.Visible = True Then
                gfrmDeptOrderEntry.Close()
            End If
            btnBuy.Text = "&Buy"
            ' Switching to mode 1 here means the panel never stays in modify mode once F11, a
            ' double-click or the OFS Buy button is used.
            mobjMode = CStr(1)

            pnlOrderEntryPanel.Visible = True
            pnlOrderEntryPanel.BringToFront()

            PopulateControls()

            txtPrice.Focus()

        ElseIf e.KeyCode = Keys.Escape Then
            pnlOrderEntryPanel.Visible = False
        End If

        ' These keys are marked handled so they do not reach other handlers or the focused
        ' control.
        If e.KeyCode = Keys.F1 OrElse _
           e.KeyCode = Keys.F11 OrElse _
           e.KeyCode = Keys.F2 OrElse _
           e.KeyCode = Keys.Add OrElse _
           e.KeyCode = Keys.Subtract _
            Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Puts the form in modify mode for an existing order: finds its security, selects and locks
    ''' its contract, and fills the panel from the order.
    ''' </summary>
    Public Sub EditOrder(ByRef pobjOrderEntry As OFSOrderEntry)
        Dim pstrToken As String = CStr(pobjOrderEntry.Token)

        btnBuy.Text = "&Modify"
        ' The margin type cannot be changed on a modification; PopulateControls re-enables it for
        ' new orders.
        cboMarginType.Enabled = False
        mobjOFSOrderEntry = pobjOrderEntry

        mobjMode = CStr(2)

        mobjZALVITROSecurity = CType(gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(pobjOrderEntry.Exchange)), pobjOrderEntry.Token, CInt(Constants.General.MKT_EQUITY_VALUE)), SecurityBase)
        If Not mobjZALVITROSecurity Is Nothing Then
            mobjNSESecurity = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, mobjZALVITROSecurity.ISIN, "")
        End If
        ' Selecting the contract runs OpenMarketWatch, which hides the panel, so the panel is
        ' shown only after this call.
        SelectTheContractWhichIsModifying()

        pnlOrderEntryPanel.Visible = True

        txtSymbol.Text = pobjOrderEntry.Symbol
        txtQuantity.Text = pobjOrderEntry.Volume
        ctlBackOfficeIdControl.SetTxtBackOfficeId = pobjOrderEntry.BackOfficeId.Trim
        ctlBackOfficeIdControl.Refresh()
        txtCPCode.Text = pobjOrderEntry.CPCode
        txtCustodianCode.Text = pobjOrderEntry.CustodianCode
        ' Setting the category text goes through the category handler, so the margin list is
        ' refilled before the margin type is set below.
        cboCategory.Text = GetCategory(pobjOrderEntry.CACode)
        ' Set after the category, because a category change resets the price and refills the
        ' margin type list.
        txtPrice.Text = pobjOrderEntry.Price
        If pobjOrderEntry.BookType = 2 Then
            cboMarginType.Text = "100% UPFRONT"
        Else
            cboMarginType.Text = "0%"
        End If

        Me.BringToFront()

        txtPrice.Focus()
    End Sub
    'for zalvitro scrip code there are more than one isin. so cannot search a contract with zalvitro scrip code
    'just iterating through the listview to find the contract in the listview which is being modified
    Private Sub SelectTheContractWhichIsModifying()
        ' Selects the contract row found for the order's token and disables the list, so another
        ' selection cannot replace the contract while the order is being modified.
        Dim lobjItem As ListViewItem
        If Not mobjZALVITROSecurity Is Nothing Then
            lobjItem = ctlInheritedList.FindItemWithText(CStr(mobjZALVITROSecurity.Token))
            If lobjItem IsNot Nothing Then
                lobjItem.Selected = True
                lobjItem.Focused = True
                ' Disabling comes after selecting: the selection may hide the panel, and in mode 2
                ' that would re-enable the list through pnlOrderEntryPanel_VisibleChanged.
                ctlInheritedList.Enabled = False
            End If
        End If
    End Sub

    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtSymbol.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' Opens the floating order window for the market-watch leg under the cursor, prefilled as a
    ''' buy of one unit at that leg's buy price.
    ''' </summary>
    Private Sub cmsBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsBuy.Click
        pnlOrderEntryPanel.Visible = False

        Dim idxBC As Short
        Dim CashOrderInfo As OrderEntry.CashOrderInfo
        Dim larrCashOrderInfo As ArrayList
        Dim lstrKey, lstrExchangeId As String
        Dim larrKeys() As String
        Dim lstrIndex As String = "0"

        larrCashOrderInfo = New ArrayList

        Try
            larrKeys = mobjMarketWatchHelper.getCurrentKeys()
            lstrKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()

            Dim lstrSegmentId, lstrPrice, lstrToken As String
            ' The leg key has the form "token^exchange^segment".
            lstrToken = lstrKey.Split(CChar("^"))(0)
            lstrExchangeId = lstrKey.Split(CChar("^"))(1)
            lstrSegmentId = lstrKey.Split(CChar("^"))(2)

            ' With two legs, the key's position among the watch keys gives the leg index used for
            ' the column name. A single-leg watch always uses index 0.
            If (larrKeys.Length = 2) Then
                If larrKeys(0) = lstrKey Then
                    lstrIndex = "0"
                ElseIf larrKeys(1) = lstrKey Then
                    lstrIndex = "1"
                End If
            Else
                lstrIndex = "0"
            End If

            ' Named legs prefix their columns as "<leg>.<buy price column>". An unfound column
            ' (-1) falls back to column 0.
            If System.Convert.ToString(mobjMarketWatchHelper.LegNames(CInt(lstrIndex))).Trim <> "" Then
                idxBC = CShort(mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(mobjMarketWatchHelper.LegNames(CInt(lstrIndex)) & "." & gstrBuyPriceColNm))
            Else
                idxBC = CShort(mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(gstrBuyPriceColNm))
            End If

            If idxBC = "-1" Then
                idxBC = CShort(0)
            End If

            ' The price is read from grid row 0, where both legs sit. Until a quote arrives the
            ' cell is blank and "0.00" is used.
            lstrPrice = ctlMarketWatchControl.GetCellData(0, CInt(idxBC))
            If String.IsNullOrWhiteSpace(lstrPrice) Then 'Value has not come 
                lstrPrice = "0.00"
            End If

            CashOrderInfo = New OrderEntry.CashOrderInfo
            CashOrderInfo.BuySellIndicator = Constants.General.BUY_VALUE
            CashOrderInfo.Exchange = lstrExchangeId
            CashOrderInfo.Market = Constants.General.MKT_EQUITY_VALUE
            CashOrderInfo.Token = CType(lstrToken, Long)
            CashOrderInfo.Price = lstrPrice
            CashOrderInfo.Volume = CStr(1)
            CashOrderInfo.SecurityInfo = CType(gobjUtilityScript.GetScript(CInt(lstrExchangeId), CType(lstrToken, Long), CInt(lstrSegmentId)), SecurityBase)
            CashOrderInfo.Symbol = CashOrderInfo.SecurityInfo.Symbol
            CashOrderInfo.Series = CashOrderInfo.SecurityInfo.Series

            larrCashOrderInfo.Add(CashOrderInfo)
            ' The floating window is created and owned by this form only once; later calls add the
            ' order to the existing window.
            If gfrmFloatingOrder Is Nothing Then
                gfrmFloatingOrder = New frmFloatingOrder()
                gfrmFloatingOrder.SuspendLayout()
                AddOwnedForm(gfrmFloatingOrder)
                gfrmFloatingOrder.SetFormDetails()
                gfrmFloatingOrder.Show()
                gfrmFloatingOrder.Addorder(larrCashOrderInfo)
            Else
                gfrmFloatingOrder.SuspendLayout()
                gfrmFloatingOrder.Addorder(larrCashOrderInfo)
                gfrmFloatingOrder.ResumeLayout()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Re-enable the contract list once the order entry panel is hidden after a modification
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pnlOrderEntryPanel_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlOrderEntryPanel.VisibleChanged

        ' In mode 2 only, hiding the panel by any route re-enables the contract list that
        ' SelectTheContractWhichIsModifying disabled.
        If pnlOrderEntryPanel.Visible = False AndAlso mobjMode = 2 Then
            ctlInheritedList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every category change: refills the margin choices, then sets the price for the new
    ''' category. Errors are logged, not shown.
    ''' </summary>
    Private Sub FillMargineTypeOnCategory(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FillMarginType()
            FillPriceOnCategoryChange()
        Catch ex As Exception
            Logger.WriteLog("Error While ChangeCategory and FillMargine : " & ex.Message)
        End Try

    End Sub

    Private Sub FillPriceOnCategoryChange()
        txtPrice.Enabled = True

        ' RIC takes the selected contract's FLOORPRICE and locks the price box. Other categories
        ' reset the price to "0.00", and the box stays editable.
        If cboCategory.SelectedItem IsNot Nothing AndAlso cboCategory.SelectedItem = "RIC" Then
            Dim lintFloorPriceIndex = ctlInheritedList.GetColumnIndex("FLOORPRICE")
            ' No selected contract makes SelectedItems(0) throw; FillMargineTypeOnCategory logs
            ' it.
            Dim lstrFloorPrice As String = ctlInheritedList.SelectedItems(0).SubItems(lintFloorPriceIndex).Text

            If Not String.IsNullOrEmpty(lstrFloorPrice) Then
                txtPrice.Text = lstrFloorPrice.Trim
                txtPrice.Enabled = False
            End If
        Else
            txtPrice.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the order value on every edit of price or quantity. Example: 101.5 × 200 gives
    ''' "20300.00"; a value below 1 such as 0.5 shows as ".50" under the "#.00" format.
    ''' </summary>
    Private Sub CalculateValue(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged, txtQuantity.TextChanged
        Try
            If (Not String.IsNullOrEmpty(txtQuantity.Text.Trim)) AndAlso (Not String.IsNullOrEmpty(txtPrice.Text.Trim)) Then
                ' Partly typed text that does not parse throws, and only the log records it, so
                ' the value keeps its previous text.
                Dim ldblVal As Double = Double.Parse(txtPrice.Text.Trim) * Int32.Parse(txtQuantity.Text.Trim)
                txtValue.Text = ldblVal.ToString("#.00")
            Else
                txtValue.Text = "0.00"
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While CalculateValue : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' the row and col indexes are not proper here so cosndering a particular row and column for getting the key
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="col"></param>
    ''' <remarks></remarks>
    Private Sub ctlMarketWatchControl_GridItemClicked(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemClicked
        ' Records the clicked leg in the shared selection globals: equity legs fill the CM symbol,
        ' series, token and key; other segments fill the FNO contract details.
        Dim lobjScript As SecurityBase
        Dim lobjContractBase As ContractBase
        Dim lstrExchangeId, lstrMarketId, lstrFirstLegsKey, lstrToken As String
        ' When the watch has named legs, the search column follows the leg of the clicked column,
        ' so typing searches that leg's symbol.
        If Not System.Convert.ToString(mobjMarketWatchHelper.LegNames(0)).Trim = "" Then
            Dim lstrText = ctlMarketWatchControl.CurColName
            If lstrText.IndexOf(".") >= 0 Then
                Dim lstrLegName = lstrText.Substring(0, lstrText.IndexOf(".")).Trim
                ctlMarketWatchControl.SearchColumn = lstrLegName & "." & gstrSymbolColNm
            Else
                ctlMarketWatchControl.SearchColumn = gstrSymbolColNm
            End If
        End If
        ' A Nothing or "-1" key means no leg is selected, and the globals keep their previous
        ' values.
        If mobjMarketWatchHelper.getCurrentlySelectedLegsKey() Is Nothing OrElse _
           mobjMarketWatchHelper.getCurrentlySelectedLegsKey() = "-1" Then
            Exit Sub
        End If
        'get the currently selected leg's key 
        lstrFirstLegsKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
        If lstrFirstLegsKey IsNot Nothing AndAlso lstrFirstLegsKey.Trim.Length > 0 Then
            lstrExchangeId = frmMultiLegMW.GetExchangeIdFromSelectedLegKey(lstrFirstLegsKey)
            lstrMarketId = frmMultiLegMW.GetMarketIdFromSelectedLegKey(lstrFirstLegsKey)
            lstrToken = frmMultiLegMW.GetTokenFromSelectedLegKey(lstrFirstLegsKey)
            gintCurrentSegment = CInt(lstrMarketId)

            Select Case gintCurrentSegment
                Case Constants.General.MKT_EQUITY_VALUE

                    gstrCMKey = frmMultiLegMW.ConvertKeyFormat(lstrFirstLegsKey)
                    glngCMToken = CLng(lstrToken)
                    gstrCMExchange = gobjUtilityEMS.GetExchangeString(lstrExchangeId)

                    lobjScript = CType(gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), glngCMToken, gintCurrentSegment), SecurityBase)
                    If lobjScript IsNot Nothing Then
                        gstrCMSymbol = lobjScript.Symbol
                        gstrCMSeries = lobjScript.Series
                    Else
                        gstrCMSymbol = ""
                        gstrCMSeries = ""
                    End If
                Case Else
                    glngFNOToken = CLng(lstrToken)
                    gstrFNOExchange = gobjUtilityEMS.GetExchangeString(lstrExchangeId)
                    lobjContractBase = CType(gobjUtilityScript.GetScript(Integer.Parse(lstrExchangeId), glngFNOToken, gintCurrentSegment), ContractBase)

                    If lobjContractBase IsNot Nothing Then
                        gstrFNOInstrumentName = lobjContractBase.InstrumentName
                        gstrFNOSymbol = lobjContractBase.Symbol
                        gstrFNOExpiryDate = lobjContractBase.DisplayExpiryDate
                        gstrFNOStrikePrice = CStr(lobjContractBase.StrikePrice)

                        ' Stock futures have no strike or option type, so both are cleared instead
                        ' of copying the contract's values.
                        If gstrFNOInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then
                            gstrFNOStrikePrice = ""
                            gstrFNOOptionType = ""
                        Else
                            gstrFNOOptionType = lobjContractBase.OptionType
                        End If

                    Else
                        gstrFNOInstrumentName = ""
                        gstrFNOSymbol = ""
                        gstrFNOExpiryDate = ""
                        gstrFNOStrikePrice = ""
                        gstrFNOStrikePrice = ""
                        gstrFNOOptionType = ""
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Same as pressing F11: opens the order panel in add mode for the current contract.
    ''' </summary>
    Private Sub btnOFSBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOFSBuy.Click
        frmOFS_KeyDown(sender, New KeyEventArgs(Keys.F11))
    End Sub
End Class
