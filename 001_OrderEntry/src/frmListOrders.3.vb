' Filters, maps and appends trade records for the order and trade list form. In addTrdEntry,
' RecordSplitter.RecordHelper parses each incoming trade message. While the grid is empty, a
' message loads the whole grid and seeds a shared running trade value; later messages each insert
' one record and add its value to that total, which the status bar shows. checkForFilterTradeBook
' tests a parsed record against the mstrFilterParam slots and the own-user switch, while
' FilterTradeBook applies only the own-user prefix filter to the grid. The two shared Populate
' methods lazily build tables from upper-cased column captions to field positions in order and
' trade records.
Imports GUI
Imports Utilities
Imports FasTradeListview
Imports InheritedList
Imports Common
Imports ExportData
Imports Backoffice.BackofficeObjects
Imports CustomFilterControls
Imports KeyMaps
Imports Infrastructure
Imports System.Reflection
Imports ISharedContracts

Partial Public Class frmListOrders

    Inherits cmpForm
    Implements IBaseForm


#Region "Order Collection Declarations"

    ''' <summary>
    ''' Running sum of trade values shown in sbpTradedValue. It is Shared, so every open instance of
    ''' this form reads and adds to the same total. addTrdEntry seeds it when the grid is first
    ''' loaded and adds to it for each later insert.
    ''' </summary>
    Private Shared mdmlTotalTradeValue As Decimal

#End Region

#Region "Form Control Level Function"


    'This Function Returns Boolean value Of Whether record Is
    '' TO Be filtered Or NOT
    Private Function checkForFilterTradeBook(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean


        ' Starts True, and each check below can only clear it, never set it back. A record
        ' therefore passes only when it satisfies every filter that is set.
        Dim blnFilterInGrid As Boolean = True
        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""
        Dim lstrSegment As String = ""
        Dim lstrMarketPlace As String = ""
        Try

            ' Field 3 is trimmed and upper-cased before comparing, so a record market of " nse "
            ' matches a filter of "NSE".
            lstrMarket = pobjRecordHelper.getField(0, 3).Trim().ToUpper()
            lstrExchange = gobjUtilityEMS.GetExchangeId(lstrMarket)
            lstrMarketPlace = pobjRecordHelper.getField(0, 5).Trim()

            ' Slot 0 is skipped when it is Nothing, blank or "ALL" in any case; otherwise it needs
            ' an exact, case-insensitive market match.
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" Then

                If lstrMarket <> mstrFilterParam(0).Trim().ToUpper() Then
                    blnFilterInGrid = False
                End If
            End If

            ' Field 32 picks which field slot 1 is compared with. For OWN, BROKER and PRO it
            ' checks field 17; for any other value it checks field 32 itself.
            If pobjRecordHelper.getField(0, 32).Trim().ToUpper() = "OWN" _
            OrElse pobjRecordHelper.getField(0, 32).Trim().ToUpper() = "BROKER" _
            OrElse pobjRecordHelper.getField(0, 32).Trim().ToUpper() = "PRO" Then

                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 17).Trim().ToUpper <> mstrFilterParam(1).Trim().ToUpper Then

                    blnFilterInGrid = False
                End If

            Else

                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 32).Trim().ToUpper <> mstrFilterParam(1).Trim().ToUpper Then

                    blnFilterInGrid = False
                End If

            End If


            ' Slot 2 is a substring match, not an equality test. A filter of "ABC" passes a
            ' field-36 value of "XABCY".
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 36).Trim().ToUpper().IndexOf(mstrFilterParam(2).Trim().ToUpper) = -1 Then

                blnFilterInGrid = False
            End If

            ' Slot 3 needs an exact case-insensitive match on field 38.
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 38).Trim().ToUpper() <> mstrFilterParam(3).Trim().ToUpper Then

                blnFilterInGrid = False
            End If

            ' The segment id from field 4 and field 35 give a market-place id, and slot 6 below
            ' compares the market string derived from that id. This replaces the value read from
            ' field 5 earlier.
            lstrSegment = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            lstrMarketPlace = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName((lstrSegment), pobjRecordHelper.getField(0, 35).Trim)

            ' Like slot 0, slot 6 is ignored when blank or "ALL".
            If Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim() <> "" AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso gobjUtilityEMS.GetMarketString(lstrMarketPlace).Trim.ToUpper() <> mstrFilterParam(6).Trim.ToUpper() Then
                blnFilterInGrid = False

            End If
            ' Slot 5 is a prefix test on field 4. A filter of "F" passes a segment of "FO".
            If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim() <> "" AndAlso UCase(mstrFilterParam(5)) <> "ALL" AndAlso Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper) Then


                blnFilterInGrid = False
            End If
            ' Slot 4 only applies to records whose field 39 is a non-blank number greater than
            ' zero. Records with 0, blank or non-numeric values pass this filter whatever slot 4
            ' holds.
            If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 39).Trim().Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso pobjRecordHelper.getField(0, 39) > 0 Then

                    If pobjRecordHelper.getField(0, 39).Trim().ToUpper <> mstrFilterParam(4).Trim().ToUpper Then

                        blnFilterInGrid = False
                    End If
                End If
            End If
            ' Field 16 is converted to Long here. A non-numeric value throws before the own-user
            ' test and lands in the catch below.
            Dim lngOwnerId As Long = pobjRecordHelper.getField(0, 16)
            If IsOwnFiltered AndAlso lngOwnerId <> gobjUtilityLoginDetails.UserId Then
                blnFilterInGrid = False
            End If

            ' On an exception the catch is empty, and the function returns whatever the flag held
            ' when the exception was raised. That can be True if no check had failed yet.
            checkForFilterTradeBook = blnFilterInGrid


        Catch ex As Exception


        End Try

        Return blnFilterInGrid

    End Function

    ''' <summary>
    ''' Applies grid-side filtering to ctlTradeInheritedListview. Only the own-user filter is ever
    ''' set here; the other slots of the filter array stay Nothing.
    ''' </summary>
    Private Sub FilterTradeBook()

        Try


            ' The bound 3 gives four slots, 0 to 3, passed to FilterData by position.
            Dim lstr(3) As TextMatchFilter
            Dim lintIndex As Integer

            ' With no columns, there is no User/Admin column to look up, so the method does
            ' nothing.
            If ctlTradeInheritedListview.Columns.Count = 0 Then

                Exit Sub
            End If
            lintIndex = ctlTradeInheritedListview.GetColumnIndex("User/Admin")

            If IsOwnFiltered Then

                ' The User/Admin column is restricted to the login id, made searchable, and given
                ' a prefix text filter on that same id in slot 2.
                Dim lobjcol As OLVColumn = CType(ctlTradeInheritedListview.Columns(lintIndex), OLVColumn)
                Dim itemcoll As New ArrayList
                itemcoll = New ArrayList : itemcoll.Add(glstrLoginId)

                lobjcol.ValuesChosenForFiltering = itemcoll
                lobjcol.Searchable = True
                lstr(2) = TextMatchFilter.Prefix(ctlTradeInheritedListview, glstrLoginId)


            End If



            ' Runs even when IsOwnFiltered is False. The array is then all Nothing.
            Me.ctlTradeInheritedListview.FilterData(lstr)


        Catch ex As System.Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the order-record caption-to-position table once; later calls find it non-null and
    ''' return. Keys are upper-cased, so callers must look up upper-case captions. Hashtable.Add
    ''' throws on a duplicate key, so any new entry needs a caption not already listed.
    ''' </summary>
    Public Shared Sub PopulateOrderNameLocationMapColl()
        If mobjOrderNameLocationMap Is Nothing Then

            mobjOrderNameLocationMap = New Hashtable

            mobjOrderNameLocationMap.Add("OEID", 2)
            mobjOrderNameLocationMap.Add("Exch".ToUpper, 3)
            mobjOrderNameLocationMap.Add("Segment".ToUpper, 4)
            ' A position of -1 marks a caption that has no field in the order record.
            mobjOrderNameLocationMap.Add("OENToken".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEUseToken".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEToken".ToUpper, 5)
            mobjOrderNameLocationMap.Add("Inst Type".ToUpper, 54)
            mobjOrderNameLocationMap.Add("Symbol".ToUpper, 55)
            mobjOrderNameLocationMap.Add("Ser".ToUpper, 56)
            mobjOrderNameLocationMap.Add("Expiry Dt".ToUpper, 57)
            mobjOrderNameLocationMap.Add("Strike Price".ToUpper, 58)
            mobjOrderNameLocationMap.Add("OEOptionType".ToUpper, 59)
            mobjOrderNameLocationMap.Add("Time".ToUpper, 67)
            mobjOrderNameLocationMap.Add("OETransactionCode".ToUpper, 1)
            mobjOrderNameLocationMap.Add("OEErrorCode".ToUpper, 7)
            mobjOrderNameLocationMap.Add("User".ToUpper, 45)
            mobjOrderNameLocationMap.Add("Client Id".ToUpper, 53)
            mobjOrderNameLocationMap.Add("Submit Status".ToUpper, -1)
            mobjOrderNameLocationMap.Add("Ex. Order No".ToUpper, 8)
            mobjOrderNameLocationMap.Add("Book".ToUpper, 9)
            mobjOrderNameLocationMap.Add("Buy/Sell".ToUpper, 60)
            mobjOrderNameLocationMap.Add("Qty".ToUpper, 10)
            mobjOrderNameLocationMap.Add("Pending Qty".ToUpper, 11)
            mobjOrderNameLocationMap.Add("D Qty".ToUpper, 12)
            mobjOrderNameLocationMap.Add("Disc. Qty. Rem".ToUpper, 13)
            mobjOrderNameLocationMap.Add("OEMinimumVolume".ToUpper, -1)
            mobjOrderNameLocationMap.Add("OEVolumeFilledToday".ToUpper, 14)
            mobjOrderNameLocationMap.Add("Price".ToUpper, 15)
            mobjOrderNameLocationMap.Add("Trg Price".ToUpper, 16)
            mobjOrderNameLocationMap.Add("Broker".ToUpper, 18)
            mobjOrderNameLocationMap.Add("Trader".ToUpper, 19)
            mobjOrderNameLocationMap.Add("Branch".ToUpper, 20)
            mobjOrderNameLocationMap.Add("Internal Ref. No.".ToUpper, 61)
            mobjOrderNameLocationMap.Add("Entry Date Time".ToUpper, 68)
            mobjOrderNameLocationMap.Add("Last Modified".ToUpper, 69)
            mobjOrderNameLocationMap.Add("OEReasonCode".ToUpper, 26)
            mobjOrderNameLocationMap.Add("OEAuctionNumber".ToUpper, 62)
            mobjOrderNameLocationMap.Add("OEGoodTillDate".ToUpper, 27)
            mobjOrderNameLocationMap.Add("OESettlor".ToUpper, 63)
            mobjOrderNameLocationMap.Add("Pro Cli".ToUpper, 28)
            mobjOrderNameLocationMap.Add("User/Admin".ToUpper, 30)
            mobjOrderNameLocationMap.Add("Reason".ToUpper, 31)
            mobjOrderNameLocationMap.Add("Status".ToUpper, 32)
            mobjOrderNameLocationMap.Add("Intra/CNC".ToUpper, 70)
            mobjOrderNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjOrderNameLocationMap.Add("GTD/GTC".ToUpper, 65)
            mobjOrderNameLocationMap.Add("Use Retn".ToUpper, 66)
            mobjOrderNameLocationMap.Add("Value".ToUpper, 64)
            mobjOrderNameLocationMap.Add("Market".ToUpper, 71)
            mobjOrderNameLocationMap.Add("CP Code".ToUpper, 72)
            mobjOrderNameLocationMap.Add("Custodian".ToUpper, 35)
            mobjOrderNameLocationMap.Add("CAClass".ToUpper, 73)
            mobjOrderNameLocationMap.Add("Total Wt.".ToUpper, 74)
            mobjOrderNameLocationMap.Add("Wt. Unit".ToUpper, 75)
            mobjOrderNameLocationMap.Add("Pending Wt.".ToUpper, 76)
            mobjOrderNameLocationMap.Add("SettlementType".ToUpper, 77)
            mobjOrderNameLocationMap.Add("RepoTenor".ToUpper, 78)
            mobjOrderNameLocationMap.Add("SecurityType".ToUpper, 79)
            mobjOrderNameLocationMap.Add("RepoType".ToUpper, 80)
            mobjOrderNameLocationMap.Add("Amt(in Lacs)".ToUpper, 81)
            mobjOrderNameLocationMap.Add("Pending Amt(in Lacs)".ToUpper, 82)
            mobjOrderNameLocationMap.Add("Repo Rate".ToUpper, 83)
            mobjOrderNameLocationMap.Add("Int. Remarks".ToUpper, 21)
            mobjOrderNameLocationMap.Add("Approved/Rejected".ToUpper, 37)
            mobjOrderNameLocationMap.Add("TypeOfOrder".ToUpper, 85)

        End If

    End Sub

    ''' <summary>
    ''' Same pattern for trade records: built once, with upper-case keys and -1 for captions with no
    ''' field.
    ''' </summary>
    Public Shared Sub PopulateTradeNameLocationMapColl()

        If mobjTradeNameLocationMap Is Nothing Then

            mobjTradeNameLocationMap = New Hashtable

            mobjTradeNameLocationMap.Add("TRID".ToUpper, 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper, 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)
            mobjTradeNameLocationMap.Add("Exch".ToUpper, 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            ' The key is already upper case, so no ToUpper is applied; the same holds for
            ' "USER/ADMIN" below.
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper, 47)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, 48)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            ' Different captions may share a position. TRID and Internal Ref. No. both read field
            ' 2, and Segment and Market both read field 4.
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
            mobjTradeNameLocationMap.Add("Market".ToUpper, 4)
            mobjTradeNameLocationMap.Add("CP Code".ToUpper, 34)
            mobjTradeNameLocationMap.Add("Total Wt.".ToUpper, 49)
            mobjTradeNameLocationMap.Add("Wt. Unit".ToUpper, 50)
            mobjTradeNameLocationMap.Add("Pending Wt.".ToUpper, 51)
            mobjTradeNameLocationMap.Add("Pending Qty".ToUpper, 12)
            mobjTradeNameLocationMap.Add("SettlementType".ToUpper, 52)
            mobjTradeNameLocationMap.Add("RepoTenor".ToUpper, 53)
            mobjTradeNameLocationMap.Add("SecurityType".ToUpper, 54)
            mobjTradeNameLocationMap.Add("RepoType".ToUpper, 55)
            mobjTradeNameLocationMap.Add("Amt(in Lacs)".ToUpper, 56)
            mobjTradeNameLocationMap.Add("Repo Rate".ToUpper, 57)
            mobjTradeNameLocationMap.Add("UserRemarks".ToUpper, 58)
            mobjTradeNameLocationMap.Add("Client Name".ToUpper, 29)

        End If

    End Sub


