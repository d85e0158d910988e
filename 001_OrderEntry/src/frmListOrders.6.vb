' Handles the order list reply for the order book window. RefreshForm splits a '~'-delimited
' server reply and either shows a server error or fills the list. It reads the totals from the
' reply's last segment and then chooses to cache the orders, rebuild the list from the cache, or
' just sort it. UpdateInMemoryHash splits the same reply into a header part and single order
' records and stores them in the shared gOrderMap. Each record is filed first by order token,
' exchange and market, then by client and internal reference. FullOrderDownload, mblnFromLoad and
' glnSyncServerCnt are shared flags that steer which branch runs, and they are reset here once
' consumed.
Option Strict Off
Option Explicit On
Imports Utilities
Imports System.IO.File
Imports System.Data.SqlClient
Imports Constants
Imports Constants.General
Imports Constants.OrderMode
Imports Constants.TransactionBase
Imports Constants.BuySell
Imports Constants.ColumnTypes
Imports Constants.UserBean
Imports Infrastructure
Imports Infrastructure.UI
Imports ElreLio
Imports SearchControl
Imports System.ComponentModel.Component
Imports RecordSplitter.LogicalRecords


Partial Public Class frmListOrders
    Inherits GUI.cmpForm

#Region "Declaration"
    ''' <summary>
    ''' Has the same signature as RefreshForm, so BeginInvoke can queue RefreshForm again with the
    ''' same two arguments.
    ''' </summary>
    Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
