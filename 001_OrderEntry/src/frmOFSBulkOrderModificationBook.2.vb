' Filters order-book and trade-book records against the user's filter settings, builds the shared
' maps from column names to field indexes for order and trade records, and adds incoming trade
' messages to the trade list while keeping a running traded value. Both filter functions read the
' same mstrFilterParam array by position. When a record fails the filters, both let
' CheckIfScripPresentInMBP decide whether it is still shown. addTrdEntry treats a message that
' arrives while the trade list holds at most one item as a full load, which replaces the list and
' resets the total from the message trailer. Any later message is treated as one new trade,
' inserted from record 5. mdmlTotalTradeValue is Shared, so every instance of this form uses the
' same running total.
#Region " Imports "

Imports GUI
Imports Infrastructure
Imports Constants
Imports RecordSplitter
Imports Download.DownloadEnums
Imports KeyMaps
Imports ZALRORO

#End Region


Partial Public Class frmOFSBulkOrderModificationBook
    Inherits cmpForm
    Implements IBaseForm

#Region " Implementation of IBaseForm : Member Variable "

    ''' <summary>
    ''' Filter values read by position: 0 exchange, 1 client/CP code, 2 token substring, 3 buy/sell,
    ''' 4 strike price, 5 segment, 6 market. A Nothing or blank entry disables that filter, and
    ''' "ALL" disables the exchange, segment and market filters.
    ''' </summary>
    Private mstrFilterParam() As String
    ''' <summary>
    ''' Running traded value shown in sbpTradedValue. addTrdEntry resets it on a full load and adds
    ''' each later trade's value to it.
    ''' </summary>
    Private Shared mdmlTotalTradeValue As Decimal

#End Region ' Implementation of IBaseForm : Member Variable

#Region " Fitler Methods "

    ''' <summary>
    ''' Returns True when the order record matches every active filter. The result starts as True
    ''' and any failing check sets it to False. A later check never sets it back to True, so order
    ''' does not matter between the checks themselves. Only the MBP fallback at the end can override
    ''' a failure.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnFilter As Boolean = True
        Dim lstrExchID As String = ""
        Dim lstrExchange As String = ""
        Dim lstrSegmentID As String = ""
        Dim lstrOepToken As String = ""

        Try
            ' The exchange ID and OEP token are read before any filter runs because the MBP
            ' fallback at the end needs them as integers.
            lstrExchange = pobjRecordHelper.getField(0, ExchangeSegment.EXCHANGE).Trim().ToUpper()
            lstrExchID = gobjUtilityEMS.GetExchangeId(lstrExchange)
            lstrOepToken = pobjRecordHelper.getField(0, ExchangeSegment.OEPTOKEN).Trim()

            ' Exact, case-insensitive exchange match. For example, a filter of "nse " is trimmed
            ' and uppercased to "NSE" before it is compared.
            If (Not mstrFilterParam(0) Is Nothing) AndAlso mstrFilterParam(0).Trim().Length > 0 Then
                If Not (UCase(mstrFilterParam(0)) = "ALL" OrElse lstrExchange = mstrFilterParam(0).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            ' A record whose client ID is "OWN" passes the client filter whatever value was
            ' entered, so own orders stay visible under any client filter.
            If (Not mstrFilterParam(1) Is Nothing) AndAlso mstrFilterParam(1).Trim().Length > 0 Then
                If (pobjRecordHelper.getField(0, MsgOrderIndex.CLIENTID).Trim().ToUpper() <> mstrFilterParam(1).Trim().ToUpper AndAlso pobjRecordHelper.getField(0, MsgOrderIndex.CLIENTID).Trim().ToUpper() <> "OWN") Then
                    lblnFilter = False
                End If
            End If

            ' Substring match, not an exact one. A filter of "12" keeps tokens "1234" and "5120".
            If (Not mstrFilterParam(2) Is Nothing) AndAlso mstrFilterParam(2).Trim().Length > 0 Then
                If (pobjRecordHelper.getField(0, MsgOrderIndex.OENTOKEN).Trim().ToUpper().IndexOf(mstrFilterParam(2).Trim().ToUpper()) = -1) Then
                    lblnFilter = False
                End If
            End If

            If (Not mstrFilterParam(3) Is Nothing) AndAlso mstrFilterParam(3).Trim().Length > 0 Then
                If (pobjRecordHelper.getField(0, MsgOrderIndex.BUYSELL).Trim().ToUpper() <> mstrFilterParam(3).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            ' "*M" instrument records take the mutual-fund path. In both branches the segment ID
            ' comes from a fresh RecordHelper over GetActualData(), and the MBP fallback also uses
            ' that segment ID.
            If pobjRecordHelper.getField(0, MsgOrderIndex.INSTRUMENT_TYPE) = "*M" Then
                lstrSegmentID = New RecordHelper(pobjRecordHelper.GetActualData()).getField(0, ExchangeSegment.SEGMENT)
                If (Not mstrFilterParam(6) Is Nothing) AndAlso mstrFilterParam(6).Trim().Length > 0 Then    'Filter For Market in MF
                    ' For "*M" records the market filter does not look at the record at all. It
                    ' passes only when the filter is ALL, MUTUALFUND or SLB, and any other market
                    ' hides every such record.
                    If Not (UCase(mstrFilterParam(6)) = "ALL" OrElse "MutualFund".Trim().ToUpper() = mstrFilterParam(6).Trim().ToUpper() OrElse "SLB".Trim().ToUpper() = mstrFilterParam(6).Trim().ToUpper()) Then
                        lblnFilter = False
                    End If
                End If
            Else
                Dim lobjRecordHelper As New RecordHelper(pobjRecordHelper.GetActualData())

                lstrSegmentID = lobjRecordHelper.getField(0, ExchangeSegment.SEGMENT)

                If (Not mstrFilterParam(6) Is Nothing) AndAlso mstrFilterParam(6).Trim().Length > 0 Then                                   'Filter For Market in NONMF
                    ' Non-"*M" records pass when GetMarketString of the segment ID equals the
                    ' selected market name, or when the filter is ALL.
                    If Not (UCase(mstrFilterParam(6)) = "ALL" OrElse gobjUtilityEMS.GetMarketString(lstrSegmentID).Trim().ToUpper() = mstrFilterParam(6).Trim().ToUpper()) Then
                        lblnFilter = False
                    End If
                End If

            End If

            ' Locations.
            If (Not mstrFilterParam(5) Is Nothing) AndAlso mstrFilterParam(5).Trim().Length > 0 Then
                ' The segment filter compares the raw segment field of the passed record, not the
                ' segment ID used for the market filter.
                If Not (UCase(mstrFilterParam(5)) = "ALL" OrElse pobjRecordHelper.getField(0, ExchangeSegment.SEGMENT).Trim().ToUpper() = mstrFilterParam(5).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            ' The strike filter applies only when the filter value is numeric and the record's
            ' VOLT field is numeric and above zero. Records with an empty or zero strike always
            ' pass. The values are compared as Decimal, so "100" and "100.00" count as equal.
            If (Not mstrFilterParam(4) Is Nothing) AndAlso mstrFilterParam(4).Trim().Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) Then
                If pobjRecordHelper.getField(0, MsgOrderIndex.VOLT).Trim().Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, MsgOrderIndex.VOLT).Trim()) AndAlso CDbl(pobjRecordHelper.getField(0, MsgOrderIndex.VOLT)) > 0.0 Then
                    If CDec(pobjRecordHelper.getField(0, MsgOrderIndex.VOLT).Trim().ToUpper()) <> CDec(mstrFilterParam(4).Trim().ToUpper()) Then
                        lblnFilter = False
                    End If
                End If
            End If

            ' A failing record is still accepted if CheckIfScripPresentInMBP returns True for its
            ' exchange, segment and token. A non-numeric ID or token makes CInt throw, which lands
            ' in the Catch block.
            If Not lblnFilter Then lblnFilter = CheckIfScripPresentInMBP(CInt(lstrExchID), CInt(lstrSegmentID), CInt(lstrOepToken))
            Return lblnFilter
        Catch ex As Exception
            Logger.WriteLog("Error in CheckForFilter in OFSBulkModificationOrderBook " & ex.Message)
        End Try
        ' Reached only after an exception, so a record that cannot be parsed or checked is
        ' filtered out.
        Return False
    End Function

    ''' <summary>
    ''' Trade-book version of checkForFilter. It uses the same filter slots and the same MBP
    ''' fallback, but takes its fields from trade-reply indexes. It also works out the market ID
    ''' from the segment and instrument instead of reading a segment ID.
    ''' </summary>
    Private Function checkForFilterTradeBook(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnFilter As Boolean = True

        Dim lstrExchID As String = ""
        Dim lstrExchange As String = ""
        Dim lstrMarketID As String = ""
        Dim lstrOepToken As String = ""

        Try
            lstrExchange = pobjRecordHelper.getField(0, ExchangeSegmentTrdBk.EXCHANGE).Trim().ToUpper()
            lstrExchID = gobjUtilityEMS.GetExchangeId(lstrExchange)

            lstrOepToken = pobjRecordHelper.getField(0, ExchangeSegmentTrdBk.OEPTOKEN).Trim()

            If (Not mstrFilterParam(0) Is Nothing) AndAlso mstrFilterParam(0).Trim().Length > 0 Then
                If Not (UCase(mstrFilterParam(0)) = "ALL" OrElse lstrExchange = mstrFilterParam(0).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            ' For trades booked as OWN, BROKER or PRO, the client filter is checked against the CP
            ' code. For any other trade it is checked against the user ID itself.
            If (pobjRecordHelper.getField(0, MsgTrdReplyIndex.USR_ID).Trim().ToUpper() = "OWN" OrElse pobjRecordHelper.getField(0, MsgTrdReplyIndex.USR_ID).Trim().ToUpper() = "BROKER" OrElse pobjRecordHelper.getField(0, MsgTrdReplyIndex.USR_ID).Trim().ToUpper() = "PRO") Then
                If (Not mstrFilterParam(1) Is Nothing) AndAlso mstrFilterParam(1).Trim().Length > 0 Then
                    If (pobjRecordHelper.getField(0, MsgTrdReplyIndex.CPCODE).Trim().ToUpper() <> mstrFilterParam(1).Trim().ToUpper) Then
                        lblnFilter = False
                    End If
                End If
            Else
                If (Not mstrFilterParam(1) Is Nothing) AndAlso mstrFilterParam(1).Trim().Length > 0 Then
                    If (pobjRecordHelper.getField(0, MsgTrdReplyIndex.USR_ID).Trim().ToUpper() <> mstrFilterParam(1).Trim().ToUpper) Then
                        lblnFilter = False
                    End If
                End If
            End If

            If (Not mstrFilterParam(2) Is Nothing) AndAlso mstrFilterParam(2).Trim().Length > 0 Then
                If (pobjRecordHelper.getField(0, MsgTrdReplyIndex.OENTOKEN).Trim().ToUpper().IndexOf(mstrFilterParam(2).Trim().ToUpper()) = -1) Then
                    lblnFilter = False
                End If
            End If

            If (Not mstrFilterParam(3) Is Nothing) AndAlso mstrFilterParam(3).Trim().Length > 0 Then
                If (pobjRecordHelper.getField(0, MsgTrdReplyIndex.BUYSELL).Trim().ToUpper() <> mstrFilterParam(3).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            ' The segment field is first turned into a segment value by GetSegmentId. That value
            ' is combined with the MKT field to get the market ID, which both the market filter
            ' and the MBP fallback use.
            Dim lstrSegmentName As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, ExchangeSegmentTrdBk.SEGMENT).Trim())
            lstrMarketID = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentName, pobjRecordHelper.getField(0, MsgTrdReplyIndex.MKT).Trim())

            If (Not mstrFilterParam(6) Is Nothing) AndAlso mstrFilterParam(6).Trim().Length > 0 Then                                   'Filter For Market in NONMF
                If Not (UCase(mstrFilterParam(6)) = "ALL" OrElse gobjUtilityEMS.GetMarketString(lstrMarketID).Trim().ToUpper() = mstrFilterParam(6).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            ' Locations.
            If (Not mstrFilterParam(5) Is Nothing) AndAlso mstrFilterParam(5).Trim().Length > 0 Then
                If Not (UCase(mstrFilterParam(5)) = "ALL" OrElse pobjRecordHelper.getField(0, ExchangeSegmentTrdBk.SEGMENT).Trim().ToUpper() = mstrFilterParam(5).Trim().ToUpper()) Then
                    lblnFilter = False
                End If
            End If

            If (Not mstrFilterParam(4) Is Nothing) AndAlso mstrFilterParam(4).Trim().Length > 0 Then
                If pobjRecordHelper.getField(0, MsgTrdReplyIndex.STRK_PRC).Trim().Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, MsgTrdReplyIndex.STRK_PRC)) AndAlso CDbl(pobjRecordHelper.getField(0, MsgTrdReplyIndex.STRK_PRC)) > 0.0 Then
                    ' Unlike the order filter, the strike price is compared here as trimmed text,
                    ' so "100" and "100.00" do not match. Records whose strike is empty,
                    ' non-numeric or zero still pass.
                    If (pobjRecordHelper.getField(0, MsgTrdReplyIndex.STRK_PRC).Trim().ToUpper() <> mstrFilterParam(4).Trim().ToUpper()) Then
                        lblnFilter = False
                    End If
                End If
            End If

            ' As in checkForFilter, a failed match is replaced by the MBP presence check.
            If Not lblnFilter Then lblnFilter = CheckIfScripPresentInMBP(CInt(lstrExchID), CInt(lstrMarketID), CInt(lstrOepToken))
            Return lblnFilter
        Catch ex As Exception
        End Try
        ' After an exception this returns whatever the filters had decided so far. The order-book
        ' version returns False in that case.
        Return lblnFilter
    End Function

#End Region

#Region " Helper Collection To Get Value From Recordhelper Object "
    ''' <summary>
    ''' Fills the shared order column map only on the first call, so Hashtable.Add never meets an
    ''' existing key on later calls. Keys are uppercased column captions, and values are field
    ''' positions in an order reply record.
    ''' </summary>
    Public Shared Sub PopulateOrderNameLocationMapColl()
        If (mobjOrderNameLocationMap Is Nothing) Then
            mobjOrderNameLocationMap = New Hashtable

            mobjOrderNameLocationMap.Add("OEID", MsgOrdReplyIndex.CLIENTID)
            mobjOrderNameLocationMap.Add("Exch".ToUpper, ExchangeSegment.EXCHANGE)
            mobjOrderNameLocationMap.Add("Segment".ToUpper, ExchangeSegment.SEGMENT)

            ' Columns mapped to -1 have no field in the order record.
            mobjOrderNameLocationMap.Add("OENToken".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEUseToken".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEToken".ToUpper, MsgOrdReplyIndex.OENTOKEN)              'Token For Prices

            mobjOrderNameLocationMap.Add("Inst Type".ToUpper, MsgOrdReplyIndex.INSTRUMENT_TYPE)
            mobjOrderNameLocationMap.Add("Symbol".ToUpper, MsgOrdReplyIndex.SYMBOL)
            mobjOrderNameLocationMap.Add("Ser".ToUpper, MsgOrdReplyIndex.SERIES)
            mobjOrderNameLocationMap.Add("Expiry Dt".ToUpper, MsgOrdReplyIndex.EXPDT)
            mobjOrderNameLocationMap.Add("Strike Price".ToUpper, MsgOrdReplyIndex.STRK_PRC)
            mobjOrderNameLocationMap.Add("OEOptionType".ToUpper, OPTIONTYPE_INDEX)
            mobjOrderNameLocationMap.Add("Time".ToUpper, MsgOrdReplyIndex.SDT)
            mobjOrderNameLocationMap.Add("OETransactionCode".ToUpper, MsgOrdReplyIndex.MSGTYPE)                       'TCode
            mobjOrderNameLocationMap.Add("OEErrorCode".ToUpper, MsgOrdReplyIndex.REJRSN)
            mobjOrderNameLocationMap.Add("User".ToUpper, MsgOrdReplyIndex.USR_ID)
            ' "User" and "Client Id" both map to USR_ID, so the two columns show the same field.
            mobjOrderNameLocationMap.Add("Client Id".ToUpper, MsgOrdReplyIndex.USR_ID)
            mobjOrderNameLocationMap.Add("Submit Status".ToUpper, -1)

            mobjOrderNameLocationMap.Add("Ex. Order No".ToUpper, MsgOrdReplyIndex.ORDNO)                         'Exchange Order Number

            ' "Book" is the one order column that takes its index from MsgOrdReplyIndexFastTrade
            ' rather than MsgOrdReplyIndex.
            mobjOrderNameLocationMap.Add("Book".ToUpper, MsgOrdReplyIndexFastTrade.CPX)
            mobjOrderNameLocationMap.Add("Buy/Sell".ToUpper, MsgOrdReplyIndex.BUYSELL)

            mobjOrderNameLocationMap.Add("Qty".ToUpper, MsgOrdReplyIndex.QTY)
            mobjOrderNameLocationMap.Add("Pending Qty".ToUpper, MsgOrdReplyIndex.LVQ)                 'Leaves Quantity
            mobjOrderNameLocationMap.Add("D Qty".ToUpper, MsgOrdReplyIndex.DISCQTY)                    'Disclosed Quantity
            mobjOrderNameLocationMap.Add("Disc. Qty. Rem".ToUpper, MsgOrdReplyIndex.DSQ)
            mobjOrderNameLocationMap.Add("OEMinimumVolume".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEVolumeFilledToday".ToUpper, MsgOrdReplyIndex.VOLF) 'Filled Quantity

            mobjOrderNameLocationMap.Add("Price".ToUpper, MsgOrdReplyIndex.PRC)
            mobjOrderNameLocationMap.Add("Trg Price".ToUpper, MsgOrdReplyIndex.TRIGPRC)

            mobjOrderNameLocationMap.Add("Broker".ToUpper, MsgOrdReplyIndex.BRKCLI)
            mobjOrderNameLocationMap.Add("Trader".ToUpper, MsgOrdReplyIndex.TRADER)

            mobjOrderNameLocationMap.Add("Branch".ToUpper, MsgOrdReplyIndex.BRNNM)                   'Branch Name
            mobjOrderNameLocationMap.Add("Internal Ref. No.".ToUpper, MsgOrdReplyIndex.ID)      'Row Id

            mobjOrderNameLocationMap.Add("Entry Date Time".ToUpper, MsgOrdReplyIndex.EDT)
            mobjOrderNameLocationMap.Add("Last Modified".ToUpper, MsgOrdReplyIndex.MDT)
            mobjOrderNameLocationMap.Add("OEReasonCode".ToUpper, MsgOrdReplyIndex.NRNRJCODE)
            mobjOrderNameLocationMap.Add("OEAuctionNumber".ToUpper, MsgOrdReplyIndex.AUCTNUM)

            mobjOrderNameLocationMap.Add("OEGoodTillDate".ToUpper, MsgOrdReplyIndex.BPNM)
            mobjOrderNameLocationMap.Add("OESettlor".ToUpper, MsgOrdReplyIndex.SETTLOR)

            mobjOrderNameLocationMap.Add("Pro Cli".ToUpper, MsgOrdReplyIndex.CTCLID)
            mobjOrderNameLocationMap.Add("User/Admin".ToUpper, MsgOrdReplyIndex.ALO)
            mobjOrderNameLocationMap.Add("Reason".ToUpper, MsgOrdReplyIndex.RMKS)
            mobjOrderNameLocationMap.Add("Status".ToUpper, MsgOrdReplyIndex.ORDST)                'Order Status

            mobjOrderNameLocationMap.Add("Intra/Delv".ToUpper, MsgOrdReplyIndex.MG)
            mobjOrderNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjOrderNameLocationMap.Add("GTD/GTC".ToUpper, MsgOrdReplyIndex.GTDDT)
            mobjOrderNameLocationMap.Add("Use Retn".ToUpper, MsgOrdReplyIndex.USERTN)
            mobjOrderNameLocationMap.Add("Value".ToUpper, MsgOrdReplyIndex.TOTALVALUE)

            mobjOrderNameLocationMap.Add("Market".ToUpper, 71)
            mobjOrderNameLocationMap.Add("CP Code".ToUpper, MsgOrdReplyIndex.CPCD)
            mobjOrderNameLocationMap.Add("Custodian".ToUpper, MsgOrdReplyIndex.CLRMEMCD)
            mobjOrderNameLocationMap.Add("CAClass".ToUpper, MsgOrdReplyIndex.CLRMEMCA)
        End If
    End Sub

    ''' <summary>
    ''' Builds the trade column map once, the same way, with field positions from
    ''' MsgTrdReplyIndexpFastTradeIndex. Broker, Trader, Branch Id, the token aliases and Avg Trade
    ''' Price map to -1.
    ''' </summary>
    Public Shared Sub PopulateTradeNameLocationMapColl()
        If (mobjTradeNameLocationMap Is Nothing) Then
            mobjTradeNameLocationMap = New Hashtable

            mobjTradeNameLocationMap.Add("TRID".ToUpper, MsgTrdReplyIndexpFastTradeIndex.ID)
            mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper, MsgTrdReplyIndexpFastTradeIndex.OEPTOKEN)

            mobjTradeNameLocationMap.Add("Inst Type".ToUpper, MsgTrdReplyIndexpFastTradeIndex.INSTTYPE)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper, MsgTrdReplyIndexpFastTradeIndex.SCRIPNAME)
            mobjTradeNameLocationMap.Add("Series".ToUpper, MsgTrdReplyIndexpFastTradeIndex.SERIES)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper, MsgTrdReplyIndexpFastTradeIndex.STRIKEPRC)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper, MsgTrdReplyIndexpFastTradeIndex.OPTIONTYPE)

            mobjTradeNameLocationMap.Add("Exch".ToUpper, MsgTrdReplyIndexpFastTradeIndex.EXCH)
            mobjTradeNameLocationMap.Add("Segment".ToUpper, MsgTrdReplyIndexpFastTradeIndex.SEGMENT)

            mobjTradeNameLocationMap.Add("LogTime".ToUpper, MsgTrdReplyIndexpFastTradeIndex.LOGTIME)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, MsgTrdReplyIndexpFastTradeIndex.TNO)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, MsgTrdReplyIndexpFastTradeIndex.USR_ID)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, MsgTrdReplyIndexpFastTradeIndex.BUYSELL)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, MsgTrdReplyIndexpFastTradeIndex.QTY)
            mobjTradeNameLocationMap.Add("Price".ToUpper, MsgTrdReplyIndexpFastTradeIndex.PRICE)
            ' This key is written already in uppercase without ToUpper. It must stay uppercase so
            ' that lookups with uppercased captions still find it.
            mobjTradeNameLocationMap.Add("ORD. NO", MsgTrdReplyIndexpFastTradeIndex.ONO)

            mobjTradeNameLocationMap.Add("Broker".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)

            mobjTradeNameLocationMap.Add("Time".ToUpper, MsgTrdReplyIndexpFastTradeIndex.TTM)
            mobjTradeNameLocationMap.Add("Intra/Delv".ToUpper, MsgTrdReplyIndexpFastTradeIndex.MGTING)
            mobjTradeNameLocationMap.Add("Value".ToUpper, MsgTrdReplyIndexpFastTradeIndex.VALUE)

            mobjTradeNameLocationMap.Add("USER/ADMIN".ToUpper, MsgTrdReplyIndexpFastTradeIndex.ALO)

            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)       'Row Id
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, MsgTrdReplyIndexpFastTradeIndex.RMKS)

            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, MsgTrdReplyIndexpFastTradeIndex.EXPDT)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Adds an incoming trade message to the trade list, or reloads the list from it. Snapshot
    ''' messages and messages with fewer than five records are ignored. Every exception is
    ''' swallowed, so a bad message leaves the list as it was.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String)
        Try
            ' The list view is locked so that two messages cannot insert rows or update the total
            ' at the same time.
            SyncLock (Me.ctlTradeInheritedListview)
                Dim lintIndex As Int16
                Dim lobjRecordHelper As RecordHelper = Nothing
                Dim lstrCurrencyValue As String
                Dim ldmlItemValue As Double
                Dim lintColumn As Integer
                Dim lobjRecordHelperCP As RecordHelper
                Dim lstrTrailerMessage As String

                lobjRecordHelper = New RecordHelper(pstrMessage)
                ' A first field of 1 marks a snapshot message, which is dropped here. CDbl throws
                ' on a non-numeric first field, and the outer Catch silently ignores that.
                If CDbl(lobjRecordHelper.getField(0, 0)) = 1 Then                                  'Snapshot message, no need to be processed anymore
                ElseIf lobjRecordHelper.numberOfRecords < 5 Then
                    'No need to enter record
                ElseIf (Me.ctlTradeInheritedListview).GetItemCount() <= 1 Then
                    ' An empty list, or one with a single item, is treated as needing a full load.
                    ' The whole message goes to SetMessage with its change counter set to -1.
                    lobjRecordHelper.setField(0, MsgTrdReplyIndex.CHNGCTR, -1)
                    If lobjRecordHelper.records.Length > 5 Then
                        ' Builds a small message from the text after the last "~". For a message
                        ' ending "...~T", the result is "~~T~~~", where the trailer T sits at
                        ' record index 2.
                        lstrTrailerMessage = "~" & pstrMessage.Substring(pstrMessage.LastIndexOf("~"), pstrMessage.Length - pstrMessage.LastIndexOf("~")) & "~~~"
                        lobjRecordHelperCP = New RecordHelper(lstrTrailerMessage)
                        ' Record 1 of the full message is copied in and the trailer is moved to
                        ' slot 5, so getFieldByName can be called on record 5 with "Value" and 1
                        ' to read the total value.
                        lobjRecordHelperCP.records(1) = lobjRecordHelper.getRecord(1)
                        lobjRecordHelperCP.records(5) = lobjRecordHelperCP.records(2)
                        mdmlTotalTradeValue = lobjRecordHelperCP.getFieldByName(5, "Value", 1)
                    End If
                    ' Loads the full message into the list. If there were no more than five
                    ' records, the total keeps its previous value.
                    Me.ctlTradeInheritedListview.SetMessage(lobjRecordHelper)

                    GetTradeLablelNSetFocus(Nothing)
                Else
                    ' For an incremental trade, the trade row is record 5. An empty first field
                    ' there means there is no row to add, so the list and total are left
                    ' unchanged.
                    lstrCurrencyValue = lobjRecordHelper.getField(5, 0)
                    If lstrCurrencyValue.Length > 0 Then
                        Try
                            'New Record Addition Take Place Below this, Here the Ctlist should be Suspend for new Row Insertion.
                            ''To Rectify the problem of Trade List is Total Screen flickering when a new Trade Occurs
                            Me.ctlTradeInheritedListview.SuspendLayout()
                            ' Painting and layout stay suspended while the row is inserted and the
                            ' labels change, so the whole list does not flicker on every trade.
                            ' EndUpdate and ResumeLayout run after this Try block even if an
                            ' insert fails.
                            Me.ctlTradeInheritedListview.BeginUpdate()      'Suppression of paint Event Start

                            lintIndex = 0
                            Try
                                ' One retry is made after a failed insert. If the retry also
                                ' fails, it is only logged and the code goes on to read row 0 and
                                ' update the labels.
                                Me.ctlTradeInheritedListview.insertItem(lobjRecordHelper, 5, Nothing)
                            Catch ex As Exception
                                Logger.WriteLog("Error in order addTrdEntry Inseting New Record." & ex.Message)
                                Try
                                    Me.ctlTradeInheritedListview.insertItem(lobjRecordHelper, 5, Nothing)
                                Catch ex1 As Exception
                                    Logger.WriteLog("Screwed up Tata Byee Byee")
                                End Try
                            End Try
                            ' The value column is found through the key map's TOTALVALUE entry,
                            ' using its actual column name, so the lookup still works if the
                            ' columns are reordered.
                            lintColumn = ctlTradeInheritedListview.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALVALUE, ""), FormColumnMap).ActualColumnName)

                            ' Reads row lintIndex (0) of the value column and adds it to the
                            ' shared running total. The status bar shows the new trade count and
                            ' total.
                            ldmlItemValue = ctlTradeInheritedListview.GetItemAt(lintIndex, lintColumn)
                            mdmlTotalTradeValue = mdmlTotalTradeValue + ldmlItemValue
                            sbpTradesTotal.Text = "Tot.Trds. = " & Me.ctlTradeInheritedListview.GetItemCount()
                            sbpTradedValue.Text = "Tot.Trd.Val. =" & mdmlTotalTradeValue
                        Catch expToSetText As Exception
                            ''Do Nothing
                        End Try

                        ' Runs whether or not the insert or label update failed, so the list is
                        ' always repainted.
                        Me.ctlTradeInheritedListview.EndUpdate()    'Restart Paint the list
                        Me.ctlTradeInheritedListview.ResumeLayout(True)
                    End If
                End If
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub

End Class
