' Computes and shows the status-bar totals for the net-position list. After the list's items
' change, each row's quantity, value and profit columns are read as text, summed and rounded, then
' stored in form-level totals and written to the status-bar panels. Column positions come from
' form-level index fields, where -999 means there is no column to read. Every path through the
' totals pass ends by calling ShowStatusData, including the empty and failing cases. The same part
' of the form also declares the enums, structure and delegate signatures this form uses.
Option Strict Off
Option Explicit On
Imports GUI
Imports Constants.UserConstants.Parameters
Imports Constants.UserConstants.CSTRING_VALUES
Imports Infrastructure.Interfaces
Imports Constants.modConstants
Imports Constants

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region "Local Variables Decleartion"



#End Region

    ''' <summary>
    ''' Column header built as a copy of another header's text, alignment and width; nothing else of
    ''' the source header is carried over, and the source is left unchanged.
    ''' </summary>
    Public Class MyColumnHeader
        Inherits System.Windows.Forms.ColumnHeader
        Public Sub New(ByVal pobjColumnHeader As System.Windows.Forms.ColumnHeader)
            Me.Text = pobjColumnHeader.Text
            Me.TextAlign = pobjColumnHeader.TextAlign
            Me.Width = pobjColumnHeader.Width
        End Sub
    End Class

    ''' <summary>
    ''' Walks every row of the list once, reading each column as trimmed text, turning empty text
    ''' into 0 and adding the row's figures into running totals. After the loop the value totals are
    ''' rounded, copied to the g-prefixed form-level totals and shown. With no rows it shows a zero
    ''' summary without reading any column.
    ''' </summary>
    Private Sub FetchStatusDataAfterFiltered()

        ' APPLIED WHERE CLAUSE ON THE FLY ,THUS FETCHING DATA AFTER APPLYING FILTER
        Dim lstrExchange As String
        ' Holds the market as text, starting at "0". It carries over to later rows when the market
        ' column is absent, and non-numeric text leaves the market type as it was.
        Dim llngMarket As String 'Market segment.

        Dim llngMarketType As Integer

        ' Decimal places used when rounding the value totals: 2 by default, 4 once a
        ' currency-market row has been seen.
        Dim llngValueDivisor As Integer

        Dim lvarObject As Object

        Dim lstrBF_Qty As String
        Dim lstrBF_Value As String
        Dim lstrDP_Buy_Qty As String
        Dim lstrDP_Buy_Value As String
        Dim lstrDP_Sell_Qty As String
        Dim lstrDP_Sell_Value As String
        Dim lstrCF_Qty As String
        Dim lstrCF_Value As String
        Dim lstrPL As String

        Dim lstrMTM As String
        Dim lstrMTMPL As String
        Dim lstrMTM_NSE As String
        Dim lstrMTMPL_NSE As String


        If ctlInheritedList.GetItemCount > 0 Then

            sbarTotal.Text = "Tot. Recs.= " & ctlInheritedList.GetItemCount

            'Clear/Reset all aggregation variables to Zero.

            ClearALLTotalVariables()

            llngMarket = "0"

            llngMarketType = 0

            llngValueDivisor = 2


            Dim lLngItemCount As Integer = 0

            Try

                'The following loop calculates
                For lLngItemCount = 0 To ctlInheritedList.GetItemCount - 1
                    lvarObject = ctlInheritedList.GetModelObject(lLngItemCount)

                    ' -999 is the sentinel for an index with no column. Each read below is skipped
                    ' on it, leaving the matching field as it already was.
                    If lintExchColIndx <> -999 Then
                        lstrExchange = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintExchColIndx).Trim
                    End If

                    If lintMktColIndx <> -999 Then
                        llngMarket = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintMktColIndx).Trim
                    End If

                    If IsNumeric(llngMarket) Then
                        llngMarketType = CInt(llngMarket)
                        If llngMarketType = Constants.General.MKT_CURRENCY_VALUE Then
                            ' Once any row is a currency market, the totals are rounded to 4 places,
                            ' because nothing resets it inside the loop.
                            llngValueDivisor = 4
                        End If
                    End If

                    'Calculate Each total value as we traverse each row.

                    If lintBQTYColIndx <> -999 Then
                        lstrDP_Buy_Qty = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintBQTYColIndx).Trim
                        ' Integer.Parse accepts only whole-number text, so "1.5" or "1,000"
                        ' throws. An empty cell becomes 0. Any throw in the loop jumps to the
                        ' Catch, which clears the form-level totals and shows zero totals in the
                        ' status bar.
                        lintBQTY = Integer.Parse(CStr(IIf(lstrDP_Buy_Qty.Length > 0, lstrDP_Buy_Qty, 0)))
                    End If

                    If lintBVALColIndx <> -999 Then
                        lstrDP_Buy_Value = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintBVALColIndx).Trim
                        ' CDbl accepts decimal text, unlike the Integer.Parse used for quantities,
                        ' so a value of "1234.50" reads as 1234.5.
                        ldblBVAL = CDbl(IIf(lstrDP_Buy_Value.Length > 0, lstrDP_Buy_Value, 0))
                    End If

                    If lintSQTYColIndx <> -999 Then
                        lstrDP_Sell_Qty = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintSQTYColIndx).Trim
                        lintSQTY = Integer.Parse(CStr(IIf(lstrDP_Sell_Qty.Length > 0, lstrDP_Sell_Qty, 0)))
                    End If

                    If lintSVALColIndx <> -999 Then
                        lstrDP_Sell_Value = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintSVALColIndx).Trim
                        ldblSVAL = CDbl(IIf(lstrDP_Sell_Value.Length > 0, lstrDP_Sell_Value, 0))
                    End If

                    If lintCFQTYColIndx <> -999 Then
                        lstrCF_Qty = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintCFQTYColIndx).Trim
                        lintCFQTY = Integer.Parse(CStr(IIf(lstrCF_Qty.Length > 0, lstrCF_Qty, 0)))
                    End If

                    If lintCFVALColIndx <> -999 Then
                        lstrCF_Value = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintCFVALColIndx).Trim
                        ldblCFVAL = CDbl(IIf(lstrCF_Value.Length > 0, lstrCF_Value, 0))
                    End If

                    If lintBFQtyColIndx <> -999 Then
                        lstrBF_Qty = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintBFQtyColIndx).Trim
                        lintBFQTY = Integer.Parse(CStr(IIf(lstrBF_Qty.Length > 0, lstrBF_Qty, 0)))
                    End If

                    If lintBFValColIndx <> -999 Then
                        lstrBF_Value = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintBFValColIndx).Trim
                        ldblBFVAL = CDbl(IIf(lstrBF_Value.Length > 0, lstrBF_Value, 0))
                    End If

                    'SUM PL,MTM AND MTMPL

                    If lintPLIndex <> -999 Then
                        lstrPL = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintPLIndex).Trim
                        lDblPL = CDbl(IIf(lstrPL.Length > 0, lstrPL, 0))
                    End If

                    If lintMTMIndex <> -999 Then
                        lstrMTM = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintMTMIndex).Trim
                        ldblMTM = CDbl(IIf(lstrMTM.Length > 0, lstrMTM, 0))
                    End If

                    If lintMTMPLIndex <> -999 Then
                        lstrMTMPL = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintMTMPLIndex).Trim
                        ldblMTMPL = CDbl(IIf(lstrMTMPL.Length > 0, lstrMTMPL, 0))
                    End If

                    If lintMTMPLIndex <> -999 Then
                        lstrMTMPL = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintMTMPLIndex).Trim
                        ldblMTMPL = CDbl(IIf(lstrMTMPL.Length > 0, lstrMTMPL, 0))
                    End If

                    ' NSE MTM columns are read only for interop NSE rows when mintAggregateData is
                    ' 3.
                    If gblnIsInterOp AndAlso lstrExchange = Constants.General.EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                        If lintMTMIndex_NSE <> -999 Then

                            lstrMTM_NSE = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintMTMIndex_NSE).Trim
                            ldblMTM_NSE = CDbl(IIf(lstrMTM_NSE.Length > 0, lstrMTM_NSE, 0))
                        End If

                        If lintMTMPLIndex_NSE <> -999 Then

                            lstrMTMPL_NSE = ctlInheritedList.GetValueOfObjectAt(lvarObject, lintMTMPLIndex_NSE).Trim
                            ldblMTMPL_NSE = CDbl(IIf(lstrMTMPL_NSE.Length > 0, lstrMTMPL_NSE, 0))
                        End If

                    End If

                    ' The per-row fields are form-level, so each line here adds whatever the reads
                    ' above last left in them.
                    lintTotalBQTY = lintTotalBQTY + lintBQTY
                    ' The value totals are summed unrounded here and rounded once after the loop.
                    ldblTotalBVAL = ldblTotalBVAL + ldblBVAL
                    lintTotalSQTY = lintTotalSQTY + lintSQTY
                    ldblTotalSVAL = ldblTotalSVAL + ldblSVAL
                    lintTotalCFQTY = lintTotalCFQTY + lintCFQTY
                    ldblTotalCFVAL = ldblTotalCFVAL + ldblCFVAL

                    lintTotalBFQTY = lintTotalBFQTY + lintBFQTY
                    ldblTotalBFVAL = ldblTotalBFVAL + ldblBFVAL

                    ldblTotalPL = ldblTotalPL + lDblPL
                    ldblTotalMTM = ldblTotalMTM + ldblMTM
                    ldblTotalMTMPL = ldblTotalMTMPL + ldblMTMPL
                    ' The NSE totals grow only under the same test that read their per-row fields,
                    ' so non-NSE rows never add to them.
                    If gblnIsInterOp AndAlso lstrExchange = Constants.General.EX_NSE_VALUE AndAlso mintAggregateData = 3 Then
                        ldblTotalMTM_NSE = ldblTotalMTM_NSE + ldblMTM_NSE
                        ldblTotalMTMPL_NSE = ldblTotalMTMPL_NSE + ldblMTMPL_NSE
                    End If
                Next

                ' FormatNumber returns grouped text, such as "1,234.57" for 1234.5678 with 2
                ' places. With Option Strict Off that text is converted back to Double, so the
                ' total becomes 1234.57 under the current culture.
                ldblTotalBVAL = FormatNumber(ldblTotalBVAL, llngValueDivisor, True)
                ldblTotalSVAL = FormatNumber(ldblTotalSVAL, llngValueDivisor, True)
                ldblTotalCFVAL = FormatNumber(ldblTotalCFVAL, llngValueDivisor, True)
                ldblTotalBFVAL = FormatNumber(ldblTotalBFVAL, llngValueDivisor, True)
                ldblTotalPL = FormatNumber(ldblTotalPL, llngValueDivisor, True)
                ldblTotalMTM = FormatNumber(ldblTotalMTM, llngValueDivisor, True)
                ldblTotalMTMPL = FormatNumber(ldblTotalMTMPL, llngValueDivisor, True)
                ' The NSE totals are rounded whenever interop is on, even if no row met the
                ' aggregate test. They are not passed to ShowStatusData here.
                If gblnIsInterOp Then
                    ldblTotalMTM_NSE = FormatNumber(ldblTotalMTM_NSE, llngValueDivisor, True)
                    ldblTotalMTMPL_NSE = FormatNumber(ldblTotalMTMPL_NSE, llngValueDivisor, True)
                End If

                'Clear the global variables.
                ClearNewGlobals()

                ' The form-level totals are set only after the whole loop succeeds, so a failed
                ' pass clears these fields instead.
                gintTotalRecs = ctlInheritedList.GetItemCount
                ' Buy and sell quantities are integer totals widened to Double; the net quantity
                ' below is computed from those widened values.
                gdblBuyValue = ldblTotalBVAL
                gdblBuyQty = lintTotalBQTY
                gdblSellValue = ldblTotalSVAL
                gdblSellQty = lintTotalSQTY

                ' Net value is buy minus sell: buy 1500.25 and sell 1000 give 500.25, and a net
                ' sell shows as a negative number.
                gdblNetValue = ldblTotalBVAL - ldblTotalSVAL
                gdblNetQty = gdblBuyQty - gdblSellQty
                gdblNetMTMPL = ldblTotalMTMPL

                'show aggregates
                ShowStatusData(gintTotalRecs, gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, ldblTotalMTMPL)

            Catch ex As Exception
                ClearNewGlobals()
                ' Shows the row count with zero totals, so the status bar does not keep figures
                ' from an earlier pass.
                ShowStatusData(ctlInheritedList.GetItemCount, 0, 0, 0, 0, 0)
            End Try
        Else
            ShowStatusData(ctlInheritedList.GetItemCount, 0, 0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Positions 0 to 17 of the net-position parameters; SIZE is one past the last, so it gives the
    ''' count, 18.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange = 0
        Market = 1
        Segment = 2
        Symbol = 3
        Series = 4
        IntraDay = 5
        InstrumentType = 6
        OptionType = 7
        Account = 8
        Group = 9
        Aggregate = 10
        Token = 11
        BroughtForward = 12
        CarryForward = 13
        DaysPosition = 14
        USID = 15
        StrikePrice = 16
        Expiry = 17
        SIZE = 18
    End Enum

    ''' <summary>
    ''' Writes the summary to the status-bar panels. Net value and net quantity are derived here
    ''' from the buy and sell arguments rather than passed in, so they always agree with the figures
    ''' shown beside them. Values show two decimals with grouped digits whatever rounding the caller
    ''' used, and quantities show as plain numbers.
    ''' </summary>
    Private Sub ShowStatusData(ByVal intCount As Integer, ByVal dblBuyValue As Double, ByVal dblBuyQty As Double,
                               ByVal dblSellValue As Double, ByVal dblSellQty As Double, ByVal dblNetMTMPL As Double)

        Dim lLngTotalRecords As Integer 'Holds the total no. of records.


        Dim lDblBuyValue As Double 'Stores total buy value.
        Dim lDblSellValue As Double 'Stores total sell value.
        Dim lDblBuyQty As Double 'Stores total buy quantity.
        Dim lDblSellQty As Double 'Stores total sell quanntity.

        Dim lLngNetValue As Double 'Stores the net value.
        Dim lLngNetQty As Double 'Stores the net quantity.
        Dim lDblNetMTMPL As Double 'Stores the net MTM PL.

        lLngTotalRecords = intCount
        lDblBuyValue = dblBuyValue
        lDblBuyQty = dblBuyQty
        lDblSellValue = dblSellValue
        lDblSellQty = dblSellQty


        lLngNetValue = lDblBuyValue - lDblSellValue
        lLngNetQty = lDblBuyQty - lDblSellQty
        lDblNetMTMPL = dblNetMTMPL


        ' This text replaces the "Tot. Recs.= " text set at the start of the totals pass, so this
        ' format is the one left on screen.
        sbarTotal.Text = "Tot. Recs. =" & lLngTotalRecords
        sbpBV.Text = "Buy Value =" & FormatNumber(lDblBuyValue, 2, True)
        sbpBQ.Text = "Buy Qty =" & lDblBuyQty
        sbpSV.Text = "Sell Value =" & FormatNumber(lDblSellValue, 2, True)
        sbpSQ.Text = "Sell Qty =" & lDblSellQty
        sbpNetValue.Text = "Net Value =" & FormatNumber(lLngNetValue, 2, True)
        sbpNetQty.Text = "Net Qty. =" & lLngNetQty

        ' The net MTM PL is not drawn on a panel here; it is handed on to ShowMTMPLThreadSafe.
        ShowMTMPLThreadSafe(lDblNetMTMPL)

    End Sub
    ''' <summary>
    ''' Matches the list's items-changed event shape. Each change reruns the whole totals pass over
    ''' every row, so its cost grows with the row count.
    ''' </summary>
    Private Sub ListItemsChangedAfterFiltering(ByVal sender As Object, ByVal e As FasTradeListview.ItemsChangedEventArgs)

        FetchStatusDataAfterFiltered()

    End Sub


    ''' <summary>
    ''' Column positions 0 to 24 of the net-position list; SIZE, 25, is the count.
    ''' </summary>
    Enum LIST_NET_POSTION
        Id = 0
        Client = 1
        Symbol = 2
        BF_Qty = 3
        BF_AvgPrice = 4
        BF_Value = 5
        DaysPos_BuyQty = 6
        DaysPos_BuyAvgPrice = 7
        DaysPos_BuyValue = 8
        DayPos_SellQty = 9
        DayPos_SellAvgPrice = 10
        DayPos_SellValue = 11
        CF_Qty = 12
        CF_AvgPrice = 13
        CF_Value = 14
        CMP = 15
        MTM = 16
        UserId = 17
        Exchange = 18
        Market = 19
        Segment = 20
        Exch = 21
        Seg = 22
        Mkt = 23
        Delivery_IntraDay = 24
        SIZE = 25


    End Enum

#Region "Local Variables Decleartion"

#End Region

    ''' <summary>
    ''' Field positions 0 to 6 of brought-forward position data.
    ''' </summary>
    Public Enum BFPosition
        SDId = 0
        SDBUYQTY = 1
        SDSellQty = 2
        SDSegmentId = 3
        TOken = 4
        Exchnage = 5
        Market = 6
    End Enum

    ''' <summary>
    ''' Signature for passing a broadcast message string to a method, for example through Invoke.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)

    ''' <summary>
    ''' Fields match, in name and order, the Win32 LVCOLUMN structure used with list-view column
    ''' messages.
    ''' </summary>
    Public Structure LV_COLUMN
        Public mask As Integer
        Public fmt As Integer
        Public cx As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
    End Structure

    ''' <summary>
    ''' Field positions with gaps: nothing is assigned 0, 1 or 7, and the last two jump to 65 and
    ''' 66.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NseToken = 5
        ZalvitroToken = 6
        LastTradePrice = 8
        Numerator = 65
        Denominator = 66
    End Enum

    ''' <summary>Record of a day-position message that holds the self buy and sell values.</summary>
    Private Enum RECIndex
        BDIndex = 0
    End Enum

    ''' <summary>Report types as cboReportType lists them; AggregateBoth is "Consolidated Summary".</summary>
    Private Enum enmAggregateType
        AggregateBoth = 3
    End Enum

    ''' <summary>
    ''' Queued from Closing, as frmListOrders queues its filter reset: the kept instance comes
    ''' back with no column filter.
    ''' </summary>
    Private Sub ChangePipeConnection_Sync()
        ctlInheritedList.ResetColumnFiltering()
    End Sub
    Private Delegate Sub RefreshBook()
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    ''' <summary>
    ''' Positions 0 to 6 of the parts that make up a row's unique key.
    ''' </summary>
    Public Enum UniqueIdentifire
        Token = 0
        Exchange = 1
        Market = 2
        Segment = 3
        UserID = 4
        IntraDel = 5
        DealerID = 6
    End Enum

    ''' <summary>
    ''' Signature carrying two flags, a user id, an exchange, a token, a split record and raw data
    ''' for a net-position update.
    ''' </summary>
    Public Delegate Sub del_ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
    ''' <summary>
    ''' Signature taking a result string and a key.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)
    ''' <summary>
    ''' Signature taking a single net MTM PL value as a Double.
    ''' </summary>
    Private Delegate Sub setMTMPL(ByVal zalroroNetMTMPL As Double)
End Class
