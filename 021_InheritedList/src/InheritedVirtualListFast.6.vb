Option Strict Off
Imports System.Text
Imports Constants.General
Imports Constants.OrderConstants
Imports Utilities.UtilitiesHelper

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region "Variable Declarations"

    Private Event RefreshListView As RefreshListViewEventHandler

#End Region

    ''' <summary>
    ''' Builds the upload text for the checked rows in the index window that starts at ItemCount.
    ''' Each row becomes one pipe-delimited record preceded by "~" and ending with the login key.
    ''' Any error shows a message and returns an empty string.
    ''' </summary>
    Public Function GetAllOrders(ByVal ItemCount As Integer, ByVal AdminUsrId As String, _
                                 ByRef UtilityLoginDetails As UtilityLoginDetails, ByRef UtilityScriptSql As UtilityScritSql, _
                                 ByRef UtilityScript As UtilityScript, ByRef DefaultProtectionPercentage As Double, _
                                 Optional ByVal DefBulkOrdCount As Integer = 1) As String
        ' Handlers run before any row is read, so the grid state they leave is what gets uploaded.
        RaiseEvent RefreshListView()
        Dim sbOrdStr As StringBuilder = New StringBuilder
        Dim itmBulkOrd As ListViewItem
        Dim sSeg As String
        Dim Sym As String
        Dim Scrip As String
        Dim StrikePrice As String
        Dim OrdType As String
        Dim strOrdType As String
        Dim OType As String
        Dim Stock As String
        Dim SLPrice As String
        Dim Series As String
        Dim Exchange As String
        Dim NoOfRows As Integer
        'IOC Order
        Dim AlgID As String

        'PAR order for ZALVITRO
        Dim strMinFillAccept As String

        Dim IRDAFlag As String

        Dim strSchedule As String

        Dim User As String
        Dim sExpiryDate As Long
        Dim sUID As String
        Dim ExpDate As String
        Dim StrikePriceVal As String

        Dim AccOrg As String
        Dim intExId As Integer
        Dim strExId As String
        Dim intMktSegmntID As Integer
        Dim intScript As Integer
        Dim aryBOIds() As String
        Dim intBOCode As Integer
        Dim strBOUserId As String

        Dim strSubmitUser As String
        Dim strTMARK As String
        Dim strRetType As String

        Dim strReleasedQty As String
        Dim strCalledPrice As String
        Dim strtxtSL As String
        Dim OrderChangeReason As String

        Try
            Cursor = Cursors.WaitCursor
            sbOrdStr.Clear()
            Dim intBulkOrderItemNo As Integer = 0

            Dim nPartOrdItmCnt As Integer = 0

            nPartOrdItmCnt = ItemCount
            ' The window includes both ends, so DefBulkOrdCount + 1 indices are scanned. With the
            ' default of 1, rows ItemCount and ItemCount + 1 are read.
            For idxCOunt As Integer = ItemCount To ItemCount + (DefBulkOrdCount)
                NoOfRows = Items.Count
                ' Past the end of the grid, the text built so far is returned without the closing
                ' "~", so the last batch can hold fewer rows than the window.
                If idxCOunt >= NoOfRows Then
                    Return sbOrdStr.ToString()
                End If

                itmBulkOrd = Items.Item(idxCOunt)
                ' When checkboxes are shown and the checkbox column is not saved, row 0 is never
                ' turned into an order, even if it is checked.
                If idxCOunt = 0 AndAlso CheckBoxes = True AndAlso mblnSaveCheckBoxColumn = False Then
                    'This 0th entry must be created by another way if user has items selected and .append a row entry is done before it shows the filtered entries looks.
                Else
                    ' Unchecked rows add nothing, not even a separator.
                    If itmBulkOrd.Checked = False Then
                        Continue For
                    End If
                    sSeg = itmBulkOrd.SubItems.Item(1).Text
                    ' Only the first processed row of a call is prefixed with the starting index,
                    ' for example "5~". Later rows get a bare "~" separator.
                    If nPartOrdItmCnt = ItemCount Then
                        sbOrdStr.Append(nPartOrdItmCnt & "~")
                    Else
                        sbOrdStr.Append("~")
                    End If
                    ' Column 1 holds the segment. Equity and EGR rows build a security record;
                    ' every other segment builds a contract record with expiry, strike and option
                    ' type.
                    If sSeg = MKT_EQUITY Or sSeg = MKT_EGR Then

                        Exchange = itmBulkOrd.SubItems.Item(0).Text
                        Sym = itmBulkOrd.SubItems.Item(1).Text.Trim
                        OrdType = itmBulkOrd.SubItems.Item(2).Text
                        Stock = itmBulkOrd.SubItems.Item(3).Text.Trim
                        OType = itmBulkOrd.SubItems.Item(4).Text
                        AccOrg = itmBulkOrd.SubItems.Item(16).Text
                        IRDAFlag = itmBulkOrd.SubItems.Item(14).Text.Trim
                        'IOC Order
                        strRetType = GetRetentionTypeId(IRDAFlag)

                        sbOrdStr.Append(mstrMsgCode & mstrTblName & mstrAddOrdercd & mstrDirection) 'T9,1,Add,1
                        intExId = mobjUtilityEMS.GetExchangeId(Exchange)
                        ' The SQL-backed lookup is used whenever it is supplied. The other lookup
                        ' is keyed by the numeric exchange id instead of the exchange text.
                        If Not UtilityScriptSql Is Nothing Then
                            If sSeg = MKT_EGR Then
                                SecurityInfo = UtilityScriptSql.GetScript(Exchange, MKT_EGR_VALUE, Stock, OType)
                            Else
                                SecurityInfo = UtilityScriptSql.GetScript(Exchange, MKT_EQUITY_VALUE, Stock, OType)
                            End If

                        Else
                            If sSeg = MKT_EGR Then
                                SecurityInfo = UtilityScript.GetScript(intExId, MKT_EGR_VALUE, Stock, OType)
                            Else
                                SecurityInfo = UtilityScript.GetScript(intExId, MKT_EQUITY_VALUE, Stock, OType)
                            End If
                        End If
                        ' When no script matches, nothing follows the "~" already written for this
                        ' row.
                        If Not SecurityInfo Is Nothing Then

                            sbOrdStr.Append(appendBlankSpaces(SecurityInfo.Id, 10)) '10,99
                            sbOrdStr.Append(mstrISINNo) 'ISIN NO                    
                            sbOrdStr.Append(appendBlankSpaces(SecurityInfo.Name.Trim, 10))
                            sbOrdStr.Append(appendBlankSpaces(itmBulkOrd.SubItems.Item(3).Text.Trim, 20)) '30,99
                            sbOrdStr.Append(appendBlankSpaces(itmBulkOrd.SubItems.Item(4).Text, 2))
                            ExpDate = ""
                            sbOrdStr.Append(appendBlankSpaces(ExpDate, 10)) ' 42,10
                            StrikePriceVal = ""
                            sbOrdStr.Append(appendBlankSpaces(StrikePriceVal, 20)) ' 52,20
                            sbOrdStr.Append(appendBlankSpaces("", 10)) ' 72,10

                            sbOrdStr.Append(mstrMsgType) ' Msg Type 1
                            If sSeg = MKT_EGR Then
                                sbOrdStr.Append(MKT_EGR_VALUE) ' 55
                                sbOrdStr.Append("7")
                            Else
                                sbOrdStr.Append(MKT_EQUITY_VALUE) ' 54
                                sbOrdStr.Append(MKT_EQUITY_VALUE)
                            End If
                            sbOrdStr.Append(mstrFiller)  'Fill
                            sbOrdStr.Append(intExId)
                            sbOrdStr.Append(intExId)
                            ' ZALVITRO puts "-1" in the first token slot and the script token in the
                            ' second. Other exchanges use the reverse order.
                            If intExId = EX_ZALVITRO_VALUE Then
                                sbOrdStr.Append(appendBlankSpaces("-1", 10)) '1,1 Add
                                sbOrdStr.Append(appendBlankSpaces(SecurityInfo.Token, 10))  '112,5
                            Else
                                sbOrdStr.Append(appendBlankSpaces(SecurityInfo.Token, 10))  '112,5
                                sbOrdStr.Append(appendBlankSpaces("-1", 10)) '1,1 Add

                            End If
                            sbOrdStr.Append(mstrMsgOrgTime) 'Msg Org Time 112,5
                            sbOrdStr.Append(mstrPurpose)  'purpose 
                            sbOrdStr.Append("|") 'parent order no
                            sbOrdStr.Append("0|") ' ' last modified time 
                            sbOrdStr.Append("0|") 'data iven by the client
                            sbOrdStr.Append("|") ' vendor id
                            sbOrdStr.Append("2000|") 'Version No
                            sbOrdStr.Append("0|0|0|") '' Batch Number

                            'Changes in JBOSS XML format
                            'Changes given in Jboss XML format ( Remove username and add SubuserId)

                            intBOCode = -1

                            ' SubUserBackOfficeIds and SubUserIds are read as parallel arrays: the
                            ' position of the account code in the first picks the sub-user id from
                            ' the second. A missing list, an empty list or no match all write
                            ' "0|".
                            If Not UtilityLoginDetails.SubUserBackOfficeIds Is Nothing Then
                                aryBOIds = UtilityLoginDetails.SubUserBackOfficeIds
                                If aryBOIds.Length > 0 Then
                                    intBOCode = Array.IndexOf(aryBOIds, AccOrg)
                                    strBOUserId = ""
                                    If intBOCode <> -1 Then
                                        strBOUserId = UtilityLoginDetails.SubUserIds(intBOCode)
                                        sbOrdStr.Append(strBOUserId & "|")
                                    Else
                                        sbOrdStr.Append("0|")
                                    End If

                                Else
                                    sbOrdStr.Append("0|")
                                End If
                            Else
                                sbOrdStr.Append("0|")
                            End If

                            ' The client code from column 18 is sent only for ZALVITRO and NSE rows
                            ' that are not proprietary ("2" or "Pro"). All other rows get an empty
                            ' field.
                            If intExId = EX_ZALVITRO_VALUE Or intExId = EX_NSE_VALUE Then
                                If itmBulkOrd.SubItems(15).Text.Trim = "2" Or itmBulkOrd.SubItems(15).Text.Trim = "Pro" Then
                                    sbOrdStr.Append("|")
                                Else
                                    sbOrdStr.Append(itmBulkOrd.SubItems.Item(18).Text.Trim & "|")

                                End If
                            Else
                                sbOrdStr.Append("|") ' 22,60 
                            End If

                            sbOrdStr.Append("1|") ' Vendor Client Id
                            sbOrdStr.Append("0|") '  Modified Time
                            strOrdType = itmBulkOrd.SubItems.Item(19).Text.Trim
                            sbOrdStr.Append(GetOrderTypeIdContract(strOrdType) & "|") ' order type 
                            ' Only "B", in either case, is a buy; any other text in column 2 is
                            ' sent as a sell.
                            If OrdType.ToUpper = "B" Then
                                sbOrdStr.Append(BUY_VALUE & "|") ' buy sell
                            Else
                                sbOrdStr.Append(SELL_VALUE & "|") ' buy sell
                            End If
                            sbOrdStr.Append(itmBulkOrd.SubItems(9).Text & "|") ' Qty
                            sbOrdStr.Append(itmBulkOrd.SubItems(9).Text & "|") ' unfilledQty
                            sbOrdStr.Append(itmBulkOrd.SubItems(12).Text & "|0|") ' filledQty
                            sbOrdStr.Append("0|0|") '' Trigger Price
                            StrikePrice = itmBulkOrd.SubItems(10).Text.Trim
                            sbOrdStr.Append(StrikePrice & "|") '' limit price
                            SLPrice = itmBulkOrd.SubItems(11).Text.Trim
                            ' An empty stop-loss cell is sent as 0.
                            If SLPrice.Length = 0 Then
                                sbOrdStr.Append("0|") '' stop loss price  
                            Else
                                sbOrdStr.Append(SLPrice & "|") '     
                            End If
                            sbOrdStr.Append("0|") 'Averagabe price
                            sbOrdStr.Append("0|0|0|") '' Not Held
                            sbOrdStr.Append("|") ' Parent Client Stamp
                            sbOrdStr.Append("0|0|") 'last filled qty 
                            ' Only the exact text "Client" sends the account code; anything else
                            ' is sent as BROKER.
                            If itmBulkOrd.SubItems(15).Text = "Client" Then
                                sbOrdStr.Append(AccOrg)
                            Else
                                sbOrdStr.Append("BROKER")
                            End If
                            ' The next field carries price protection only for ZALVITRO RL orders whose
                            ' limit price is empty or zero. OrElse keeps an empty price away from
                            ' CDec, but a non-numeric price throws and ends the call in the Catch.
                            sbOrdStr.Append("|0|") 'Stamo duty paid flag
                            'Changes Trigger Price not use
                            If intExId = EX_ZALVITRO_VALUE AndAlso (StrikePrice.Trim.Length = 0 OrElse CDec(StrikePrice) = 0) AndAlso strOrdType = ORDER_TYPE_RL Then
                                ' Precedence is the row's stop-loss price, then the script's own
                                ' default percentage, then DefaultProtectionPercentage, else an
                                ' empty field. Values are scaled by 100000000, so 2.5 is sent as
                                ' 250000000.
                                If Not String.IsNullOrWhiteSpace(SLPrice) Then
                                    sbOrdStr.Append(CDbl(SLPrice) * 100000000)
                                Else
                                    If SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(SecurityInfo.defaultProtPer) AndAlso CDbl(SecurityInfo.defaultProtPer) > 0 Then
                                        sbOrdStr.Append(CDbl(SecurityInfo.defaultProtPer) * 100000000)
                                    Else
                                        If DefaultProtectionPercentage > 0.0 Then
                                            sbOrdStr.Append(DefaultProtectionPercentage * 100000000)
                                        Else
                                            sbOrdStr.Append("")
                                        End If
                                    End If
                                End If
                            Else
                                sbOrdStr.Append("")
                            End If

                            sbOrdStr.Append("|T|") 'quote type
                            sbOrdStr.Append("0|0|||") '' strategy type

                            ' NSE always gets "0" here. Other exchanges get the retention id
                            ' derived from column 14.
                            If mobjUtilityEMS.GetExchangeId(Exchange) = EX_NSE_VALUE Then
                                sbOrdStr.Append("0|")
                            Else
                                sbOrdStr.Append(strRetType & "|") '' Broker Type 
                            End If
                            sbOrdStr.Append("0|") ''routing type
                            ' Category "1" or "Client" in column 15 is sent as 1, and anything
                            ' else as 2.
                            If itmBulkOrd.SubItems.Item(15).Text.Trim = "1" Or itmBulkOrd.SubItems.Item(15).Text.Trim = "Client" Then
                                sbOrdStr.Append("1|") ' Order category
                            Else
                                sbOrdStr.Append("2|") ' Order category
                            End If
                            sbOrdStr.Append("|") '' settlment bank

                            '''' ZALVITRO Bulk Order Reason 
                            OrderChangeReason = itmBulkOrd.SubItems.Item(17).Text()
                            ' For ZALVITRO, the order reason in column 17 maps INSTITUTION to 90 and
                            ' SPLCLI to 40. Anything else, including an empty cell, maps to 30,
                            ' and other exchanges leave the field empty.
                            If intExId = EX_ZALVITRO_VALUE Then ''' ZALVITRO
                                If OrderChangeReason = INSTITUTION Then
                                    sbOrdStr.Append("90|") '' Order category
                                ElseIf OrderChangeReason = SPLCLI Then
                                    sbOrdStr.Append("40|") '' Order category
                                Else 'CLIENT
                                    sbOrdStr.Append("30|") '' Order category
                                End If
                            Else
                                sbOrdStr.Append("|") '' Order category
                            End If
                            '''' End 

                            sbOrdStr.Append("|||0|") ''strategy id
                            sbOrdStr.Append(AdminUsrId.Trim & "|") ''sucod
                            User = itmBulkOrd.SubItems.Item(23).Text.Trim
                            sbOrdStr.Append(User & "^|") ''User


                            If intExId = EX_ZALVITRO_VALUE Then
                                sbOrdStr.Append("0|0|||0|0|") '' limit disclosed qty, stop loss disctosed str id, Tmark
                            Else
                                strSubmitUser = UtilityLoginDetails.UserId
                                sbOrdStr.Append("|0|" & strSubmitUser & "||0|0|") '' limit disclosed qty, stop loss disctosed str id, Tmark
                            End If
                            ' The equity record sends mlngUserId here, while the commodity record
                            ' sends UtilityLoginDetails.UserId. DateTime.Now is written in the
                            ' current culture's default format.
                            sbOrdStr.Append(mlngUserId & "|" & DateTime.Now & "|||") '' Login non Login Deals Desc
                            sbOrdStr.Append(GetOrderTypeIdContract(strOrdType) & "|") 'OTYID
                            sbOrdStr.Append("|") '' Order validity
                            OType = itmBulkOrd.SubItems.Item(20).Text.Trim
                            ' Only rows marked "INTRADAY" in column 20 refuse partial fills. Any
                            ' other text, including an empty cell, allows them.
                            If OType = "INTRADAY" Then
                                sbOrdStr.Append("N|") '' Allow partial Fill
                            Else
                                sbOrdStr.Append("Y|") '' Allow partial Fill
                            End If
                            sbOrdStr.Append("|") '' Varaint
                            sbOrdStr.Append("|") '' Disclosed qty
                            'IOC Order
                            AlgID = "0"
                            AlgID = itmBulkOrd.SubItems.Item(13).Text.Trim
                            ' Only the PARAMORDERIOC marker is turned into "1". Any other text in
                            ' column 13 is sent unchanged as the execution instruction.
                            If AlgID = PARAMORDERIOC Then
                                AlgID = "1"
                            End If
                            sbOrdStr.Append(AlgID & "|") ' Exec Inst
                            sbOrdStr.Append("|")

                            'PAR order for ZALVITRO
                            strMinFillAccept = itmBulkOrd.SubItems.Item(22).Text.Trim
                            If strMinFillAccept = "Y" Then
                                sbOrdStr.Append("Y|") ' Exec Inst
                            Else
                                sbOrdStr.Append("N|") ' Exec Inst
                            End If


                            sbOrdStr.Append("0|") ''on Behalf of user 
                            sbOrdStr.Append("0|") ''  for user id 
                            sbOrdStr.Append(UtilityLoginDetails.LoginKeyValue) 'Login key
                        End If
                    Else
                        'Handling Bulk order for commodity

                        Exchange = itmBulkOrd.SubItems.Item(0).Text
                        Sym = itmBulkOrd.SubItems.Item(1).Text.Trim
                        Scrip = itmBulkOrd.SubItems.Item(3).Text.Trim
                        Series = itmBulkOrd.SubItems.Item(5).Text.Trim
                        ExpDate = itmBulkOrd.SubItems.Item(6).Text.Trim
                        StrikePrice = itmBulkOrd.SubItems.Item(7).Text.Trim
                        OType = itmBulkOrd.SubItems.Item(8).Text.Trim

                        'AutoSqOff Available at perticular Time
                        strSchedule = itmBulkOrd.SubItems.Item(13).Text
                        'IOC Order
                        IRDAFlag = itmBulkOrd.SubItems.Item(14).Text.Trim

                        OrdType = itmBulkOrd.SubItems.Item(19).Text.Trim

                        strExId = mobjUtilityEMS.GetExchangeId(Exchange).Trim
                        Sym = itmBulkOrd.SubItems.Item(1).Text.Trim
                        intScript = mobjUtilityEMS.GetExchangeId(Exchange)
                        intMktSegmntID = mobjUtilityEMS.GetMarketId(Sym)
                        Dim intSegntID As Integer = UtilityEMS.GetSegmentIDBasedonInstrument(Series, "N", Exchange)
                        ' As in the equity branch, the SQL-backed lookup is used when it is
                        ' present.
                        If Not UtilityScriptSql Is Nothing Then
                            sExpiryDate = UtilityScriptSql.GetLongExpiryDateForScript(Exchange, ExpDate, intMktSegmntID)
                        Else
                            sExpiryDate = UtilityScript.GetLongExpiryDateForScript(intScript, ExpDate, intMktSegmntID)
                        End If

                        ' "-1" is kept when column 7 is empty, and it is passed to the contract
                        ' lookup and written into the record.
                        StrikePriceVal = CType(-1, String)


                        StrikePrice.Trim()
                        If StrikePrice <> "" Then
                            StrikePriceVal = UtilityScript.GetActualStrikePrice(StrikePrice, intMktSegmntID)
                        End If
                        If Not UtilityScriptSql Is Nothing Then
                            ContractInfo = CType(UtilityScriptSql.GetScript(intScript, intMktSegmntID, Scrip, Series, sExpiryDate, StrikePriceVal, OType), Utilities.ContractBase)
                        Else
                            ContractInfo = CType(UtilityScript.GetScript(intScript, intMktSegmntID, Scrip, Series, sExpiryDate, StrikePriceVal, OType), Utilities.ContractBase)
                        End If
                        'Commodity Market
                        'CRUDEOIL Market have wrong series (Which is DI) So just for BULK Order for CRUDEOIL market only we have to change the DI to *D As Per Exchange Instructions ON HH, 11th Nov 2013
                        Dim strSeriesField As String = mstrSeries
                        If intScript = EX_DGCX_VALUE AndAlso intMktSegmntID = MKT_COMMODITIES_VALUE Then
                            ' The field is written after the scrip in place of a series taken from
                            ' the row.
                            strSeriesField = "*D"
                        End If

                        If Not ContractInfo Is Nothing Then
                            sbOrdStr.Append(mstrMsgCode & mstrTblName & mstrAddOrdercd & mstrDirection) 'T9,1,Add,1 
                            If Not ContractInfo Is Nothing Then
                                sbOrdStr.Append(appendBlankSpaces(ContractInfo.Id, 10))
                            Else
                                sbOrdStr.Append("") '10,99
                            End If
                            sbOrdStr.Append(mstrISINNo) 'ISIN NO
                            sbOrdStr.Append(appendBlankSpaces(Series.Trim, 10))
                            ' SLB contracts send the contract's SCFiller1 in the scrip field
                            ' instead of the grid text.
                            If intMktSegmntID = MKT_SLB_VALUE Then
                                sbOrdStr.Append(appendBlankSpaces(ContractInfo.SCFiller1, 20)) '30,99 
                            Else
                                sbOrdStr.Append(appendBlankSpaces(itmBulkOrd.SubItems.Item(3).Text.Trim, 20)) '30,99
                            End If
                            sbOrdStr.Append(strSeriesField)
                            sbOrdStr.Append(appendBlankSpaces(sExpiryDate, 10)) ' 42,10
                            sbOrdStr.Append(appendBlankSpaces(StrikePriceVal, 20)) ' 52,20
                            sbOrdStr.Append(appendBlankSpaces(OType, 10)) ' 72,10


                            sbOrdStr.Append(mstrMsgType) ' Msg Type -  1,1
                            ' The ITP segment is sent as "0" in the market segment slot.
                            If intMktSegmntID = MKT_ITP_VALUE Then ''ITP Order -1,1
                                sbOrdStr.Append("0")
                            Else
                                sbOrdStr.Append(intMktSegmntID)
                            End If
                            sbOrdStr.Append(intSegntID)
                            sbOrdStr.Append(mstrFiller)  'Fill -1,13
                            sbOrdStr.Append(strExId)
                            sbOrdStr.Append(strExId)
                            sbOrdStr.Append(appendBlankSpaces(ContractInfo.Id, 10))
                            sbOrdStr.Append(mstrToken2) '' -1,1
                            sbOrdStr.Append(mstrMsgOrgTime) 'Msg Org Time 112,5
                            sbOrdStr.Append(mstrPurpose)  'purpose 
                            sbOrdStr.Append("|") 'parent order no
                            sbOrdStr.Append("0|") ' ' last modified time 
                            sbOrdStr.Append("0|") 'data iven by the client
                            sbOrdStr.Append("|") ' vendor id
                            sbOrdStr.Append("2000|") 'Version No
                            sbOrdStr.Append("0|0|0|") '' Batch Number

                            'Changes in JBOSS XML format
                            'Changes given in Jboss XML format ( Remove username and add SubuserId)

                            AccOrg = itmBulkOrd.SubItems.Item(16).Text

                            intBOCode = -1

                            If Not UtilityLoginDetails.SubUserBackOfficeIds Is Nothing Then
                                aryBOIds = UtilityLoginDetails.SubUserBackOfficeIds
                                If aryBOIds.Length > 0 Then
                                    intBOCode = Array.IndexOf(aryBOIds, AccOrg)
                                    strBOUserId = ""
                                    If intBOCode <> -1 Then
                                        strBOUserId = UtilityLoginDetails.SubUserIds(intBOCode)
                                        sbOrdStr.Append(strBOUserId & "|")
                                    Else
                                        sbOrdStr.Append("0|")
                                    End If

                                Else
                                    sbOrdStr.Append("0|")
                                End If
                            Else
                                sbOrdStr.Append("0|")
                            End If

                            strtxtSL = itmBulkOrd.SubItems.Item(18).Text

                            If itmBulkOrd.SubItems(15).Text.Trim = "2" Or itmBulkOrd.SubItems(15).Text.Trim = "Pro" Then
                                sbOrdStr.Append("|")
                            Else
                                sbOrdStr.Append(strtxtSL & "|")
                            End If
                            sbOrdStr.Append("1|") ' Vendor Client Id
                            sbOrdStr.Append("0|") '  Modified Time
                            ' Column 19 is written twice: here as the order type and later as the
                            ' order status id.
                            strReleasedQty = itmBulkOrd.SubItems.Item(19).Text.Trim
                            sbOrdStr.Append(strReleasedQty & "|") ' order type

                            strTMARK = itmBulkOrd.SubItems(2).Text.Trim
                            ' Only "B", in either case, is a buy; any other text is sent as a
                            ' sell.
                            If strTMARK.ToUpper = "B" Then
                                sbOrdStr.Append(BUY_VALUE & "|") ' buy sell
                            Else
                                sbOrdStr.Append(SELL_VALUE & "|") ' buy sell
                            End If

                            sbOrdStr.Append(itmBulkOrd.SubItems(9).Text.Trim & "|") ' Qty
                            sbOrdStr.Append(itmBulkOrd.SubItems(9).Text.Trim & "|") ' unfilledQty
                            sbOrdStr.Append(itmBulkOrd.SubItems(12).Text.Trim & "|0|") ' filledQty
                            sbOrdStr.Append("0|0|") '' Trigger Price

                            sbOrdStr.Append(itmBulkOrd.SubItems(10).Text.Trim & "|") '' limit price

                            strCalledPrice = itmBulkOrd.SubItems.Item(11).Text.Trim
                            If strCalledPrice.Length = 0 Then
                                sbOrdStr.Append("0|") '' stop loss price  
                            Else
                                sbOrdStr.Append(strCalledPrice & "|") '     
                            End If
                            sbOrdStr.Append("0|") 'Averagabe price
                            sbOrdStr.Append("0|0|0|") '' Not Held
                            sbOrdStr.Append("0|") ' Parent Client Stamp
                            sbOrdStr.Append("0|0|") 'last filled qty 


                            ' In this branch, category "1" also counts as a client, and the
                            ' account code is sent together with its separator.
                            If itmBulkOrd.SubItems(15).Text = "1" Or itmBulkOrd.SubItems(15).Text = "Client" Then
                                sbOrdStr.Append(itmBulkOrd.SubItems(16).Text.Trim & "|")
                            Else
                                sbOrdStr.Append("BROKER|")
                            End If

                            sbOrdStr.Append("0|") 'Stamo duty paid flag

                            ' Protection here applies only when the exchange id is EX_ZALVITRO_VALUE, the
                            ' market id is the derivative or currency value, and the order type is market.
                            ' There is no stop-loss source; the contract default comes before
                            ' DefaultProtectionPercentage, and both are scaled by 100000000.
                            If intScript = EX_ZALVITRO_VALUE AndAlso (intMktSegmntID = MKT_DERIVATIVE_VALUE OrElse intMktSegmntID = MKT_CURRENCY_VALUE) AndAlso OrdType = ORDER_TYPE_MKT_VALUE Then
                                If ContractInfo.IsDefaultOrdSettings AndAlso IsNumeric(ContractInfo.defaultProtPer) AndAlso CDbl(ContractInfo.defaultProtPer) > 0 Then
                                    sbOrdStr.Append(CDbl(ContractInfo.defaultProtPer) * 100000000)
                                Else
                                    If DefaultProtectionPercentage > 0.0 Then
                                        sbOrdStr.Append(DefaultProtectionPercentage * 100000000)
                                    Else
                                        sbOrdStr.Append("")
                                    End If
                                End If
                            Else
                                sbOrdStr.Append("")
                            End If

                            sbOrdStr.Append("|T|") 'quote type

                            sbOrdStr.Append("0|0|||") '' strategy type 

                            Dim dtINstExpDate As DateTime
                            Dim nDiff As Long
                            Dim strCntExpDate As String
                            Dim strInstExpDate As String
                            strInstExpDate = ""
                            strInstExpDate = itmBulkOrd.SubItems.Item(21).Text.Trim


                            'Send Expiry date of Instrument for positions of "FORWARDS"
                            'Send The No. of days to the Instrument Expire
                            If Exchange = EX_MCX OrElse Exchange = EX_NCDEX Then
                                ' For MCX and NCDEX, the field carries seconds from a base date to
                                ' the instrument expiry in column 21. MCX counts from 1970-01-01
                                ' and NCDEX from 1980-01-01, so an NCDEX expiry of 1980-01-02
                                ' gives 86400. An empty cell gives 0, and the text "1" is sent as
                                ' 1.
                                nDiff = 0
                                strCntExpDate = "1980-01-01"
                                If Exchange = EX_MCX Then
                                    strCntExpDate = "1970-01-01"
                                Else
                                    If Exchange = EX_NCDEX Then
                                        strCntExpDate = "1980-01-01"
                                    End If

                                End If

                                dtINstExpDate = Nothing

                                If Not itmBulkOrd.SubItems.Item(21).Text.Trim = "" Then

                                    If itmBulkOrd.SubItems.Item(21).Text.Trim = "1" Then
                                        nDiff = 1
                                    Else
                                        ' CDate reads column 21 in the current culture. Text it
                                        ' cannot parse throws and aborts the whole call.
                                        nDiff = DateDiff(DateInterval.Second, CDate(strCntExpDate), CDate(strInstExpDate))
                                    End If

                                End If

                                With Me
                                    ' Retention flag "1" replaces any computed value with -1.
                                    If IRDAFlag = "1" Then '' This Loop Written Because suppose you pass zero it is comming but till GTC and in Dataview We cann't pass manully
                                        nDiff = -1
                                    End If
                                    sbOrdStr.Append(nDiff & "|")
                                End With
                            Else
                                ' Other exchanges get the column 21 text unchanged.
                                sbOrdStr.Append(strInstExpDate & "|") ''Days Before Instrument Expire
                            End If

                            sbOrdStr.Append("0|")
                            sbOrdStr.Append(itmBulkOrd.SubItems.Item(15).Text.Trim & "|") '' Broker type

                            ' ZALVITRO SLB leaves the routing type empty; everything else sends 0.
                            If intScript = EX_ZALVITRO_VALUE AndAlso intMktSegmntID = MKT_SLB_VALUE Then ''' ZALVITRO STOCK LEVEL MARGIN
                                sbOrdStr.Append("|") '' routing type
                            Else
                                sbOrdStr.Append("0|") '' routing type 
                            End If

                            '''''GIVEN ZALVITRO Bulk Order Reason 
                            OrderChangeReason = itmBulkOrd.SubItems.Item(17).Text()
                            If intScript = EX_ZALVITRO_VALUE Then ''' ZALVITRO
                                If OrderChangeReason = INSTITUTION Then
                                    sbOrdStr.Append("90|") '' Order category
                                ElseIf OrderChangeReason = SPLCLI Then
                                    sbOrdStr.Append("40|") '' Order category
                                Else 'CLIENT
                                    sbOrdStr.Append("30|") '' Order category
                                End If
                            Else
                                sbOrdStr.Append("|") '' Order category
                            End If

                            sbOrdStr.Append("|||0|") ''strategy id
                            sbOrdStr.Append(AdminUsrId.Trim & "|") ''Admin UserId
                            User = itmBulkOrd.SubItems.Item(23).Text.Trim
                            sbOrdStr.Append(User & "^|") ''User

                            If intScript = EX_ZALVITRO_VALUE Then
                                ' intMktSegmntID is the market id of the segment in column 1. Only ZALVITRO SLB rows leave
                                ' the first disclosed-quantity field empty.
                                If intMktSegmntID <> MKT_SLB_VALUE Then
                                    sbOrdStr.Append("0|0|||0|0|") '' limit disclosed qty, stop loss disctosed str id, Tmark
                                Else
                                    sbOrdStr.Append("|0|||0|0|") '' limit disclosed qty, stop loss disctosed str id, Tmark
                                End If
                            Else
                                sUID = UtilityLoginDetails.UserId
                                sbOrdStr.Append("|0|" & sUID & "||0|0|") '' limit disclosed qty, stop loss disctosed str id, Tmark
                            End If
                            sbOrdStr.Append(UtilityLoginDetails.UserId & "|" & DateTime.Now & "|||") '' Login non Login Deals Desc
                            sbOrdStr.Append(strReleasedQty & "|") '' Order status id
                            sbOrdStr.Append("|") '' Order validity

                            OType = itmBulkOrd.SubItems.Item(20).Text.Trim
                            If OType = "INTRADAY" Then
                                sbOrdStr.Append("N|") '' Allow partial Fill
                            Else
                                sbOrdStr.Append("Y|") '' Allow partial Fill
                            End If
                            sbOrdStr.Append("|") '' Varaint
                            sbOrdStr.Append("|") '' Disclosed qty
                            strSchedule = itmBulkOrd.SubItems.Item(13).Text.Trim

                            Dim intISIce As Integer
                            intISIce = 0
                            ' Column 13 feeds both this Is_Ice flag, where only "1" gives 1, and
                            ' the order validity below.
                            If strSchedule = "1" Then
                                intISIce = 1
                            End If
                            sbOrdStr.Append(intISIce & "|") '' ' Is_Ice
                            sbOrdStr.Append("|")
                            sbOrdStr.Append("N|") '' On Behalf of Client


                            ' Retention flag "1" forces GTC validity in place of the column 13
                            ' text.
                            If IRDAFlag = "1" Then
                                strSchedule = RETENTION_GTC
                            End If

                            sbOrdStr.Append(strSchedule & "|") ''' Order Validity 

                            sbOrdStr.Append("0|") ''' Market Protection 

                            sbOrdStr.Append(UtilityLoginDetails.LoginKeyValue)
                        End If
                    End If
                    ' Counted even when the script or contract lookup found nothing; such a row
                    ' leaves only its "~" separator in the text.
                    nPartOrdItmCnt = nPartOrdItmCnt + 1

                    ' The batch is closed with "~" and returned here when the last index of the
                    ' window is a processed row, otherwise after the loop. For ItemCount 5 and DefBulkOrdCount 1 with both
                    ' rows checked, the text reads "5~<row 5>~<row 6>~".
                    If idxCOunt = (ItemCount + DefBulkOrdCount) Then
                        sbOrdStr.Append("~")
                        Return sbOrdStr.ToString()
                    End If
                End If
            Next

            Cursor = Cursors.Default
            If sbOrdStr.Length > 0 Then
                sbOrdStr.Append("~")
            End If
            Return sbOrdStr.ToString()
        Catch exp1 As Exception
            Cursor = Cursors.Default
            ' Any failure discards the whole batch, including ones already built. Examples are a
            ' grid row with fewer subitems than the indexes read, or a price or date that CDec,
            ' CDbl or CDate cannot parse.
            MessageBox.Show("Some Error Occured While upload the Order " & vbCrLf & exp1.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty
        Finally
            ' Resets the cursor on every path, including the returns from inside the loop.
            Cursor = Cursors.Default
        End Try
        ' Reached only if the Try block ends without returning.
        Return String.Empty
    End Function

End Class