#Disable Warning disposable
#Enable Warning disposable

    '''<pdoc>Dictionary to store Early trades details.</pdoc>
    Dim mobjEarlyTrades As Dictionary(Of String, RecordSplitter.RecordHelper)

    '18912
    Dim messagesLock As Object
    ''' <summary>
    ''' Key under which UpdateInMemoryHash stores the reply's header segments in gOrderMap, next to
    ''' the per-order entries whose keys contain '^'.
    ''' </summary>
    Dim strHeaderKey As String = "OrderHeader"
    ''' <summary>
    ''' The totals of this book's own rows: each open order book (My Home's too) gets every order
    ''' line and keeps its own.
    ''' </summary>
    Private mlngTotalQty As Long
    ''' <summary>
    ''' RefreshForm sets these three totals from the text after the reply's last '~'. A blank field
    ''' gives zero, and a failed read leaves the previous values in place.
    ''' </summary>
    Private mlngTotalPendingQty As Long
    Private mdmlTotalOrderValue As Decimal

#End Region


    ''' <summary>
    ''' Takes a raw server reply and the request tag; "InMemory" marks a reply that is not used for
    ''' totals. Calls before mblnLoadComplete is set are dropped.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

        If mblnLoadComplete = False Then
            Return
        End If
        ' The answer to the load's own request can come before the window's creation has returned,
        ' while InvokeRequired still says False on every thread: the load's thread is compared too.
        If Me.InvokeRequired OrElse Threading.Thread.CurrentThread IsNot mobjLoadThread Then
            Dim Obj As New del_RefreshForm(AddressOf RefreshForm)
            Me.BeginInvoke(Obj, pstrResult, pstrOrdNumber)
        Else

            ' The first test already excludes administrators, so this passes for
            ' non-administrators when the admin menu is off or gbAllInMemory is set; the same test
            ' recurs below and in UpdateInMemoryHash.
            If gobjUtilityLoginDetails.UserType <> USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR OrElse gblnIsAdminMenu = False OrElse gbAllInMemory) Then
                If FullOrderDownload Then
                    ' A full download refills the cache, so the old entries are dropped before any
                    ' new records are added.
                    gOrderMap.Clear()
                    Logger.WriteLog("frmListOrders :RefreshForm gOrderMap.Clear() ")
                End If
            End If
            ' Serialises refreshes on this form, because the cache, the list and the totals fields
            ' are all updated inside.
            SyncLock Me
                Logger.WriteLog("RefreshForm enter", True)
                Dim objRHelper As RecordSplitter.RecordHelper
                Try
                    ' The text after the last '~' holds the totals and is kept out of the main
                    ' records. For example, "h~r1~tot" is parsed as "h~r1". A '~' at index 0 or no
                    ' '~' at all keeps the whole reply.
                    If pstrResult.LastIndexOf("~") > 0 Then
                        objRHelper = New RecordSplitter.RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    Else
                        objRHelper = New RecordSplitter.RecordHelper(pstrResult)
                    End If

                    ' An HTML error page jumps out of the first Try. The second Try still runs, so
                    ' the controls are re-enabled.
                    If objRHelper.getField(0, 0).ToString.Contains("<head><title>Error Page </title></head>") Then
                        Exit Try
                    End If
                    ' A positive number in the first field is an error code. The second field
                    ' holds the message shown, and the list is then emptied.
                    If CInt(objRHelper.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, objRHelper.getField(0, 1), gstrMyTitle, Text, MessageBoxIcon.Warning)
                        ClearList(objRHelper)
                    Else

                        objRHelper.setField(0, 4, -1)
                        ' Field 2 of the first record minus one is used as the order count. For
                        ' example, "11" gives 10 orders; zero or less skips caching below.
                        Dim count As Integer = CInt(objRHelper.getField(0, 2)) - 1
                        If pstrOrdNumber <> "InMemory" Then
                            If objRHelper.records.Length > 5 Then
                                Try
                                    Dim strRecd As String
                                    Dim objRecord As RecordSplitter.RecordHelper
                                    ' Rebuilds the totals text as its own record set. For a tail
                                    ' "~tot", strRecd is "~~tot~~~". Record 1 is then taken from
                                    ' the main reply and record 5 from record 2, so the by-name
                                    ' reads below look in record 5 with 1 as the header-record
                                    ' argument.
                                    strRecd = "~" + pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) + "~~~"
                                    objRecord = New RecordSplitter.RecordHelper(strRecd)
                                    objRecord.records(1) = objRHelper.getRecord(1)
                                    objRecord.records(5) = objRecord.records(2)
                                    mlngTotalQty = IIf(objRecord.getFieldByName(5, "Qty", 1) <> "", objRecord.getFieldByName(5, "Qty", 1), 0)
                                    mlngTotalPendingQty = IIf(objRecord.getFieldByName(5, "Pending Qty", 1) <> "", objRecord.getFieldByName(5, "Pending Qty", 1), 0)
                                    mdmlTotalOrderValue = IIf(objRecord.getFieldByName(5, "Value", 1) <> "", objRecord.getFieldByName(5, "Value", 1), 0)
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                        ' Early trade details are dropped on every reply that is not an error.
                        mobjEarlyTrades.Clear()

                        Logger.WriteLog("start Set msg1", True)
                        ' The list is filled from this reply only outside a full download. Column
                        ' indexes are re-read because the reply sets the columns.
                        If FullOrderDownload = False Then
                            Logger.WriteLog("start Set msg", True)
                            ctlInheritedList.SetMessageForOrderBook(objRHelper, glstRemarksColl, mstrInternalRemarks)
                            InitializeColumnIndexes()
                            Logger.WriteLog("End Set msg", True)
                        End If

                        Logger.WriteLog("End Set msg1", True)
                        mblnFocusOnOrdList = True
                        If gobjUtilityLoginDetails.UserType <> USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR OrElse gblnIsAdminMenu = False OrElse gbAllInMemory) Then

                            ' AndAlso binds before OrElse, so this block is skipped in three
                            ' cases: an "InMemory" reply outside a full download, a count of zero
                            ' or less, or the selected status code 5.
                            If Not (pstrOrdNumber = "InMemory" AndAlso FullOrderDownload = False OrElse count <= 0 OrElse mStrStatus(cboStatus.SelectedIndex, 0) = 5) Then
                                Dim strOrderBook As String = ""
                                ' Works out the instrument id the filter points at. strOrderBook
                                ' stays "" when no exchange is chosen or no scrip is found.
                                If ctlSearchControl.SelectedMarketId = MKT_EQUITY_VALUE OrElse ctlSearchControl.SelectedMarketId = MKT_EGR_VALUE Then

                                    If ctlSearchControl.SelectedExchangeId <> "" AndAlso ctlSearchControl.SelectedExchangeId <> "0" Then
                                        Dim objScrip As SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries)
                                        If objScrip Is Nothing = False Then
                                            strOrderBook = objScrip.Id
                                        End If
                                    End If
                                Else
                                    ' Market id 0 is treated as "no specific book" and gives "0".
                                    If ctlSearchControl.SelectedMarketId = 0 Then
                                        strOrderBook = "0"
                                    Else

                                        If (ctlSearchControl.SelectedExchangeId = "") OrElse (ctlSearchControl.SelectedExchangeId = "0") OrElse (ctlSearchControl.SelectedMarketId = "") OrElse (ctlSearchControl.SelectedMarketId = "0") Then
                                            'Don't Execute GetScript
                                        Else
                                            ' For non-equity markets the expiry and strike are
                                            ' converted before the lookup, so the contract is
                                            ' found by its stored forms.
                                            Dim objScrip As ContractBase = gobjBusinessLogic.ScriptDetails.GetScript(ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedInstrumentName, gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedMarketId), UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedMarketId), ctlSearchControl.SelectedOptionType)
                                            If objScrip Is Nothing = False Then
                                                strOrderBook = objScrip.Id
                                            End If
                                        End If
                                    End If
                                End If

                                ' Continues when a real instrument id was found, or whenever a
                                ' full download is in progress.
                                If strOrderBook.Trim <> "" AndAlso strOrderBook.Trim <> "0" OrElse FullOrderDownload = True Then

                                    If count > 0 Then
                                        Logger.WriteLog("start REfreshForm 1:frmListOrders UpdateInMemoryHash msg", True)
                                        Try
                                            ' An employee with limited messages and no own-filter
                                            ' skips the cache update; the same rule is used again
                                            ' further down.
                                            If IsOwnFiltered = False AndAlso gbLtdMsgSend = True AndAlso gobjUtilityLoginDetails.UserType = USER_TYPE_EMPLOYEE Then
                                                'nothing to do
                                            Else
                                                UpdateInMemoryHash(count, objRHelper.GetActualData())
                                            End If
                                        Catch exp As Exception
                                            Logger.WriteLog("Error In Task(InitializeAfterLogin) : " + exp.Message)
                                        End Try

                                        Logger.WriteLog("End REfreshForm 1: frmListOrders UpdateInMemoryHash msg", True)
                                    End If
                                    ' Marks the end of a full download. The sync counter only
                                    ' moves once some other code has set it above zero. From 1,
                                    ' two completions reach 3, which shows the message and resets
                                    ' the counter to 0.
                                    If FullOrderDownload = True Then
                                        FullOrderDownload = False
                                        ' messagesLock guards glnSyncServerCnt, which both
                                        ' completion branches change.
                                        SyncLock messagesLock
                                            If glnSyncServerCnt > 0 Then
                                                glnSyncServerCnt = glnSyncServerCnt + 1
                                                If glnSyncServerCnt = 3 Then
                                                    glnSyncServerCnt = 0
                                                    CommonDialog.MyMessage.Show("Sync Server Complete", "Sync Server", "", CommonDialog.CustomDialogIcons.Information)
                                                End If
                                            End If
                                        End SyncLock
                                    End If


                                    If mblnFromLoad = False Then
                                        If IsOwnFiltered = False AndAlso gbLtdMsgSend = True AndAlso gobjUtilityLoginDetails.UserType = USER_TYPE_EMPLOYEE Then
                                            'nothing to do
                                        Else

                                            Dim strOrdBookDet As String = ""

                                            ' When the filter covers everything, the list is
                                            ' rebuilt from the cache rather than from this reply.
                                            If IsFilterAll(strOrderBook) = True Then
                                                ClearList(Nothing)
                                                ' CStr(CInt(...)) normalises the exchange id, so
                                                ' "01" becomes "1". An empty id would throw, and the
                                                ' outer Catch would log it.
                                                strOrdBookDet = FetchDataFromMemoryHash(strOrderBook, CStr(CInt(ctlSearchControl.SelectedExchangeId)), ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedAccount, "")
                                                If strOrdBookDet = "" Then
                                                    ClearList(Nothing)
                                                Else
                                                    ' mintOrderIDIndex is -1 when the order id column
                                                    ' was not found, and then no sort is done.
                                                    If IsNumeric(mintOrderIDIndex) AndAlso mintOrderIDIndex > -1 Then
                                                        Logger.WriteLog("start Sort msg", True)
                                                        ctlInheritedList.Sort(ctlInheritedList.Columns(mintOrderIDIndex), Windows.Forms.SortOrder.Descending)
                                                        Logger.WriteLog("end Sort msg", True)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                End If

                                ' On the first reply after load with no specific instrument, the
                                ' orders are cached here. mblnFromLoad is cleared so that later
                                ' replies take the sort path.
                                If mblnFromLoad = True AndAlso Not (strOrderBook.Trim <> "" AndAlso strOrderBook.Trim <> "0") Then
                                    mblnFromLoad = False

                                    Logger.WriteLog("start REfreshForm 2:frmListOrders UpdateInMemoryHash msg", True)
                                    Try
                                        UpdateInMemoryHash(count, objRHelper.GetActualData())
                                    Catch exp As Exception
                                        Logger.WriteLog("Error In Task(InitializeAfterLogin) : " + exp.Message)
                                    End Try
                                    Logger.WriteLog("End REfreshForm 2 : frmListOrders UpdateInMemoryHash msg", True)

                                Else
                                    If IsNumeric(mintOrderIDIndex) AndAlso mintOrderIDIndex > -1 Then
                                        Logger.WriteLog("start Sort msg", True)
                                        ctlInheritedList.Sort(ctlInheritedList.Columns(mintOrderIDIndex), Windows.Forms.SortOrder.Descending)
                                        Logger.WriteLog("end Sort msg", True)
                                    End If
                                End If
                            Else

                                ' coming from load event
                                If mblnFromLoad = True Then
                                    ' Also on the skipped branch, the load flag is consumed once.
                                    ' Orders are cached only when the count is positive.
                                    mblnFromLoad = False

                                    Logger.WriteLog("start REfreshForm 3:frmListOrders UpdateInMemoryHash msg", True)
                                    If count > 0 Then
                                        UpdateInMemoryHash(count, objRHelper.GetActualData())
                                    End If
                                    Logger.WriteLog("End REfreshForm 3 : frmListOrders UpdateInMemoryHash msg", True)
                                Else
                                    If IsNumeric(mintOrderIDIndex) AndAlso mintOrderIDIndex > -1 Then
                                        Logger.WriteLog("start Sort msg", True)
                                        ctlInheritedList.Sort(ctlInheritedList.Columns(mintOrderIDIndex), Windows.Forms.SortOrder.Descending)
                                        Logger.WriteLog("end Sort msg", True)
                                    End If
                                    ' The same full-download completion and sync counter handling
                                    ' as above, for replies that skip instrument resolution.
                                    If FullOrderDownload = True Then
                                        FullOrderDownload = False
                                        SyncLock messagesLock
                                            If glnSyncServerCnt > 0 Then
                                                glnSyncServerCnt = glnSyncServerCnt + 1
                                                If glnSyncServerCnt = 3 Then
                                                    glnSyncServerCnt = 0
                                                    CommonDialog.MyMessage.Show("Sync Server Complete", "Sync Server", "", CommonDialog.CustomDialogIcons.Information)
                                                End If
                                            End If
                                        End SyncLock
                                    End If
                                End If
                            End If
                        End If
                        ' Runs for every reply that is not an error, after the list has been
                        ' filled or re-sorted.
                        AdjustAvgPrcDecimal()
                    End If


                    If (ctlInheritedList.GetItemCount() >= 0) Then
                        ClearOrderStatusStrip()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders RefreshForm Exception" + ex.Message)
                End Try
                ' Runs after errors, error pages and exceptions alike, so column indexes and
                ' control states are always restored.
                Try
                    InitializeColumnIndexes()
                    objRHelper = Nothing
                    EnabledDisable(True)
                    ' objRHelper was cleared on the previous line, so GetLablelNSetFocus is always
                    ' passed Nothing here.
                    Me.GetLablelNSetFocus(objRHelper)
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders RefreshForm Exception1" + ex.Message)
                End Try
            End SyncLock
        End If
    End Sub


    ''' <summary>
    ''' Caches nNoOfRecords order records from a '~'-delimited message in gOrderMap. It returns
    ''' False without changing anything in these cases: administrators, admin-menu users without
    ''' gbAllInMemory, status code 4, or a count of zero or less.
    ''' </summary>
    Private Function UpdateInMemoryHash(ByVal nNoOfRecords As Integer, ByVal pstrMessage As String) As Boolean
        If gobjUtilityLoginDetails.UserType <> USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR OrElse gblnIsAdminMenu = False OrElse gbAllInMemory) Then
            If mStrStatus(cboStatus.SelectedIndex, 0) = 4 Then
                Return False
            End If
        Else
            Return False
        End If
        Try

            If nNoOfRecords <= 0 Then Return False
            Logger.WriteLog("In frmListOrders : UpdateInMemoryHash : ")
            Dim intNoRec As Integer
            Dim strtemp As String
            Dim strRecord As String
            Dim strheader As String
            Dim i, j As Integer
            Dim strHeaderValue As String
            intNoRec = nNoOfRecords
            strHeaderValue = ""
            i = 0
            strtemp = pstrMessage
            strRecord = ""
            strheader = ""

            i = strtemp.IndexOf("~")
            ' The header is built from up to five leading '~'-terminated segments, each kept with
            ' its '~'. For "A~B~C~D~E~r1~r2", strHeaderValue becomes "A~B~C~D~E~". Missing
            ' segments are simply not appended.
            strHeaderValue = strtemp.Substring(0, strtemp.IndexOf("~", 0) + 1)
            i = strHeaderValue.Length
            If strtemp.IndexOf("~", i) > 0 Then
                strHeaderValue = strHeaderValue + strtemp.Substring(i, strtemp.IndexOf("~", i) - i + 1)
            End If
            'For get remarks
            If strtemp.IndexOf("~", i) > 0 Then
                ' The second segment, "B~" in the example, is kept apart as the column header for
                ' every single record below; i has not moved yet, so the same start is used.
                strheader = strtemp.Substring(i, strtemp.IndexOf("~", i) - i + 1)
            End If
            i = strHeaderValue.Length
            If strtemp.IndexOf("~", i) > 0 Then
                strHeaderValue = strHeaderValue + strtemp.Substring(i, strtemp.IndexOf("~", i) - i + 1)
            End If
            i = strHeaderValue.Length
            If strtemp.IndexOf("~", i) > 0 Then
                strHeaderValue = strHeaderValue + strtemp.Substring(i, strtemp.IndexOf("~", i) - i + 1)
            End If
            i = strHeaderValue.Length
            If strtemp.IndexOf("~", i) > 0 Then
                strHeaderValue = strHeaderValue + strtemp.Substring(i, strtemp.IndexOf("~", i) - i + 1)
            End If

            ' The header replaces any earlier one, so gOrderMap always holds the header of the
            ' latest message.
            If gOrderMap.ContainsKey(strHeaderKey) = False Then
                gOrderMap.Add(strHeaderKey, strHeaderValue)
            Else
                gOrderMap(strHeaderKey) = strHeaderValue
            End If
            i = strHeaderValue.Length
            ' Everything after the header is the record list. A '~' is added so the last record is
            ' terminated; in the example this gives "r1~r2~".
            strRecord = strtemp.Substring(strHeaderValue.Length, strtemp.Length - strHeaderValue.Length)
            strRecord = strRecord + "~"

            Dim strSingleEndRecord As String = ""
            j = strRecord.IndexOf("~")
            ' Takes one '~'-terminated record per pass. Once no '~' is left (j = -1), the
            ' remaining passes do nothing.
            For m As Integer = 1 To intNoRec
                If j <> -1 Then
                    strSingleEndRecord = strRecord.Substring(0, j + 1)
                    Dim objSingleRecord As New RecordSplitter.RecordHelper(strSingleEndRecord)
                    Dim objHeader As New RecordSplitter.RecordHelper(strheader)
                    '''When comming from updateForm ,there  will be no remarks msg.
                    Dim hmListNew As Hashtable
                    Dim arrRecord As List(Of String)
                    ' Resizes the single record to two entries: the header goes at index 0 and the
                    ' data at index 1, which is the layout the by-name reads use.
                    If objSingleRecord.numberOfRecords() > 1 Then
                        objSingleRecord.records(1) = objSingleRecord.records(0)
                    Else
                        System.Array.Resize(objSingleRecord.records, 2)
                        objSingleRecord.records(1) = objSingleRecord.records(0)
                    End If
                    objSingleRecord.records(0) = objHeader.records(0)
                    Dim strClient As String = objSingleRecord.getFieldByName(1, "Client Id", 0)
                    Dim strInternalRef As String = objSingleRecord.getFieldByName(1, "Internal Ref. No.", 0)
                    Dim strInternalRefKey As String = ""
                    If strClient.Trim <> "" AndAlso strInternalRef.Trim <> "" Then
                        ' The inner key is "client^ref". When either value is blank the key is "",
                        ' so all such records under one order book key share and overwrite that
                        ' one slot.
                        strInternalRefKey = strClient.Trim & "^" & strInternalRef.Trim
                    End If
                    Dim strOENToken As String = objSingleRecord.getFieldByName(1, "OENToken", 0)
                    Dim strOEIdToken As String = objSingleRecord.getFieldByName(1, "OEToken", 0)
                    Dim strMarket As String = objSingleRecord.getFieldByName(1, "Market", 0)
                    Dim strExchange As String = objSingleRecord.getFieldByName(1, "Exch", 0)


                    Dim strOrdBookKey As String = ""
                    ' The outer key joins the order token with the numeric exchange and market
                    ' ids, for example "123^1^2".
                    strOrdBookKey = strOEIdToken & "^" & gobjUtilityEMS.GetExchangeId(strExchange) & "^" & gobjUtilityEMS.GetMarketId(strMarket)
                    ' A new order book key gets a fresh table holding one list that contains this
                    ' record.
                    If strOrdBookKey.Trim <> "" AndAlso gOrderMap.ContainsKey(strOrdBookKey) = False Then
                        hmListNew = New Hashtable
                        arrRecord = New List(Of String)
                        arrRecord.Add(strSingleEndRecord)
                        hmListNew.Add(strInternalRefKey, arrRecord)
                        gOrderMap.Add(strOrdBookKey, hmListNew)
                    Else

                        ' An existing key reuses its table. A missing inner key gets a new empty
                        ' list.
                        hmListNew = DirectCast(gOrderMap(strOrdBookKey), Hashtable)

                        If hmListNew.ContainsKey(strInternalRefKey) = True Then
                            arrRecord = DirectCast(hmListNew(strInternalRefKey), List(Of String))
                        Else
                            arrRecord = New List(Of String)
                            hmListNew.Add(strInternalRefKey, arrRecord)
                        End If

                        Dim startedtransaction As Boolean = False
                        ' The first non-Nothing entry is overwritten with the new record and the
                        ' loop stops, so each list keeps the latest version of the order rather
                        ' than a history.
                        For y As Integer = 0 To arrRecord.Count - 1
                            startedtransaction = False
                            If arrRecord(y) IsNot Nothing Then
                                If strRecord.Substring(strRecord.Length - 1, 1) <> "~" Then
                                    strRecord += "~"
                                End If
                                arrRecord(y) = strSingleEndRecord
                                startedtransaction = True
                                Exit For
                            End If
                            startedtransaction = False
                        Next

                        ' A new or all-Nothing list gets the record appended instead.
                        If arrRecord IsNot Nothing Then
                            If startedtransaction = False Then
                                arrRecord.Add(strSingleEndRecord)
                            End If
                        End If

                    End If

                    ' The consumed record is cut off the front, so the next pass starts at the
                    ' following record.
                    strRecord = strRecord.Remove(0, strSingleEndRecord.Length)
                    j = strRecord.IndexOf("~")
                End If
            Next
            Logger.WriteLog("Return frmListOrders : UpdateInMemoryHash : ")

        Catch ex As Exception
            Logger.WriteLog("UpdateInMemoryHash OrderBook Exception" + ex.Message)

        End Try
        ' Returns True once the checks above pass, even when an exception was caught and logged
        ' part way through.
        Return True
    End Function

End Class