#End Region
#Region "Add Trade Entry to Listview"


    ''' <summary>
    ''' Handles one trade message. While the grid is empty, it loads the whole message through
    ''' SetMessage and seeds the total. Once rows exist, it inserts record 5 as a single row and
    ''' adds its value to the total. A message whose field (0,0) is 1, or with fewer than five
    ''' records, changes nothing.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String)
        Try
            ' Locking on the list view serialises concurrent calls to this method. SyncLock
            ' releases the lock even when the outer catch swallows an error, such as a non-numeric
            ' field (0,0) failing the Double conversion.
            SyncLock ctlTradeInheritedListview

                Dim shtSeq As Short

                Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrMessage)
                If CType(lobjRecordHelper.getField(0, 0), Double) = 1 Then
                    'do nothig

                ElseIf (lobjRecordHelper.numberOfRecords() >= 5) Then

                    ' An empty grid means this is the initial load, not an incremental add.
                    If ctlTradeInheritedListview.GetItemCount() <= 0 Then
                        ' Field (0,4) is set to -1 before the helper is handed to SetMessage.
                        lobjRecordHelper.setField(0, 4, -1)

                        If lobjRecordHelper.records.Length > 5 Then
                            ' Builds a new message from the text after the last "~" of the
                            ' original, padded with "~" on both sides, so that text gets parsed as
                            ' its own record.
                            Dim lstrNewTotalRecord As String = "~" & pstrMessage.Substring(pstrMessage.LastIndexOf("~"), pstrMessage.Length - pstrMessage.LastIndexOf("~")) & "~~~"
                            Dim lobjNewTotalRec As New RecordSplitter.RecordHelper(lstrNewTotalRecord)
                            lobjNewTotalRec.records(1) = lobjRecordHelper.getRecord(1)
                            ' Record 1 is copied from the original message, and the trailing
                            ' record is copied to index 5, where getFieldByName reads "Value".
                            ' That value becomes the starting total, overwriting any earlier one.
                            lobjNewTotalRec.records(5) = lobjNewTotalRec.records(2)
                            mdmlTotalTradeValue = lobjNewTotalRec.getFieldByName(5, "Value", 1)

                        End If
                        ' Hands the whole parsed message to the grid and then refreshes the trade
                        ' label and focus. The incremental total code below is skipped for this
                        ' message.
                        ctlTradeInheritedListview.SetMessage(lobjRecordHelper)
                        GetTradeLablelNSetFocus(Nothing, False)

                        Exit Sub

                    End If

                    Dim lstrOrderId As String

                    ' Record 5 is the trade being added. If its first field is empty, the message
                    ' is dropped before any layout is suspended.
                    lstrOrderId = lobjRecordHelper.getField(5, 0)

                    If lstrOrderId.Length <= 0 Then
                        Exit Sub
                    End If
                    Dim dblTradeValue As Double

                    Try

                        ' Layout and painting stay suspended during the insert. EndUpdate and
                        ' ResumeLayout sit outside the inner try, so they run even if the value
                        ' lookup fails.
                        Me.ctlTradeInheritedListview.SuspendLayout()
                        Me.ctlTradeInheritedListview.BeginUpdate()
                        shtSeq = 0
                        ' If the insert throws, it is logged and tried once more. A second failure
                        ' is only logged, and the value code below still runs.
                        Try
                            ctlTradeInheritedListview.insertItem(lobjRecordHelper, 5, Nothing)

                        Catch objexception As System.Exception
                            Logger.WriteLog("Error in order addTrdEntry Inseting New Record." & objexception.Message)
                            Try
                                ctlTradeInheritedListview.insertItem(lobjRecordHelper, 5, Nothing)
                            Catch ex As Exception
                                Logger.WriteLog("Screwed up Tata Byee Byee")
                            End Try
                        End Try

                        ' The TOTALVALUE key map gives the actual column name, which gives the
                        ' grid column index holding each row's value.
                        Dim lintTotalValueColIndex As Integer = ctlTradeInheritedListview.GetColumnIndex(CType((MyBase.GetValue(KeyMapConstants.TOTALVALUE, "")), FormColumnMap).ActualColumnName)

                        ' shtSeq is 0, so the value is read from the grid's first row.
                        dblTradeValue = CType(ctlTradeInheritedListview.GetItemAt(CInt(shtSeq), lintTotalValueColIndex), Double)
                        ' Decimal total plus a Double value. For example, a total of 1500 plus a
                        ' new row value of 250.5 gives 1750.5, and the panel shows "Tot.Trd.Val.
                        ' =1750.5".
                        mdmlTotalTradeValue = mdmlTotalTradeValue + dblTradeValue
                        sbpTradesTotal.Text = "Tot.Trds. = " & ctlTradeInheritedListview.GetItemCount()
                        sbpTradedValue.Text = "Tot.Trd.Val. =" & mdmlTotalTradeValue

                    Catch ex As Exception
                    End Try
                    ' Pairs with BeginUpdate and SuspendLayout above, so the grid repaints with
                    ' the new row.
                    Me.ctlTradeInheritedListview.EndUpdate()
                    Me.ctlTradeInheritedListview.ResumeLayout()
                End If

            End SyncLock

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
