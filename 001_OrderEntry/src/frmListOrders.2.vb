Imports ElreLio
Imports System.Web
Imports Enums
Imports System.Threading
Imports System.Text
Imports Utilities
Imports Infrastructure

Partial Public Class frmListOrders
    Inherits GUI.cmpForm

    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast

    Private mobjOrderScreen As LocalDb.ScreenSQL
    Private mobjTradeScreen As LocalDb.ScreenSQL
    Private Shared mobjOrderNameLocationMap As Hashtable
    Private Shared mobjTradeNameLocationMap As Hashtable
    Private mblnFetching As Boolean
    Private mblnTradeFetching As Boolean
    Private mstrFilterParam() As String
    Private mstrInternalRemarks As String

    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, _
    Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", _
    Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", _
    Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", _
    Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        ' All refreshes of this form run one at a time, so the list controls and screen objects
        ' are never changed by two refreshes at once.
        SyncLock Me
            Try
                Logger.WriteLog("In AutoRefresh : " & pstrOrdNum.ToString())
                Dim strData As String = Nothing
                Dim strWhereClause As String = Nothing
                If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then

                    If (mobjOrderScreen Is Nothing) Then
                        mobjOrderScreen = New LocalDb.ScreenSQL(
                            modMDI.gobjUtilityLoginDetails.UserId,
                            CInt(Constants.ScreenConstants.SCREEN_LIST_ORDER),
                            modMDI.gobjSQLScreensConn, modMDI.gobjUserScreenFieldsConn
                        )
                        AddHandler mobjOrderScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
                        mobjOrderScreen.NameLocationMap = mobjOrderNameLocationMap
                    End If
                End If
                If pblnGetValuesFromControl = True Then
                    SetValueParametersFromControl("", "", "", "", "")
                End If
                Dim bln_multilegOrder As Boolean = True

                ' A positive numeric order number keeps the list path. An empty order number is
                ' not numeric and falls through to the message check. Trade-stream and
                ' price-confirmation messages go to the row update at 141.
                If IsNumeric(pstrOrdNum) AndAlso CDbl(pstrOrdNum) > 0 Then
                ElseIf IsNothing(pobjRecordHelper) = False AndAlso (pobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse CDbl(pobjRecordHelper.getField(0, 1)) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION) Then
                    bln_multilegOrder = False
                End If
                If bln_multilegOrder Then
                    If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                        strWhereClause = GetWhereClauseForZALRORO(pstrOrdNum, pstrUsId, pstrExch, pstrToken)
                        mobjOrderScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                        strData = mobjOrderScreen.FullData
                    Else
                        strData = GetListViewRecordFromBCASTMsgForInMemory(pobjRecordHelper, False)
                    End If
                    ' An empty result is fetched once more with the same where clause and message.
                    ' Only Nothing stops the refresh; an empty string still goes on.
                    If strData Is Nothing OrElse strData.Trim.Length = 0 Then
                        If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                            mobjOrderScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                            strData = mobjOrderScreen.FullData
                            'fetch Data From DB
                        Else
                            strData = GetListViewRecordFromBCASTMsgForInMemory(pobjRecordHelper, False)
                        End If
                    End If

                    ' This Return leaves the whole Sub, so EnabledDisable and the exit log after
                    ' End SyncLock are skipped. The same applies at 175.
                    If strData Is Nothing Then Return
                    ' A non-empty order number updates one row. An empty one reloads the whole
                    ' list at 132.
                    If pstrOrdNum.Length > 0 Then
                        ' Cancellation confirmations reach the row update even when the record
                        ' fails the filters.
                        If CDbl(pstrOrdTrnsCd) = Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION OrElse checkForFilter(pobjRecordHelper) = True Then

                            UpdateReqOrdEntry(strData, pstrOrdNum, pstrOrdTrnsCd, Nothing)
                            ' The filter logging has its own Try, so fewer than seven filter
                            ' entries or a Nothing array is only logged and the row update above
                            ' stands.
                            Try
                                Logger.WriteLog("By match filter in order book for .")
                                Logger.WriteLog("Filter 1" & mstrFilterParam(0))
                                Logger.WriteLog("Filter 2" & mstrFilterParam(1))
                                Logger.WriteLog("Filter 3" & mstrFilterParam(2))
                                Logger.WriteLog("Filter 4" & mstrFilterParam(3))
                                Logger.WriteLog("Filter 5" & mstrFilterParam(4))
                                Logger.WriteLog("Filter 6" & mstrFilterParam(5))
                                Logger.WriteLog("Filter 7" & mstrFilterParam(6))
                                If IsOwnFiltered = True Then
                                    Logger.WriteLog("IsOwnFiltered TRUE")
                                Else
                                    Logger.WriteLog("IsOwnFiltered False")
                                End If
                            Catch ex As Exception
                                Logger.WriteLog("By match filter in order book for ." & ex.Message)
                            End Try
                        Else
                            Try
                                Logger.WriteLog("By mismatch filter in order book for .")
                                Logger.WriteLog("mismatch Filter 1" & mstrFilterParam(0))
                                Logger.WriteLog("mismatch Filter 2" & mstrFilterParam(1))
                                Logger.WriteLog("mismatch Filter 3" & mstrFilterParam(2))
                                Logger.WriteLog("mismatch Filter 4" & mstrFilterParam(3))
                                Logger.WriteLog("mismatch Filter 5" & mstrFilterParam(4))
                                Logger.WriteLog("mismatch Filter 6" & mstrFilterParam(5))
                                Logger.WriteLog("mismatch Filter 7" & mstrFilterParam(6))
                                If IsOwnFiltered = True Then
                                    Logger.WriteLog("IsOwnFiltered TRUE")
                                Else
                                    Logger.WriteLog("IsOwnFiltered False")
                                End If
                            Catch ex As Exception
                                Logger.WriteLog("By mismatch filter in order book for ." & ex.Message)
                            End Try
                            ' A filtered-out record still goes into the in-memory store for
                            ' administrators, or on the admin menu with everything held in memory.
                            If CDbl(modMDI.gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (modMDI.gblnIsAdminMenu AndAlso modMDI.gbAllInMemory) Then
                                'If UserType of LoginUser is Administrator Then 
                                Dim objRH As New RecordSplitter.RecordHelper(strData)
                                If CDbl(pstrOrdTrnsCd) = Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                                    UpdateInMemoryHashOnAutoRefresh(strData, True, Nothing, "")

                                Else
                                    UpdateInMemoryHashOnAutoRefresh(strData, False, Nothing, "")
                                End If
                            End If
                        End If
                    Else

                        ' The whole book ends in its totals row, which RefreshForm reads apart, as it
                        ' does the server's.
                        RefreshForm(strData, "")

                    End If

                Else
                    ' This branch is reached only with a non-null helper, because the ElseIf at 58
                    ' required one. Outside price confirmations, strData is still Nothing, and
                    ' UpdateReqOrdEntry gets the helper instead.
                    If CDbl(pstrOrdTrnsCd) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION Then
                        strData = GetListViewRecordFromBCASTMsgForInMemory(pobjRecordHelper, False)
                        UpdateReqOrdEntry(strData, pstrOrdNum, pobjRecordHelper.getField(0, 1), pobjRecordHelper)
                    Else
                        UpdateReqOrdEntry(strData, pstrOrdNum, pobjRecordHelper.getField(0, 1), pobjRecordHelper)
                    End If

                End If

                If chkShowCombinedBook.Checked = True Then
                    If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                        If (mobjTradeScreen Is Nothing) Then
                            mobjTradeScreen = New LocalDb.ScreenSQL(modMDI.gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_TRADES), modMDI.gobjSQLScreensConn, modMDI.gobjUserScreenFieldsConn)
                            AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection

                            ' Only the trade map is filled here. The order map is Shared and must
                            ' already be filled before the first broadcast record is built.
                            PopulateTradeNameLocationMapColl()
                            mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                        End If
                    End If
                    If pblnGetValuesFromControl = True Then
                        SetValueParametersFromControl("", "", "", "", "")
                    End If

                    ' The trade list is rebuilt only when there is no helper and no positive
                    ' numeric trade number. Order broadcasts without a trade number leave it as it
                    ' is.
                    If Not pobjRecordHelper Is Nothing AndAlso pstrTrdNum.Trim.Length = 0 Then
                    ElseIf IsNumeric(pstrTrdNum) AndAlso CDbl(pstrTrdNum) > 0 Then
                    Else
                        If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                            strWhereClause = GetTradeWhereClauseForZALRORO(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrOrdNum)
                            mobjTradeScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                            strData = ""
                            strData = mobjTradeScreen.FullData
                        Else
                            strData = GetListViewRecordFromBCASTMsgForInMemory(pobjRecordHelper, True)
                        End If
                        If strData Is Nothing Then Return
                        ' A non-empty trade number adds one row after the trade filter. An empty
                        ' one replaces the whole trade list.
                        If pstrTrdNum.Length > 0 Then
                            If checkForFilterTradeBook(pobjRecordHelper) Then
                                addTrdEntry(strData)
                            End If
                        Else

                            ' The whole list ends in its totals record, which RefreshTradeBook reads
                            ' apart, as it does the server's.
                            RefreshTradeBook(strData)

                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in Auto Refresh" & ex.Message)
            End Try
        End SyncLock
        EnabledDisable(True)
        Logger.WriteLog("Out AutoRefresh : " & pstrOrdNum.ToString())
    End Sub
    ''' <summary>
    ''' Message(CDC/BCAST) & List entry data placed in listview as row separated by |
    ''' .Also used to append/deleting message from List when update message comes
    ''' <para>The function achieves this in a roundabout way, 
    ''' It first creates a dummy listview record , data is filled in this record .
    ''' similar to Update message then Listview is updated as per the dummy record.
    ''' The dummy record is built with Pipe(|) separating the fields br null string ""</para>
    ''' </summary>
    ''' <param name="pobjRecordHelper">RecordSplitter object that contains Message data </param>
    ''' <param name="Is_Trade">Is trade Message or not</param>
    ''' <returns>String that represents listview record</returns>
    ''' <remarks></remarks>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal Is_Trade As Boolean) As String
        Dim intArrayIndex As Integer
        Dim intLocationId As Integer
        Dim strCDCHeader As String
        Dim strColumnHeaderCaptionArray() As String
        Dim intCount As Integer

        Dim strbData As New StringBuilder
        If Is_Trade = False Then
            strCDCHeader = ctlInheritedList.GetHeaderString()
            strColumnHeaderCaptionArray = ctlInheritedList.GetColumnHeaders
        Else
            strCDCHeader = ctlTradeInheritedListview.GetHeaderString()
            strColumnHeaderCaptionArray = ctlTradeInheritedListview.GetColumnHeaders
        End If
        If strColumnHeaderCaptionArray Is Nothing OrElse strCDCHeader Is Nothing Then
            ' Nothing here makes AutoRefresh stop at its Nothing check.
            Return Nothing
        Else
            intCount = strColumnHeaderCaptionArray.Length()
            'This is done so as to prefix the dummy record built by this function to be concatenated with the 
            'data which in turn is taken from message into dummy record built by the same function called from Listview.SetValue.
            'This is done for sake of similarity with listview as well as to keep the function SetValue independent 
            'from parent/child concept . to fetch full data .
            'only child record identifier 0 here represents it is a 1 row 1 column data ,i.e,1 value and one header is needed.
            strbData.Append("0||1|")
            strbData.Append(intCount)
            strbData.Append("~")
            strbData.Append(strCDCHeader)
            strbData.Append("~")

            For intArrayIndex = 0 To strColumnHeaderCaptionArray.Length - 1

                'Getting data for the each Column on the Listview from NameLocationMap maintained
                'NameLocationMap has the name of the column ( as on the Listview ) and its location number


                If Is_Trade = False Then
                    ' A caption missing from the map gives Nothing, which becomes 0 in an Integer,
                    ' so field 0 is read. Only an explicit -1 in the map gives an empty cell.
                    intLocationId = mobjOrderNameLocationMap(strColumnHeaderCaptionArray(intArrayIndex).Trim.ToUpper)
                Else
                    intLocationId = mobjTradeNameLocationMap(strColumnHeaderCaptionArray(intArrayIndex).Trim.ToUpper)
                End If

                ' A -1 location still appends a separator, so later values keep their column
                ' positions.
                If intLocationId = -1 Then
                    strbData.Append("")
                Else
                    strbData.Append(pobjRecordHelper.getField(0, intLocationId))
                End If
                strbData.Append("|")
            Next
            'the last | is removed
            If intCount > 0 Then
                strbData.Remove(strbData.Length - 1, 1)
            End If
            Return strbData.ToString()
        End If


    End Function
    ''' <summary>
    ''' This function is used for Message(CDC/BCAST) & List entry data placed in listview as row separated by tilt (~)
    ''' </summary>
    ''' <param name="pobjRecordHelper">RecordSplitter object that contains Message data </param>
    ''' <param name="Is_Trade">Is trade Message or not</param>
    ''' <returns>String that represents listview record</returns>
    ''' <remarks></remarks>
    Private Function GetListViewRecordFromBCASTMsgForInMemory(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal Is_Trade As Boolean) As String
        Dim intArrayIndex As Integer
        Dim intLocationId As Integer

        Dim strbData As New StringBuilder
        Dim strColumnHeaderCaptionArray() As String
        Dim intCount As Integer
        Dim strCDCHeader As String
        Dim blClientID As Boolean = False
        Dim blPendingQty As Boolean = False
        Try
            If Is_Trade = False Then
                If CDbl(modMDI.gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse (modMDI.gblnIsAdminMenu AndAlso modMDI.gbAllInMemory) Then

                    Dim strHeader As String
                    Dim strHeaderData As String
                    Dim strHeaderWidth As String
                    Dim strHeaderLoc As String
                    Dim indexofheader As Integer
                    strHeader = ctlInheritedList.GetHeaderString()
                    indexofheader = strHeader.IndexOf("~")

                    ' The header string holds four parts: captions, widths, locations, then the
                    ' rest. The first three keep their closing '~'. For example,
                    ' "A|B~10|20~1|2~X|Y" splits into "A|B~", "10|20~", "1|2~" and "X|Y". With
                    ' fewer than three '~', Substring throws and the catch at 419 returns an empty
                    ' string.
                    strHeaderData = strHeader.Substring(0, strHeader.IndexOf("~", 0) + 1)
                    strHeaderWidth = strHeader.Substring(strHeaderData.Length, strHeader.IndexOf("~", strHeaderData.Length) - strHeaderData.Length + 1)
                    strHeaderLoc = strHeader.Substring(strHeaderData.Length + strHeaderWidth.Length, strHeader.IndexOf("~", strHeaderData.Length + strHeaderWidth.Length) - (strHeaderData.Length + strHeaderWidth.Length) + 1)
                    strCDCHeader = strHeader.Substring(strHeaderData.Length + strHeaderWidth.Length + strHeaderLoc.Length, strHeader.Length - (strHeaderData.Length + strHeaderWidth.Length + strHeaderLoc.Length))

                    'Create new header here

                    If strHeaderData.Contains("Client Id") AndAlso strHeaderData.Contains("Pending Qty") Then

                    Else
                        If strHeaderData.Contains("Client Id") = False Then
                            blClientID = True

                            ' Replacing the closing '~' with '|' lets a new caption be appended
                            ' with a fresh '~'. For example, "A|B~" becomes "A|B|Client Id~", and
                            ' then "A|B|Client Id|Pending Qty~" if both captions are missing.
                            strHeaderData = strHeaderData.Replace("~", "|")

                            strHeaderData = strHeaderData & "Client Id~"
                        End If
                        If strHeaderData.Contains("Pending Qty") = False Then
                            blPendingQty = True

                            strHeaderData = strHeaderData.Replace("~", "|")

                            strHeaderData = strHeaderData & "Pending Qty~"
                        End If
                        ' Widths, locations and the CDC part each get one entry per added column,
                        ' in the same order as the captions: Client Id first, then Pending Qty.
                        ' Columns stay aligned only while all four parts and the caption array
                        ' follow that order.
                        If blClientID Then

                            strHeaderWidth = strHeaderWidth.Replace("~", "|")

                            strHeaderWidth = strHeaderWidth & "SLA~"
                        End If
                        If blPendingQty Then

                            strHeaderWidth = strHeaderWidth.Replace("~", "|")

                            strHeaderWidth = strHeaderWidth & "SLA~"
                        End If
                        If blClientID Then

                            strHeaderLoc = strHeaderLoc.Replace("~", "|")

                            strHeaderLoc = strHeaderLoc & "0~"
                        End If
                        If blPendingQty Then

                            strHeaderLoc = strHeaderLoc.Replace("~", "|")

                            strHeaderLoc = strHeaderLoc & "0~"
                        End If
                        If blClientID Then

                            strCDCHeader = strCDCHeader & "|113"
                        End If
                        If blPendingQty Then

                            strCDCHeader = strCDCHeader & "|113"
                        End If

                        strCDCHeader = strHeaderData & strHeaderWidth & strHeaderLoc & strCDCHeader

                    End If

                    strColumnHeaderCaptionArray = ctlInheritedList.GetColumnHeaders

                    'change for 113 id starts
                    If blClientID OrElse blPendingQty Then
                        If blClientID Then

                            ' ReDim Preserve copies into a new array one element longer, so the
                            ' array returned by GetColumnHeaders is left as it was. Captions are
                            ' added in the same order as in the header.
                            ReDim Preserve strColumnHeaderCaptionArray(strColumnHeaderCaptionArray.Count - 1 + 1)
                            strColumnHeaderCaptionArray(strColumnHeaderCaptionArray.Count - 1) = "Client Id"
                        End If
                        If blPendingQty Then

                            ReDim Preserve strColumnHeaderCaptionArray(strColumnHeaderCaptionArray.Count - 1 + 1)
                            strColumnHeaderCaptionArray(strColumnHeaderCaptionArray.Count - 1) = "Pending Qty"
                        End If
                    End If
                    'change for 113 id ends
                Else
                    strCDCHeader = ctlInheritedList.GetHeaderString()
                    strColumnHeaderCaptionArray = ctlInheritedList.GetColumnHeaders

                End If
            Else
                strCDCHeader = ctlTradeInheritedListview.GetHeaderString()
                strColumnHeaderCaptionArray = ctlTradeInheritedListview.GetColumnHeaders
            End If
            If strColumnHeaderCaptionArray Is Nothing OrElse strCDCHeader Is Nothing Then
                Return Nothing
            Else

                intCount = strColumnHeaderCaptionArray.Length()
                'This is done so as to prefix the dummy record built by this function to be concatenated with the 
                'data which in turn is taken from message into dummy record built by the same function called from Listview.SetValue.
                'This is done for sake of similarity with listview as well as to keep the function SetValue independent 
                'from parent/child concept . to fetch full data .
                'only child record identifier 0 here represents it is a 1 row 1 column data ,i.e,1 value and one header is needed.
                strbData.Append("0||1|")
                strbData.Append(intCount)
                strbData.Append("~")
                strbData.Append(strCDCHeader)
                strbData.Append("~")

                For intArrayIndex = 0 To strColumnHeaderCaptionArray.Length - 1
                    'Getting data the for the each Column on the ListView from NameLocationMap maintained
                    'NameLocationMap has list of column Names ( as on the ListView ) and its location number
                    If Is_Trade = False Then
                        intLocationId = mobjOrderNameLocationMap(strColumnHeaderCaptionArray(intArrayIndex).Trim.ToUpper)
                    Else
                        intLocationId = mobjTradeNameLocationMap(strColumnHeaderCaptionArray(intArrayIndex).Trim.ToUpper)
                    End If

                    If intLocationId = -1 Then
                        strbData.Append("")
                    Else
                        strbData.Append(pobjRecordHelper.getField(0, intLocationId))
                    End If
                    strbData.Append("|")

                Next

                If intCount > 0 Then
                    'the last | is removed
                    strbData.Remove(strbData.Length - 1, 1)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetlistviewrecordfromBcastMsgForInmemory in OrderBook " & ex.Message)
        End Try
        Return strbData.ToString

    End Function

    Private Sub GetDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As Thread)

        Try
            ' An empty or null result is ignored: the handler stays attached, mblnFetching stays
            ' True and the cursor is not reset.
            If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then

                mblnFetching = False
                ' Detaching before RefreshForm stops later results from the same fetch instance
                ' from refreshing the form again.
                RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetDataFromZALRORO

                RefreshForm(pstrListMessage, "")

                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in GetDataFromZALRORO in OrderBook " & ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub GetTradeDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As Thread)

        If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnTradeFetching = False
            ctlTradeInheritedListview.UpdateColorColumns = False
            RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetTradeDataFromZALRORO
            RefreshTradeBook(pstrListMessage)

            Me.Cursor = Cursors.Default
        End If
        Try
            If pobjThreadReference IsNot Nothing Then
                pobjThreadReference.Abort()
            End If
        Catch ex As Exception

        End Try
        Return


    End Sub

    ''' <summary>
    ''' Returns True only if every filter passes. An exception anywhere returns False. The filter
    ''' slots are: 0 symbol, 1 client, 2 counterparty code, 3 product type, 4 rate, 5 order type, 6
    ''' market or fund. Fewer than seven entries throws, so the record is filtered out.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim blnReturn As Boolean = True
        Dim strExchange As String = ""
        Dim strSymbol As String = ""
        Dim strMarket As String = ""
        Dim strOrderType As String = ""
        Dim lngUserId As Long

        Try
            'start: Filters for ALL the fields
            strSymbol = pobjRecordHelper.getField(0, 3).Trim().ToUpper()
            strExchange = modMDI.gobjUtilityEMS.GetExchangeId(strSymbol)

            strOrderType = pobjRecordHelper.getField(0, 5).Trim

            ' The market and user id are read from a record rebuilt from GetActualData, not from
            ' the incoming helper. A non-numeric user id throws the conversion into the catch.
            Dim objRH As New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData)
            strMarket = objRH.getField(0, 4)
            lngUserId = objRH.getField(0, 29)
            ' Each call also sets PrevFilter and the window title from the own filter, even for
            ' records that are later rejected.
            If IsOwnFiltered = True Then
                PrevFilter = 2
            Else
                PrevFilter = 1
            End If
            If IsOwnFiltered = True Then
                Me.MyText = "Order Book - OWN "
            Else
                Me.MyText = "Order Book - GLOBAL "
            End If

            'End: Filters for ALL the fields
            'start: If Symbol filter is set and if it does'nt match then record is filtered
            If mstrFilterParam(0) Is Nothing OrElse mstrFilterParam(0).Trim.Length <= 0 _
            OrElse UCase(mstrFilterParam(0)) = "ALL" _
            OrElse strSymbol = mstrFilterParam(0).Trim.ToUpper Then
            Else
                blnReturn = False
            End If
            'end: If Symbol filter is set and if it does'nt match then record is filtered

            'start: If client filter is set and if it does'nt match then record is filtered
            If mstrFilterParam(1) Is Nothing OrElse mstrFilterParam(1).Trim.Length <= 0 _
            OrElse pobjRecordHelper.getField(0, 53).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper _
            OrElse glstrLoginId.ToUpper = pobjRecordHelper.getField(0, 30).Trim.ToUpper Then
            ElseIf pobjRecordHelper.getField(0, 53).Trim.ToUpper = "OWN" Then 'Own Values 
            Else
                blnReturn = False
            End If
            'end: If client filter is set and if it does'nt match then record is filtered

            'start: If CpCode filter is set and if it does'nt match then record is filtered
            If mstrFilterParam(2) Is Nothing OrElse mstrFilterParam(2).Trim.Length <= 0 Then
            ElseIf strMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                If pobjRecordHelper.getField(0, 55).Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                    blnReturn = False
                End If
            ElseIf pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                blnReturn = False
            End If
            'end: If CpCode filter is set and if it does'nt match then record is filtered


            'start: If PrdtType filter is set and if it does'nt match then record is filtered
            If mstrFilterParam(3) Is Nothing OrElse mstrFilterParam(3).Trim.Length <= 0 _
            OrElse pobjRecordHelper.getField(0, 57).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
            Else
                blnReturn = False
            End If
            'end: If PrdtType filter is set and if it does'nt match then record is filtered


            'start: Fund Filters set, if the product is MF/SLB only then apply 
            'the filter and if it does not match then Filter record.
            If pobjRecordHelper.getField(0, 56) = "*M" Then
                If mstrFilterParam(6) Is Nothing OrElse mstrFilterParam(6).Trim.Length <= 0 OrElse UCase(mstrFilterParam(6)) = "ALL" _
                  OrElse "MutualFund".Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper OrElse "SLB".Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper Then
                Else
                    blnReturn = False
                End If
            Else
                If mstrFilterParam(6) Is Nothing OrElse mstrFilterParam(6).Trim.Length <= 0 _
                OrElse UCase(mstrFilterParam(6)) = "ALL" _
                OrElse modMDI.gobjUtilityEMS.GetMarketString(strMarket).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper Then
                Else
                    blnReturn = False
                End If
            End If
            'End: Fund Filters set
            'start: If OrderType filter is set and if it does'nt match then record is filtered
            If mstrFilterParam(5) Is Nothing OrElse mstrFilterParam(5).Trim.Length <= 0 _
            OrElse UCase(mstrFilterParam(5)) = "ALL" _
            OrElse pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper) Then 'start with as Mrk will match Mrkt1 and Mrkt2
            Else
                blnReturn = False
            End If
            'end: If OrderType filter is set and if it does'nt match then record is filtered
            'start: If Order Rate filter is set then apply filter
            If mstrFilterParam(4) Is Nothing OrElse mstrFilterParam(4).Trim.Length <= 0 OrElse Not IsNumeric(mstrFilterParam(4)) Then
            Else
                If pobjRecordHelper.getField(0, 58).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 58).Trim) AndAlso pobjRecordHelper.getField(0, 58) > 0 Then
                    ' The comparison is done as Decimal, so "100" and "100.00" are equal.
                    If CDec(pobjRecordHelper.getField(0, 58).Trim.ToUpper) = CDec(mstrFilterParam(4).Trim.ToUpper) Then
                    Else
                        blnReturn = False
                    End If

                End If
            End If
            'End: If Order Rate filter is set

            If gbLtdMsgSend = False Then
                If IsOwnFiltered AndAlso lngUserId <> gobjUtilityLoginDetails.UserId Then
                    blnReturn = False
                End If
            Else
                Dim intMsgType As Integer = 0
                If CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL AndAlso gblnIsAdminMenu = True Then
                    intMsgType = 0
                    ' A non-numeric message type throws here, so the record is filtered out by the
                    ' catch.
                    intMsgType = CInt(pobjRecordHelper.getField(0, 1).Trim.ToUpper)
                    If IsOwnFiltered = True AndAlso intMsgType = Constants.StockConstants.ORDER_ENTRY_CONFIRMATION AndAlso lngUserId <> gobjUtilityLoginDetails.UserId Then
                        blnReturn = False
                    End If
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CheckForFilter in OrderBook " & ex.Message)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

End Class
