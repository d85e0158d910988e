' Builds a grid of bulk orders, either from a CSV file whose commas become '|' separators or from
' each order that the embedded buy/sell control raises, and then sends them by one of two routes.
' btnUploadOrder_Click cuts the rows to the configured batch limit in CheckValidOrders and posts
' them over HTTP. UploadResponse then writes the server reply beside the loaded file with an
' "_acr" or "_err" suffix. ReleaseToExch_Click instead pushes rows in batches down the interactive
' socket. Rows beyond mintMaxOrders are parked in lstOrdersNotConsidered, where they can be saved
' to a file or imported back into the grid. The exchange and market combos, mstrKey and the
' buy/sell fields together decide which order template the control shows.
Imports System.Text
Imports System.IO
Imports System.Web
Imports Infrastructure
Imports OrderEntry
Imports FasTradeListview

Public Class frmUploadBulkOrders : Inherits GUI.cmpForm

    ''' <summary>
    ''' Column count for the grid's header message; it must agree with the 24 captions, types,
    ''' widths and positions below. AddOrder writes the same text as a literal rather than through
    ''' this constant.
    ''' </summary>
    Private Const TOTAL_COLUMNS As String = "24~"
    ''' <summary>
    ''' Row-count part of the header message that AddOrder sends to the grid together with the first
    ''' row.
    ''' </summary>
    Private Const NO_OF_ROWS As String = "1|"
#Region "For Setting Listview Column"
    ''' <summary>
    ''' Pipe-separated column captions, closed by '~' so the next header block follows directly.
    ''' CellEditStarting, CellEditFinishing and AddOrder find columns by these exact captions
    ''' (Volume, Price, Trg Prc), so renaming one of those stops its editing from working.
    ''' </summary>
    Private Const COLUMNS_NM As String = "Exch|Mkt|B/S|Symbol|Series|Inst Name|Expiry Dt|Strike Prc|Opt Type|Volume|Price|Trg Prc|DQ|IOC|Retn Terms|ProClient|Client|Inst Client|CP Code|Ord Type|Product|GoodTill Dt|BlockDeal|UserRemarks~"
    ''' <summary>
    ''' Per-column type codes read by the grid, one entry per caption and in the same order.
    ''' </summary>
    Private Const COLUMNS_TYPE As String = "SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRNO|SLAO|SRNO|SRNO|SRNO|SRNO|SRNO|SRAO|SLAO|SLAO|SRAO|SLAO|SRAO|SLAO|SLAO|SLAO|SLAO|SLAO~"
    ''' <summary>
    ''' Per-column widths, one entry per caption and in the same order.
    ''' </summary>
    Private Const COLUMNS_WIDTH As String = "60|60|40|80|40|80|80|80|80|50|50|50|50|50|80|80|80|80|80|80|80|80|80|80~"
    ''' <summary>
    ''' Display positions 1 to 24, keeping the columns in caption order.
    ''' </summary>
    Private Const COLUMNS_POS As String = "1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24~"
#End Region

    ''' <summary>
    ''' Exchange and market ids of the current combo selection, refreshed in
    ''' cboMarket_SelectedIndexChanged. DisplayOrderControl picks its blank order template from the
    ''' market id.
    ''' </summary>
    Private mstrSelExchId As String
    Private mstrSelMktId As String
    ''' <summary>
    ''' Side in the form the order control takes ("1" buy, "2" sell). The key handler changes it
    ''' together with mstrBuySellValue so the two stay paired.
    ''' </summary>
    Private mstrBuySellIndicator As String = "1"
    ''' <summary>
    ''' Side letter written into grid rows. DisplayorderValues resets it from the values that the
    ''' control raises.
    ''' </summary>
    Private mstrBuySellValue As String = "B"
    ''' <summary>
    ''' Script key built in DisplayorderValues as value(0)^exchange id^market id.
    ''' DisplayOrderControl uses it to reload the last script, and a change to a different market
    ''' clears it.
    ''' </summary>
    Private mstrKey As String
    ''' <summary>
    ''' Reused row builder. Its Length is set to 0 at the start and at the end of DisplayorderValues
    ''' so no text carries over from one order to the next.
    ''' </summary>
    Private mstrOrderValues As New StringBuilder()
    ''' <summary>
    ''' Set only at the end of form load. Until then, the market-watch path and the blank-template
    ''' path of DisplayOrderControl return early.
    ''' </summary>
    Private mblnShowOrdCtl As Boolean = False
    ''' <summary>
    ''' Batch limit read from the MaxBatchOrders setting. It stays at 0 if that setting cannot be
    ''' read.
    ''' </summary>
    Private mintMaxOrders As Integer
    ''' <summary>
    ''' True while btnSelectAll offers "Select All". Several handlers reset it after changing the
    ''' grid so the button caption matches the state.
    ''' </summary>
    Private mbSelectAll As Boolean = True
    ''' <summary>
    ''' Mode and FileData name slots 0 and 1, the same two slots that btnUploadOrder_Click fills
    ''' with the mode and the file data.
    ''' </summary>
    Enum Position
        Mode = 0
        FileData = 1
        SIZE = 2
    End Enum
    ''' <summary>
    ''' Script list last passed in from market watch. The key handler reuses it, and AddOrder and
    ''' form closing clear it.
    ''' </summary>
    Private mobjScriptInfoHash As ArrayList
    ''' <summary>
    ''' Set once a row containing '~' is refused, so the warning shows only once. It is reset at
    ''' each file load and at each order raised by the control.
    ''' </summary>
    Public bIsInvalid As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private Sub btnClearLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLoadFile.Click
        ' Confirming clears every grid row and the note, then reopens the file dialog through
        ' btnLoadFile.
        If MessageBox_Show(Me, "Are you sure you want to Clear the Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Me.LvwOrdDetails.ClearObjects()
            lblNote.Text = ""
            Me.btnLoadFile.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Rows from the file are appended to any rows already in the grid; only btnClearLoadFile
    ''' empties the grid first.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        Dim intNoOfOrdersInTxtFile As Integer = 0
        ofdBulkOrder.Filter = "Comma Seperated file (*.csv)|*.csv|All files (*.*)|"
        If ofdBulkOrder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Me.lblFile.Text = ofdBulkOrder.FileName
                Dim intcntrec As Integer = 0
                If ofdBulkOrder.FileName.Trim.Length > 0 Then
                    Me.Cursor = Cursors.WaitCursor
                    lstOrdersNotConsidered.Items.Clear()
                    bIsInvalid = False
                    Dim objstream As New StreamReader(ofdBulkOrder.FileName)
                    Dim strData As String = objstream.ReadToEnd
                    ' Every comma becomes '|', the separator that AddOrder and the grid split on.
                    ' For example, "NSE,CM,B" becomes "NSE|CM|B".
                    strData = strData.Replace(",", "|")
                    ' Lines are split on CRLF, a bare line feed or a bare carriage return.
                    Dim strlines() As String = strData.Trim.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
                    Dim iRowCnt As Integer
                    For iRowCnt = 0 To strlines.Length - 1
                        ' Blank lines are skipped and not counted. Every other line counts toward
                        ' the total in the note, even when AddOrder refuses it or parks it as
                        ' unconsidered.
                        If Not String.IsNullOrEmpty(strlines(iRowCnt).Trim) Then
                            AddOrder(strlines(iRowCnt), String.Empty, False)
                            intNoOfOrdersInTxtFile += 1
                        End If
                    Next
                    objstream.Close()
                End If
                lblNote.Text = "ORDERS LOADED FROM FILE : " & intNoOfOrdersInTxtFile
            Catch ex As Exception
                Logger.WriteLog("Error while loading bulk order file " & ex.Message)
                MessageBox_Show(Me, "Error while loading file. " & ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End Try
            Me.Cursor = Cursors.Default
            ' The grid content has changed, so the select toggle goes back to its Select All
            ' state.
            If mbSelectAll = False Then
                btnSelectAll.Text = "Select All"
                mbSelectAll = True
            End If
        End If
    End Sub

    Private Sub btnUploadOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadOrder.Click
        Try
            ' An empty grid only warns here; the count check below still keeps anything from being
            ' sent.
            If (Me.LvwOrdDetails.GetItemCount = 0) Then
                MessageBox_Show(Me, "No Orders in List View to Upload.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If

            Dim strParameter(4) As String
            Dim strStream(4) As String
            If (Me.LvwOrdDetails.GetItemCount > 0) Then
                ' At least one row must be ticked before anything is sent.
                Dim cnt As IList = Me.LvwOrdDetails.CheckedObjects
                If cnt.Count = 0 Then
                    MessageBox_Show(Me, "Tick(Check) atleast one order to Upload.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Me.lblNote.Text = ""
                ' The button stays disabled until UploadResponse runs or the call throws.
                Me.btnUploadOrder.Enabled = False
                Me.Cursor = Cursors.WaitCursor
                ' Slot 0 carries the mode name and its value. Slot 1 carries the file data: the
                ' grid records, cut to the first mintMaxOrders by CheckValidOrders.
                strParameter(0) = Constants.OrderConstants.PARAMBULKORDERMODE
                strParameter(1) = Constants.OrderConstants.PARAMBULKORDERFILEDATA
                strStream(0) = Constants.OrderConstants.PARAMBULKORDERMODEUPLOAD
                Dim strAllRecordCommaSepratedSring As String = Me.LvwOrdDetails.GetAllRecordCommaSepratedSring()
                strStream(1) = CheckValidOrders(strAllRecordCommaSepratedSring)
                ' UploadResponse receives the server reply through this delegate.
                Dim objResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf UploadResponse)
                GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, strParameter, strStream, False, objResponse, False, "")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while uploading bulk orders " & ex.Message)
            Me.btnUploadOrder.Enabled = True
            MessageBox_Show(Me, "Error while uploading orders. " & ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End Try
        If mbSelectAll = False Then
            btnSelectAll.Text = "Select All"
            mbSelectAll = True
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Empties the grid; it runs after a successful upload and after a complete release to the
    ''' exchange.
    ''' </summary>
    Private Sub RemoveUploadOrder()
        'please do not comment function
        Me.LvwOrdDetails.ClearObjects()
    End Sub

    ''' <summary>
    ''' Handles the upload reply. The first character of the trimmed reply, compared with
    ''' SUCCESS_FLAG, decides success. Either way the reply is written through SaveDataToTextFile,
    ''' and its return value, the text between the first '|' and the first '~', goes into the
    ''' message. Only success clears the grid.
    ''' </summary>
    Private Sub UploadResponse(ByVal pstrResponse As String)
        Dim strFileName As String
        If Me.InvokeRequired Then
            ' The reply can arrive on a worker thread, so the handler is rerun on the UI thread.
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf UploadResponse), pstrResponse)
            Exit Sub
        End If
        Try
            ' An empty reply makes Substring throw. The empty catch swallows that, and the button
            ' is still re-enabled below.
            Select Case pstrResponse.Trim.Substring(0, 1)
                Case Constants.General.SUCCESS_FLAG
                    Dim strData As String = pstrResponse
                    strFileName = SaveDataToTextFile(strData, "_acr")
                    RemoveUploadOrder()
                    ' The returned text includes the closing '~' when the reply has one, so it is
                    ' removed before display.
                    MessageBox_Show(Me, "Bulk Order Upload " & strFileName.Replace("~", ""), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Case Else
                    Dim strData As String = pstrResponse
                    strFileName = Me.SaveDataToTextFile(strData, "_err")
                    MessageBox_Show(Me, "Bulk Order Upload " & strFileName.Replace("~", ""), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End Select

        Catch ex As Exception
        End Try

        Me.btnUploadOrder.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes each '~'-ended record that follows the first four '|'-separated header fields to a
    ''' file beside the loaded one, each record keeping its '~' and followed by CRLF. For example,
    ''' "M|D|N|S|r1~r2~" starts after index 7, writes "r1~" and then "r2~", and stops when the
    ''' remaining text is empty. It returns that remaining text, or the exception message if nothing
    ''' had been captured.
    ''' </summary>
    Public Function SaveDataToTextFileForBatch(ByRef pstrData As String, ByVal pstrFileNameAddition As String) As String
        Dim str2Return As String = Nothing
        Dim iStartIndex As Integer = 0
        Dim iEndIndex, iLineEndIndex, iSlashIndex As Integer
        Dim strinput As String
        Dim strDirectory As String = ""
        Dim objOutFile As StreamWriter = Nothing
        Try
            iStartIndex = pstrData.IndexOf("|") ' Start after mode
            iStartIndex = pstrData.IndexOf("|", iStartIndex + 1) ' Start after file data
            iStartIndex = pstrData.IndexOf("|", iStartIndex + 1) ' Start after file name data
            iStartIndex = pstrData.IndexOf("|", iStartIndex + 1) ' Start after file size data

            iEndIndex = pstrData.Length - 1

            Dim strFileName As String
            Do While iEndIndex > 0
                If iEndIndex = -1 Then
                    iEndIndex = pstrData.Length - 1
                End If
                ' The unread remainder. Once it is blank, every record has been written.
                str2Return = pstrData.Substring(iStartIndex + 1, iEndIndex - iStartIndex)
                If str2Return.Trim = "" Then
                    Exit Do
                End If
                ' Searching from iStartIndex + 2 steps past the '~' that ended the previous
                ' record.
                iLineEndIndex = pstrData.IndexOf("~", iStartIndex + 2)
                If iLineEndIndex = -1 Then
                    Exit Do
                Else
                    ' Record text, including its closing '~'.
                    strinput = pstrData.Substring(iStartIndex + 1, iLineEndIndex - iStartIndex)
                    If (String.IsNullOrEmpty(Me.lblFile.Text)) Then
                        strFileName = "BulkUpload.csv"
                    Else
                        ' The file name keeps its leading backslash, so directory plus name
                        ' rebuilds a full path. For example, "C:\x\o.csv" splits into "C:\x" and
                        ' "\o.csv".
                        iSlashIndex = Me.lblFile.Text.LastIndexOf("\")
                        strDirectory = Me.lblFile.Text.Substring(0, iSlashIndex)
                        strFileName = Me.lblFile.Text.Substring(iSlashIndex, Me.lblFile.Text.Length - iSlashIndex)
                    End If
                    ' The suffix goes before the last dot, so "\o.csv" with "_acr" becomes
                    ' "\o_acr.csv". A name without a dot gets the suffix at the end.
                    If strFileName.LastIndexOf(".") > 0 Then
                        strFileName = strFileName.Insert(strFileName.LastIndexOf("."), pstrFileNameAddition)
                    Else
                        strFileName += pstrFileNameAddition
                    End If
                    ' The writer is opened once, at the first record, so later records go into the
                    ' same file.
                    If objOutFile Is Nothing Then
                        objOutFile = New StreamWriter(strDirectory & strFileName)
                    End If
                    strinput += Chr(13) & Chr(10)
                    objOutFile.Write(strinput)
                    iStartIndex = iLineEndIndex
                End If
            Loop
            objOutFile.Flush()
            objOutFile.Close()
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
            If str2Return Is Nothing Then
                str2Return = ex.Message
            End If
        Finally
            ' The writer is closed even when writing fails partway.
            If objOutFile IsNot Nothing Then objOutFile.Close()
        End Try
        Return str2Return
    End Function

    ''' <summary>
    ''' Splits a reply of the form mode|message~content: it returns the message part and writes the
    ''' content to a file beside the loaded one. For example, "X|done~a~b" returns "done~" (five
    ''' characters from index 2, so the '~' is included) and writes "a~b". Without a '~', the
    ''' returned part runs to the end of the reply.
    ''' </summary>
    Public Function SaveDataToTextFile(ByRef pstrData As String, ByVal pstrFileNameAddition As String) As String
        Dim str2Return As String = Nothing
        Dim iStartIndex As Integer
        Dim iEndIndex As Integer
        Dim strinput As String
        Dim strDirectory As String
        Dim objOutFile As StreamWriter
        Try
            iStartIndex = pstrData.IndexOf("|") ' Start after mode
            iEndIndex = pstrData.IndexOf("~")
            If iEndIndex = -1 Then
                iEndIndex = pstrData.Length - 1
            End If
            str2Return = pstrData.Substring(iStartIndex + 1, iEndIndex - iStartIndex)

            ' The content is everything after the first '~'. With no '~', IndexOf gives -1, so the
            ' content is the whole reply.
            iStartIndex = pstrData.IndexOf("~")
            iEndIndex = pstrData.Length - 1
            strinput = pstrData.Substring(iStartIndex + 1, iEndIndex - iStartIndex)
            Dim strFileName As String
            ' With no file loaded, the directory stays Nothing, which & treats as an empty string.
            ' The file then lands in the working directory, for example as BulkUpload_acr.csv.
            If (String.IsNullOrEmpty(Me.lblFile.Text)) Then
                strFileName = "BulkUpload.csv"
            Else
                iEndIndex = Me.lblFile.Text.LastIndexOf("\")
                strDirectory = Me.lblFile.Text.Substring(0, iEndIndex)
                strFileName = Me.lblFile.Text.Substring(iEndIndex, Me.lblFile.Text.Length - iEndIndex)
            End If
            If strFileName.LastIndexOf(".") > 0 Then
                strFileName = strFileName.Insert(strFileName.LastIndexOf("."), pstrFileNameAddition)
            Else
                strFileName += pstrFileNameAddition
            End If
            ' Creating the writer this way overwrites any earlier reply file with the same name.
            objOutFile = New StreamWriter(strDirectory & strFileName)
            objOutFile.Write(strinput)
            objOutFile.Flush()
            objOutFile.Close()
        Catch ex As Exception
            ' A failure after the message was parsed still returns the message, even if the file
            ' was not written.
            Logger.WriteLog(ex.Message)
            If str2Return Is Nothing Then
                str2Return = ex.Message
            End If
        End Try
        Return str2Return
    End Function

    ''' <summary>
    ''' Splits the grid records on carriage returns and keeps the first mintMaxOrders, each trimmed
    ''' (which drops a trailing line feed) and ended with CRLF. The rest go to
    ''' lstOrdersNotConsidered and enable grpFailed. For example, a limit of 3 and five records give
    ''' three kept lines and "FAILED COUNT : -  2" in the group caption.
    ''' </summary>
    Private Function CheckValidOrders(ByVal pstrRecords As String) As String
        Dim strArrRecord() As String
        Dim sbVf As New StringBuilder
        Dim intCnt As Integer
        Dim intfailcnt As Integer
        Dim strData As String = pstrRecords.Trim()
        Dim chSeparator(0) As Char
        chSeparator(0) = Chr(13)
        strArrRecord = strData.Split(chSeparator)
        Me.grpFailed.Enabled = False
        Dim i As Integer = 0
        ' i and intCnt always advance together, so intCnt is the index of the current record.
        Do While i <= strArrRecord.Length - 1
            If (intCnt < mintMaxOrders) Then
                sbVf.Append(strArrRecord(intCnt).Trim)
                sbVf.Append(ControlChars.CrLf)
            Else
                If (Not Me.grpFailed.Enabled) Then
                    Me.grpFailed.Enabled = True
                End If
                intfailcnt += 1
                Me.lstOrdersNotConsidered.Items.Add(strArrRecord(intCnt).Trim)
            End If
            intCnt += 1
            i = i + 1
        Loop
        If intfailcnt > 0 Then
            Me.grpFailed.Text = "FAILED COUNT : -  " & intfailcnt & " " & vbNewLine & " UnConsidered Orders as they exceed the MAX BATCH ORDER LIMIT of " & mintMaxOrders
        Else
            Me.grpFailed.Text = ""
        End If
        Return sbVf.ToString
    End Function

    ''' <summary>
    ''' Fills the combos, reads the batch limit and hooks the control's OnOrderAdded event to
    ''' DisplayorderValues. Only after this can DisplayOrderControl build blank templates.
    ''' </summary>
    Private Sub frmUploadBulkOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim appReader As New System.Configuration.AppSettingsReader()
            gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
            gobjUtilityEMS.FillMarketCombo(cboMarket, False)
            gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
            Me.Width = Me.Width + 100
            Try
                ' A missing or non-numeric setting is only logged, and the limit stays at 0.
                mintMaxOrders = appReader.GetValue("MaxBatchOrders", GetType(System.Int32))
            Catch ex As Exception
                Logger.WriteLog("Error while Fetching MaxBatchOrders from ConfigFile" & ex.Message)
            End Try
            lblNote.Text = "NOTE:- YOU CAN UPLOAD A MAX OF " & mintMaxOrders & " ORDERS AT A TIME." & ControlChars.CrLf & _
                              "           ORDERS EXCEEDING THE MAX LIMIT WILL NOT BE TAKEN INTO CONSIDERATION."
            AddHandler ctlBuySellControl.OnOrderAdded, AddressOf Me.DisplayorderValues
            mblnShowOrdCtl = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' F1 or numpad plus switches to buy, and F2 or numpad minus switches to sell; either one
    ''' reopens the order control with the last market-watch script list. Escape closes the form.
    ''' The integer flags act as booleans in the If tests.
    ''' </summary>
    Private Sub frmUploadBulkOrders_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim intRetVal As Integer
        If e.KeyCode = Keys.F1 OrElse e.KeyCode = Keys.Add Then
            intRetVal = 1
        Else
            intRetVal = 0
        End If
        If intRetVal Then
            mstrBuySellIndicator = "1"
            mstrBuySellValue = "B"
            ' mobjScriptInfoHash is Nothing after any AddOrder, in which case this falls through
            ' to the key path or the blank-template path of DisplayOrderControl.
            DisplayOrderControl(False, mobjScriptInfoHash)
            e.Handled = True
        Else

            Dim intRetVal2 As Integer
            If (e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.Subtract) Then
                intRetVal2 = 1
            Else
                intRetVal2 = 0
            End If


            If intRetVal2 Then
                mstrBuySellIndicator = "2"
                mstrBuySellValue = "S"
                DisplayOrderControl(False, mobjScriptInfoHash)
                e.Handled = True

            Else

                If e.KeyCode = Keys.Escape Then
                    Me.Close()

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Turns the value array raised by the order control into one pipe-separated grid row and
    ''' appends it through AddOrder. Equity and EGR markets read different array positions from all
    ''' other markets; the comments on the Append lines give the column order. An index outside the
    ''' array or a failed conversion is logged, and no row is added.
    ''' </summary>
    Private Sub DisplayorderValues(ByVal pstrValues() As String)
        Dim strExpiryDate As String
        Dim strMCXStr As String
        Try
            bIsInvalid = False
            mstrOrderValues.Length = 0
            ' Key layout is value(0)^exchange id^market id, the layout that setExchangeMarket and
            ' cboMarket_SelectedIndexChanged read.
            mstrKey = pstrValues(0).ToString & "^" & gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & gobjUtilityEMS.GetMarketId(cboMarket.Text)
            If mstrSelMktId = Constants.General.MKT_EQUITY_VALUE OrElse mstrSelMktId = Constants.General.MKT_EGR_VALUE Then
                ' Element 13 holds the side for equity: "1" means buy and anything else means
                ' sell.
                If pstrValues(13) = "1" Then
                    mstrBuySellValue = "B"
                Else
                    mstrBuySellValue = "S"
                End If
                'Exch |Mkt|B/S|Symbol|Series|Inst Name|Expiry Dt|Strike Prc|Opt Type|Volume|Price|Trg Prc|DQ|IOC|Retn Terms|ProClient|Client|Inst Client|CP Code|Ord Type|Product|GoodTill Dt|BlockDeal
                mstrOrderValues.Append(cboExchange.Text & "|" & cboMarket.Text & "|")
                mstrOrderValues.Append(mstrBuySellValue & "|" & pstrValues(5) & "|")  '4
                mstrOrderValues.Append(pstrValues(6) & "|" & "" & "|" & "" & "|" & "" & "|" & "" & "|")  '10
                mstrOrderValues.Append(pstrValues(7) & "|" & pstrValues(8) & "|")  '12
                mstrOrderValues.Append(pstrValues(9) & "|" & pstrValues(10) & "|")  '14
                mstrOrderValues.Append(pstrValues(26) & "|") 'User Remarks 
                ' Validity comes from element 25: 1 gives EOS, 2 gives DAY and -1 gives IOC. Any
                ' other value falls back on the exchange: for NSE, IOC when element 26 is "1" and
                ' DAY otherwise; for any other exchange, EOS.
                If CDbl(pstrValues(25)) = 1 Then
                    mstrOrderValues.Append("EOS" & "|")
                ElseIf CDbl(pstrValues(25)) = 2 Then
                    mstrOrderValues.Append("DAY" & "|")
                ElseIf CDbl(pstrValues(25)) = -1 Then
                    mstrOrderValues.Append("IOC" & "|") 'DQ IOC Validity when 0
                Else
                    If cboExchange.Text = Constants.General.EX_NSE Then
                        If pstrValues(26) = "1" Then
                            mstrOrderValues.Append("IOC" & "|") 'DQ IOC Validity when Disclosed 0
                        Else
                            mstrOrderValues.Append("DAY" & "|") 'DQ IOC Validity when Disclosed 0
                        End If
                    Else
                        mstrOrderValues.Append("EOS" & "|") 'DQ IOC Validity 
                    End If
                End If 'DQ IOC
                ' Only "1" (Client) and "2" (Pro) append the client columns; any other value
                ' appends nothing here.
                If pstrValues(22) = "1" Then
                    mstrOrderValues.Append("Client" & "|" & pstrValues(11) & "|")
                ElseIf pstrValues(22) = "2" Then
                    mstrOrderValues.Append("Pro" & "|" & pstrValues(11) & "|")
                End If
                mstrOrderValues.Append(pstrValues(24) & "|" & pstrValues(23) & "|")
                ' Order type "8" maps to the OCO constant; every other code goes through
                ' CashOrderEntry.GetBookTypeString.
                If pstrValues(31) = "8" Then
                    mstrOrderValues.Append(Constants.General.ORDER_TYPE_OCO & "|")
                Else
                    mstrOrderValues.Append(CashOrderEntry.GetBookTypeString(pstrValues(31)) & "|")
                End If

                ' Product: "N", in either case, gives INTRADAY and anything else gives CNC.
                If (UCase(pstrValues(12)) = "N") Then
                    mstrOrderValues.Append("INTRADAY")
                Else
                    mstrOrderValues.Append("CNC")
                End If
                mstrOrderValues.Append("|")
                mstrOrderValues.Append("|" & pstrValues(35)) 'goodtill date
                mstrOrderValues.Append("|" & pstrValues(36))
                ' Equity rows end with the APPENDED marker after the good-till fields.
                mstrOrderValues.Append("|APPENDED")
                AddOrder(mstrOrderValues.ToString, cboExchange.Text, True)
            Else
                ' Element 14 holds the side for non-equity markets, with the same rule that "1"
                ' means buy.
                If pstrValues(14) = "1" Then
                    mstrBuySellValue = "B"
                Else
                    mstrBuySellValue = "S"
                End If
                'Exch |Mkt|B/S|Symbol|Instrument Name|Expiry Dt|Strike Prc|Opt Type|Volume|Price|Trg Prc|DQ|IOC|Retn Terms|ProClient|Client|Inst Client|CP Code|Ord Type|Product|GoodTill Dt
                mstrOrderValues.Append(cboExchange.Text & "|" & cboMarket.Text & "|")
                mstrOrderValues.Append(mstrBuySellValue & "|" & pstrValues(5) & "||")
                mstrOrderValues.Append(pstrValues(4) & "|" & pstrValues(6) & "|")
                ' Option strikes arrive scaled. Currency values are divided by 10000 and others by
                ' 100, so 1250000 becomes 125 in currency and 12500 becomes 125 elsewhere. A
                ' strike of "-1" counts as empty and is left alone, and CInt needs the value to
                ' fit in an Integer.
                If pstrValues(4).Contains("OPT") Then
                    If pstrValues(7).Replace("-1", "") <> "" Then
                        If mstrSelMktId = Constants.General.MKT_CURRENCY_VALUE Then
                            pstrValues(7) = CInt(pstrValues(7)) / 10000
                        Else
                            pstrValues(7) = CInt(pstrValues(7)) / 100
                        End If
                    End If
                End If
                ' For instruments containing SLBINS the strike is written as it is; for all others
                ' every "-1" in it is removed.
                If pstrValues(4).Contains("SLBINS") Then
                    mstrOrderValues.Append(pstrValues(7) & "|" & pstrValues(8) & "|")
                Else
                    mstrOrderValues.Append(pstrValues(7).Replace("-1", "") & "|" & pstrValues(8) & "|")
                End If

                mstrOrderValues.Append(pstrValues(9) & "|" & pstrValues(10) & "|")  '8
                mstrOrderValues.Append(pstrValues(11) & "|" & pstrValues(30) & "|")
                mstrOrderValues.Append(pstrValues(19) & "|" & pstrValues(18) & "|")
                mstrOrderValues.Append(pstrValues(20) & "|")
                mstrOrderValues.Append(pstrValues(17) & "|" & pstrValues(28) & "|")
                mstrOrderValues.Append(pstrValues(21) & "|" & pstrValues(27) & "|")
                ' Element 38 holds the product flag here: "N" gives INTRADAY and anything else
                ' gives CNC.
                If (UCase(pstrValues(38)) = "N") Then
                    mstrOrderValues.Append("INTRADAY")
                Else
                    mstrOrderValues.Append("CNC")
                End If
                ' Expiry column: NCDEX sends seconds since 1980-01-01 and MCX sends seconds since
                ' 1970-01-01, both shown as dd MMM yyyy; for example, 86400 on NCDEX gives 02 Jan
                ' 1980. A zero, negative or non-numeric value gives an empty date, and on MCX the
                ' value 1 is written as 1. Other exchanges pass element 12 through unchanged.
                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NCDEX_VALUE Then
                    strExpiryDate = ""
                    If Not String.IsNullOrEmpty(pstrValues(12)) AndAlso IsNumeric(pstrValues(12)) AndAlso CDbl(pstrValues(12)) > 0 Then
                        strExpiryDate = DateAdd(DateInterval.Second, Double.Parse(pstrValues(12)), Date.Parse("1980-01-01")).ToString("dd MMM yyyy")
                    End If
                    mstrOrderValues.Append("|" & strExpiryDate)
                ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE Then
                    strMCXStr = ""
                    If Not String.IsNullOrEmpty(pstrValues(12)) Then
                        If pstrValues(12) <> "-1" AndAlso IsNumeric(pstrValues(12)) AndAlso CDbl(pstrValues(12)) > 0 Then
                            If CDbl(pstrValues(12)) = 1 Then
                                strMCXStr = 1
                            Else
                                strMCXStr = DateAdd(DateInterval.Second, Double.Parse(pstrValues(12)), Date.Parse("1970-01-01")).ToString("dd MMM yyyy")
                            End If
                        End If
                    End If
                    mstrOrderValues.Append("|" & strMCXStr)
                Else
                    mstrOrderValues.Append("|" & pstrValues(12))
                End If
                mstrOrderValues.Append("|")
                mstrOrderValues.Append("|" & pstrValues(33))
                AddOrder(mstrOrderValues.ToString, cboExchange.Text, True)
            End If
            mstrOrderValues.Length = 0
        Catch ex As Exception
            Logger.WriteLog("Error while reading order values " & ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' A new exchange reloads the market combo and selects its first entry, which in turn runs
    ''' cboMarket_SelectedIndexChanged.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        Me.cboMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Refreshes the selected ids, drops mstrKey when its market id no longer matches, and then
    ''' rebuilds the order control for the current selection.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        mstrSelExchId = gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text)
        mstrSelMktId = gobjUtilityEMS.GetMarketId(cboMarket)
        If mstrKey IsNot Nothing AndAlso mstrSelMktId <> mstrKey.Split("^"c)(2) Then
            mstrKey = Nothing
        End If
        DisplayOrderControl(False)
    End Sub

    ''' <summary>
    ''' Selects the exchange and market from a key of the form x^exchange id^market id. A blank key
    ''' only moves the focus.
    ''' </summary>
    Public Sub setExchangeMarket(ByVal pstrKey As String)
        If pstrKey.Trim.Length > 0 Then
            Dim arrKey() As String = pstrKey.Split("^"c)
            Me.cboExchange.SelectedItem = gobjUtilityEMS.GetExchangeString(arrKey(1))
            Me.cboMarket.SelectedItem = gobjUtilityEMS.GetMarketString(arrKey(2))
        End If
        Me.cboExchange.Focus()
    End Sub

    ''' <summary>
    ''' Loads the order control by one of three routes. A market-watch call with scripts shows the
    ''' first script and remembers the list for the key handler; any other call with scripts shows
    ''' it without remembering it. With no scripts, the script under mstrKey is looked up and shown
    ''' with price 0; failing that, a blank template is built for the selected market. Each route
    ''' marks the order for bulk use and sets the current side.
    ''' </summary>
    Public Sub DisplayOrderControl(ByVal pblnIscalledFromMarketWatch As Boolean, Optional ByVal pobjScriptInfoHash As ArrayList = Nothing)

        Try
            Dim lobjNewOrderInfo, objorderinfo As OrderEntry.OrderInfo
            If pblnIscalledFromMarketWatch AndAlso Not (pobjScriptInfoHash Is Nothing) AndAlso pobjScriptInfoHash.Count > 0 Then
                ' Before form load finishes, this route does nothing.
                If mblnShowOrdCtl = False Then Exit Sub
                Me.ctlBuySellControl.ClearControls()
                OrderEntry.BuySellControl.SEGMENTVALUES = ""
                lobjNewOrderInfo = CType(pobjScriptInfoHash(0), OrderInfo)
                lobjNewOrderInfo.UsedForBulkOrders = True
                lobjNewOrderInfo.BuySellIndicator = mstrBuySellIndicator
                mobjScriptInfoHash = pobjScriptInfoHash
                Me.ctlBuySellControl.AddOrder(pobjScriptInfoHash)
            ElseIf (Not pobjScriptInfoHash Is Nothing) AndAlso pobjScriptInfoHash.Count > 0 Then
                Me.ctlBuySellControl.ClearControls()
                objorderinfo = CType(pobjScriptInfoHash(0), OrderInfo)
                objorderinfo.UsedForBulkOrders = True
                objorderinfo.BuySellIndicator = mstrBuySellIndicator
                Me.ctlBuySellControl.AddOrder(pobjScriptInfoHash)
            Else
                If Not (mstrKey Is Nothing) AndAlso mstrKey.Length > 0 Then
                    pobjScriptInfoHash = gfrmMDIMain.GetCurrentlySelectedScript(mstrKey, CInt(mstrBuySellIndicator), 0, False, "", False, False, False, False, False, False)
                End If
                If Not (pobjScriptInfoHash Is Nothing) AndAlso pobjScriptInfoHash.Count > 0 Then
                    Me.ctlBuySellControl.ClearControls()
                    Dim objorderinfo1 As OrderInfo
                    objorderinfo1 = CType(pobjScriptInfoHash(0), OrderInfo)
                    objorderinfo1.UsedForBulkOrders = True
                    objorderinfo1.BuySellIndicator = mstrBuySellIndicator
                    ' The reloaded script starts at price 0, so no earlier price carries over.
                    objorderinfo1.Price = CStr(0)
                    Me.ctlBuySellControl.AddOrder(pobjScriptInfoHash)
                Else
                    If mblnShowOrdCtl = False Then Exit Sub
                    Me.ctlBuySellControl.ClearControls()
                    OrderEntry.BuySellControl.SEGMENTVALUES = ""
                    ' Equity gets series EQ and price 0.00, EGR gets an empty series and 0.00, and
                    ' every other market gets a derivatives order with price 0.
                    If mstrSelMktId = Constants.General.MKT_EQUITY_VALUE Then
                        lobjNewOrderInfo = New CashOrderInfo
                        CType(lobjNewOrderInfo, CashOrderInfo).Series = "EQ"
                        lobjNewOrderInfo.Price = "0.00"
                    ElseIf mstrSelMktId = Constants.General.MKT_EGR_VALUE Then
                        lobjNewOrderInfo = New CashOrderInfo
                        CType(lobjNewOrderInfo, CashOrderInfo).Series = ""
                        lobjNewOrderInfo.Price = "0.00"
                    Else
                        lobjNewOrderInfo = New DerivativesOrderInfo
                        lobjNewOrderInfo.Price = CStr(0)
                    End If
                    lobjNewOrderInfo.UsedForBulkOrders = True
                    lobjNewOrderInfo.BuySellIndicator = mstrBuySellIndicator
                    lobjNewOrderInfo.Exchange = mstrSelExchId
                    lobjNewOrderInfo.Market = mstrSelMktId
                    Dim lobjScriptInfoHash1 As New ArrayList
                    lobjScriptInfoHash1.Add(lobjNewOrderInfo)
                    Me.ctlBuySellControl.AddOrder(lobjScriptInfoHash1)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While Displaying Order Control " & ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one pipe-separated row to the grid; IsCallSelectionChange is true only for orders
    ''' raised by the control. The first row also sends the header message that defines the 24
    ''' columns and turns on checkboxes, double-click editing and full-row selection. Later rows are
    ''' split on '|' and inserted while the grid holds fewer than mintMaxOrders rows; otherwise they
    ''' are kept in lstOrdersNotConsidered.
    ''' </summary>
    Private Sub AddOrder(ByVal pstrValues As String, ByVal pstrItemValue As String, ByVal IsCallSelectionChange As Boolean)
        Try
            If Me.LvwOrdDetails.Items.Count = 0 Then
                Dim indexOfSemicolon As Integer = -1
                ' '~' closes the header blocks in the grid message, so data containing it is
                ' refused; only '~' is tested here. Commas were already turned into '|' by the
                ' loader.
                indexOfSemicolon = pstrValues.IndexOf("~")
                If indexOfSemicolon >= 0 Then
                    If Not bIsInvalid Then MessageBox_Show(Me, "Use of characters ~ , |   is Invalid as part of data. Kindly do the changes and Upload again.", Me.Text, MessageBoxIcon.Exclamation)
                    bIsInvalid = True
                    Exit Sub
                Else
                    ' Header message: "0", an empty field, the row count, the column count, then
                    ' the captions, types, widths and positions, each block closed by '~',
                    ' followed by the row's own values. The first row is shown without any limit
                    ' check.
                    LvwOrdDetails.SetMessage("0" & "||" & NO_OF_ROWS & "24~" & COLUMNS_NM + COLUMNS_TYPE + COLUMNS_WIDTH + COLUMNS_POS & pstrValues)
                    CType(Me.LvwOrdDetails, ListView).LabelEdit = True
                    CType(Me.LvwOrdDetails, VirtualObjectListView).CheckBoxes = True
                    CType(Me.LvwOrdDetails, ObjectListView).CellEditActivation = ObjectListView.CellEditActivateMode.DoubleClick
                    ' Volume and Price cells take typed numbers, so autocomplete is turned off for
                    ' them.
                    CType(Me.LvwOrdDetails, ObjectListView).ColumnsInDisplayOrder.Item(LvwOrdDetails.GetColumnIndex("Volume")).AutoCompleteEditor = False
                    CType(Me.LvwOrdDetails, ObjectListView).ColumnsInDisplayOrder.Item(LvwOrdDetails.GetColumnIndex("Price")).AutoCompleteEditor = False
                    Me.LvwOrdDetails.FullRowSelect = True
                End If
            Else
                Dim indexOfSemicolon As Integer = -1
                indexOfSemicolon = pstrValues.IndexOf("~")
                If indexOfSemicolon >= 0 Then
                    If Not bIsInvalid Then MessageBox_Show(Me, "Use of characters  ~ , |  is Invalid as part of data. Kindly do the changes and Upload again.", Me.Text, MessageBoxIcon.Exclamation)
                    bIsInvalid = True
                    Exit Sub
                Else
                    If Me.LvwOrdDetails.GetItemCount < mintMaxOrders Then
                        Dim strSplitAllOrders As String()
                        strSplitAllOrders = Split(pstrValues, "|")

                        Me.LvwOrdDetails.insertItem(strSplitAllOrders)
                        strSplitAllOrders = Nothing
                    Else
                        Me.lstOrdersNotConsidered.Items.Add(pstrValues.Trim)
                    End If
                    ' Once anything is parked, the note shows the parked count, and orders from
                    ' the control also raise a message.
                    If (Me.lstOrdersNotConsidered.Items.Count > 0) Then
                        If IsCallSelectionChange Then CommonDialog.MyMessage.Show("Reach the maximum order limit. Order Should be treated as an unconsidered Order.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                        Me.lblNote.Text = "FAILED COUNT : -  " & Me.lstOrdersNotConsidered.Items.Count & "  UnConsidered Orders as they exceed the MAX BATCH ORDER LIMIT of " & mintMaxOrders
                    End If
                End If
            End If

            Me.LvwOrdDetails.Refresh()
            ' After an order from the control, the control is rebuilt for the current market.
            If IsCallSelectionChange Then
                cboMarket_SelectedIndexChanged(Nothing, Nothing)
            End If
            ' Clearing the list makes the next F1 or F2 use the key or a blank template.
            mobjScriptInfoHash = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grid rows through the grid's own save routine.
    ''' </summary>
    Private Sub btnSaveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOrder.Click
        If Me.LvwOrdDetails.Items.Count > 0 Then
            Me.LvwOrdDetails.SaveToTextFile(True)
        End If

    End Sub

    ''' <summary>
    ''' Only Volume, Price and Trg Prc cells can be edited, and never the totals row when the grid
    ''' includes one.
    ''' </summary>
    Private Sub LvwOrdDetails_CellEditStarting(ByVal sender As Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles LvwOrdDetails.CellEditStarting
        If Me.LvwOrdDetails.IsTotalIncluded AndAlso Me.LvwOrdDetails.GetItemCount - 1 = e.ListViewItem.Index Then
            e.Cancel = True
        End If

        If e.Column.Text <> "Trg Prc" AndAlso e.Column.Text <> "Price" AndAlso e.Column.Text <> "Volume" Then
            e.Cancel = True
        End If
    End Sub

    'Cell Eddit Finishing for the selected column And row changes made
    Private Sub LvwOrdDetails_CellEditFinishing(ByVal sender As Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles LvwOrdDetails.CellEditFinishing
        'Check if Data is numeric or not
        If Not IsNumeric(e.NewValue) Then
            ' A non-numeric entry changes neither the cell nor the record.
            Exit Sub
        End If

        'Update changes to listviewItem wich gets raised when we finish

        'Change the value in Listview to Cell Edit Value 
        If e.Column.Text = "Volume" AndAlso CDec(e.NewValue) > 0 Then
            ' Both the visible cell and the backing record are updated. Volume is accepted only
            ' above zero, so an entry of 0 keeps the old value.
            e.ListViewItem.SubItems(e.SubItemIndex).Text = CStr(e.NewValue)
            Me.LvwOrdDetails.SetModifiedValueToRecord(CStr(e.NewValue), e.ListViewItem.Index, e.SubItemIndex, False, True)
        End If

        'Change the value in Listview to Cell Edit Value 
        If e.Column.Text = "Price" AndAlso CDec(e.NewValue) >= 0 Then
            ' Price accepts zero and above.
            e.ListViewItem.SubItems(e.SubItemIndex).Text = CStr(e.NewValue)
            Me.LvwOrdDetails.SetModifiedValueToRecord(CStr(e.NewValue), e.ListViewItem.Index, e.SubItemIndex, False, True)
        End If

        'Change the value in Listview to Cell Edit Value 
        If e.Column.Text = "Trg Prc" AndAlso CDec(e.NewValue) >= 0 AndAlso e.Value.ToString.Trim.Length > 0 Then
            ' Trg Prc is accepted only at zero or above and only when the cell already held a
            ' value. Editing a blank trigger is cancelled with the stop-loss message.
            e.ListViewItem.SubItems(e.SubItemIndex).Text = CStr(e.NewValue)
            Me.LvwOrdDetails.SetModifiedValueToRecord(CStr(e.NewValue), e.ListViewItem.Index, e.SubItemIndex, False, True)
        ElseIf e.Column.Text = "Trg Prc" Then
            e.Cancel = True
            CommonDialog.MyMessage.Show("Selected Order Is not a stoploss order.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End If
    End Sub

    'Cell Eddit Validation
    Private Sub LvwOrdDetails_CellEditValidating(ByVal sender As Object, ByVal e As FasTradeListview.CellEditEventArgs) Handles LvwOrdDetails.CellEditValidating
        ' Cancels the edit on non-numeric input.
        If Not IsNumeric(e.NewValue) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Removes each ticked row, walking down from the last index so that removals never shift rows
    ''' not yet visited.
    ''' </summary>
    Private Sub btnDeleteOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteOrders.Click
        Dim i As Integer
        If Me.LvwOrdDetails.GetItemCount > 0 Then
            If LvwOrdDetails.CheckedItems.Count > 0 Then
                For i = Me.LvwOrdDetails.GetItemCount - 1 To 0 Step -1
                    If Me.LvwOrdDetails.GetItemCount > 0 Then
                        If CType(Me.LvwOrdDetails, ObjectListView).Items.Item(i).Checked Then
                            ' The grid's record count is lowered alongside each removal.
                            Me.LvwOrdDetails.SuspendLayout()
                            Me.LvwOrdDetails.BeginUpdate()                      'To Update Recordes
                            Me.LvwOrdDetails.DecrementRecordCount()             'Decrement the Count
                            Me.LvwOrdDetails.RemoveObjectAt(i)                      'Remove Records
                            Me.LvwOrdDetails.EndUpdate()                            'End Updating..
                            Me.LvwOrdDetails.ResumeLayout(True)
                        End If
                    Else
                        Me.LvwOrdDetails.Refresh()
                    End If
                    lblNote.Text = ""
                Next i
            Else
                MessageBox_Show(Me, "Please select orders for deletion.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                Me.LvwOrdDetails.Focus()
            End If
        Else
            MessageBox_Show(Me, "Please select orders for deletion.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End If
        If mbSelectAll = False Then
            btnSelectAll.Text = "Select All"
            mbSelectAll = True
        End If
    End Sub

    ''' <summary>
    ''' Drops the parked orders and the script list and takes the form out of the popup window
    ''' collection.
    ''' </summary>
    Private Sub frmUploadBulkOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.lstOrdersNotConsidered.Items.Clear()
        mobjScriptInfoHash = Nothing
        gfrmSwitchPopupWinColl.Remove(Me)
        mblnDockpnlstate = False
    End Sub

    Private Sub frmUploadBulkOrders_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        gstrActivePopupWin = "frmUploadBulkOrders" 'm used to apply charactersettings 
    End Sub

    Private Sub btnSaveToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToFile.Click
        Me.SaveToTextFile()
    End Sub


    ''' <summary>
    ''' Writes the parked orders, one per line, to a file chosen in a dialog, overwriting that file,
    ''' and then opens it: .csv in Excel, .txt in Notepad. A cancelled dialog ends the method here.
    ''' </summary>
    Public Sub SaveToTextFile()
        Dim swFile As StreamWriter = Nothing
        Dim sd As New SaveFileDialog
        Dim strFileName As String
        Dim intCount As Integer
        Dim stBuilder As New StringBuilder
        Try
            sd.AddExtension = True
            sd.DefaultExt = "*.csv"
            sd.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            sd.InitialDirectory = Application.StartupPath
            If sd.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try
            ' CheckPathExists and CheckFileExists are the dialog's option flags, not checks made
            ' on the disk.
            If sd.CheckPathExists Then
                If sd.CheckFileExists Then
                End If
                Me.Cursor = Cursors.WaitCursor
                strFileName = sd.FileName
                swFile = New StreamWriter(strFileName, False) ' To Overwrite the Existing File.
                For intCount = 0 To Me.lstOrdersNotConsidered.Items.Count - 1
                    swFile.WriteLine(CType(Me.lstOrdersNotConsidered.Items.Item(intCount), String))
                Next
                swFile.Flush()
                swFile.Close()
                swFile = Nothing
                Me.Cursor = Cursors.Default
                MessageBox_Show(Me, "Data Successfully stored to " & strFileName, gstrMyTitle, GUI.Constants.MY_TITLE, MessageBoxIcon.Information)
                Me.Cursor = Cursors.WaitCursor

                ' Mid is 1-based, so this reads the last three characters: for "a.csv" (length 5)
                ' it takes characters 3 to 5, "csv". Both sides are upper-cased, so case does not
                ' matter.
                If Mid(strFileName, strFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try 'the try catch block is required in case office is not Installed
                        ' If Excel cannot be started, Shell throws and Notepad opens the file
                        ' instead.
                        Shell("Excel """ & strFileName & """", AppWinStyle.MinimizedFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(strFileName, strFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus)

                End If
                Me.Cursor = Cursors.Default

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox_Show(Me, "Some Error Occured While Saving the File " & ControlChars.CrLf & ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, MessageBoxIcon.Exclamation)
        Finally
            ' Closes the writer if writing stopped partway.
            If Not swFile Is Nothing Then swFile.Close()

        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LvwOrdDetails_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LvwOrdDetails.MouseDoubleClick
        ' A double-click starts a label edit on the first selected row.
        If LvwOrdDetails.SelectedItems.Count > 0 Then LvwOrdDetails.SelectedItems(0).BeginEdit()
    End Sub

    Private Sub btnsaveunConsidered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsaveunConsidered.Click
        ' Saving is offered only when there are parked orders.
        If lstOrdersNotConsidered.Items.Count > 0 Then
            Me.SaveToTextFile()
        Else
            MessageBox_Show(Me, "There are no entries to save.", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid with up to mintMaxOrders parked orders from the front of the list and
    ''' removes the same number from the list. For example, a limit of 3 and five parked orders move
    ''' orders 0 to 2, leave two, and show "Remaining Record  2".
    ''' </summary>
    Private Sub btnimport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnimport.Click
        Me.Cursor = Cursors.WaitCursor
        Dim iIndex As Integer = -1
        Me.LvwOrdDetails.ClearObjects()
        For i As Integer = 0 To lstOrdersNotConsidered.Items.Count - 1
            If i < mintMaxOrders Then
                Dim strAllOrders As String = CType(lstOrdersNotConsidered.Items(i), String)
                iIndex = i
                Dim strSplitAllOrders As String() = Split(strAllOrders, "|")
                LvwOrdDetails.insertItem(strSplitAllOrders)
            End If
        Next
        ' Removing at index 0 repeatedly drops exactly the rows just moved. iIndex stays -1 when
        ' nothing was moved.
        If iIndex >= 0 Then
            For k As Integer = 0 To iIndex
                Me.lstOrdersNotConsidered.Items.RemoveAt(0)
            Next
        End If
        Me.lblNote.Text = "Remaining Record  " & lstOrdersNotConsidered.Items.Count
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Confirming empties the parked list and the note; the grid is left as it is.
        If MessageBox_Show(Me, "Are you sure you want to Clear the Unconsidered Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Me.lblNote.Text = ""
            Me.lstOrdersNotConsidered.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Sends the grid rows down the interactive socket in batches instead of over HTTP. The socket
    ''' must exist and be connected, and gblnOrdOverTCP must be on, both before starting and before
    ''' each send.
    ''' </summary>
    Private Sub ReleaseToExch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseToExch.Click
        Try
            If (Me.LvwOrdDetails.GetItemCount = 0) Then
                MessageBox_Show(Me, "No Orders in List View to Upload.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' All three conditions must hold; otherwise a warning is shown and nothing is sent.
            If Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer AndAlso gblnOrdOverTCP Then
            Else
                MessageBox_Show(Me, "Invalid Interactive Settings.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim strParameter(4) As String
            Dim strStream(4) As String
            If (Me.LvwOrdDetails.GetItemCount > 0) Then
                Me.ReleaseToExch.Enabled = False

                Me.Cursor = Cursors.WaitCursor
                Dim strOrder As String
                ' The row count is taken once, before the loop starts.
                Dim intItemCount As Integer = Me.LvwOrdDetails.GetItemCount
                Dim lobjCheckedObj As IList = Me.LvwOrdDetails.CheckedObjects
                If lobjCheckedObj.Count = 0 Then
                    MessageBox_Show(Me, "Tick(Check) atleast one order to release.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    Me.ReleaseToExch.Enabled = True
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Me.lblNote.Text = ""
                Dim intRecordCount As Integer = 0
                Dim intSocketFailureCount As Integer = 0
                Dim i As Integer = 0
                Do While (i <= intItemCount - 1)
                    ' Orders are built starting at row i. After a send, the index moves on by
                    ' gintBulkOrderCount and then by 1 more.
                    strOrder = Me.LvwOrdDetails.GetAllOrders(i, gobjBusinessLogic.LoginDetails.UserId, gobjUtilityLoginDetails, gobjUtilitySQLScript, gobjUtilityScript, glngDefaultProtectionPercentage, gintBulkOrderCount)
                    If Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer AndAlso gblnOrdOverTCP Then

                        gobjInteractiveSocket.send(strOrder.ToString, True)
                        ' With gintBulkOrderCount at 4 and ten rows, sends start at rows 0 and 5,
                        ' and the loop ends when i reaches 10.
                        i = i + gintBulkOrderCount
                        ' A successful send resets the run of failed connection checks.
                        intSocketFailureCount = 0
                    Else
                        ' Together with the increment below, this retries the same row. After ten
                        ' consecutive disconnected checks, with no wait between them, the release
                        ' stops: rows 0 to i were sent and leave the grid, the rest stay in it.
                        i = i - 1
                        intSocketFailureCount = intSocketFailureCount + 1
                        If intSocketFailureCount >= 10 Then
                            MessageBox_Show(Me, "Connectivity Broken, cannot submit order", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                            For k As Integer = 0 To i
                                Me.LvwOrdDetails.RemoveObjectAt(0)
                            Next
                            Me.ReleaseToExch.Enabled = True
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                    i = i + 1
                Loop
            End If
            ' The grid is cleared once every row was sent.
            RemoveUploadOrder()
            Me.ReleaseToExch.Enabled = True
        Catch ex As Exception
        End Try
        ' The grid content has changed, so the select toggle goes back to its Select All state.
        If mbSelectAll = False Then
            btnSelectAll.Text = "Select All"
            mbSelectAll = True
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Toggles between ticking and unticking all rows and flips the button caption to match.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        If mbSelectAll Then
            btnSelectAll.Text = "UnSelect All"
            mbSelectAll = False
            Me.LvwOrdDetails.SelectAllOrders(True)
        Else
            btnSelectAll.Text = "Select All"
            mbSelectAll = True
            Me.LvwOrdDetails.SelectAllOrders(False)
        End If
    End Sub
End Class
