' Keeps a trade-wise net position list and its status-bar totals: buy and sell quantity and value
' and day MTM are held in form-level gdbl fields. CalculateTotals adjusts those fields one record
' at a time, and ReCalculateTotals rebuilds them by rescanning the listed rows after filtering.
' Both then hand the figures to ShowStatusData. Brought-forward and carry-forward columns are
' hidden by collecting their captions in mobjHideColList, which HideColumnsForCFBFSD turns into
' zero widths. Showing and hiding the form starts the background price thread or sets its stop
' flag.
#Region "Imports"
Imports GUI.cmpForm
Imports RenmeRioListview
Imports System.Threading
Imports System.Collections
Imports ConnectionManager.ConnectionManager
Imports ElreLio.RenmerioMTMReport
Imports CommonDialog.CommonDialogs
Imports GUI.UIhelper
Imports InheritedList.InheritedList
Imports Infrastructure
#End Region

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Display section"
#Region "Enums"
    ''' <summary>
    ''' Members run from 0 in column order, so SIZE ends up as the member count (25) and can size
    ''' per-column arrays. Adding a member before SIZE shifts SIZE and every member after the
    ''' insertion point.
    ''' </summary>
    Public Enum LIST_NET_POSTION

        Id = 0
        Client
        Symbol
        BF_Qty
        BF_AvgPrice
        BF_Value
        DaysPos_BuyQty
        DaysPos_BuyAvgPrice
        DaysPos_BuyValue
        DayPos_SellQty
        DayPos_SellAvgPrice
        DayPos_SellValue
        CF_Qty
        CF_AvgPrice
        CF_Value
        CMP
        MTM
        UserId
        Exchange
        Market
        Segment
        Exch
        Seg
        Mkt
        Delivery_IntraDay

        SIZE
    End Enum

    ''' <summary>
    ''' Sequential from 0 like the column enum, so SIZE (17) is the number of parameters; Group and
    ''' Aggregate take 9 and 10 by position.
    ''' </summary>
    Public Enum Net_Pos_Parameters

        Exchange = 0
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        StrikePrice

        SIZE
    End Enum

    ''' <summary>
    ''' Values are set explicitly and are not contiguous, so code using this enum cannot loop over
    ''' it or rely on SIZE-style counting.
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

#Region "Structures"
    ''' <summary>
    ''' Field names and order follow the Win32 list-view column structure, and a Structure keeps
    ''' declaration order, so reordering fields would change its layout.
    ''' </summary>
    Public Structure LV_COLUMN

        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer

    End Structure

    Public Class MyColumnHeader
        Inherits ColumnHeader

        ''' <summary>
        ''' Copies only caption, alignment and width from the given header; any other header
        ''' property keeps its default.
        ''' </summary>
        Public Sub New(ByVal pobjColumnHeader As ColumnHeader)

            Text = pobjColumnHeader.Text
            TextAlign = pobjColumnHeader.TextAlign
            Width = pobjColumnHeader.Width

        End Sub

    End Class

#End Region

#End Region

#End Region
#Region "Globals"

    'code for column combinations


    'code to show total qty and value on status bar

    'code to display totals on status bar 

    'status bar panels

#End Region

#Region "Display section"
    ''' <summary>
    ''' Calculate totals here for enabling fast calculations and not depending on BuildList method
    '''  during server updates. 
    ''' </summary>
    ''' <remarks>
    ''' why calculation gets affected if we do after adding into listview only when list goes into multiple
    ''' threads to increment or decrement totals? 
    ''' </remarks>
    Private Sub CalculateTotals(ByVal lobjRecordHelper As RecordSplitter.RecordHelper, _
                   Optional ByVal plngItemFoundAT As Long = -1)

        ' Only the gdbl fields survive this call; the other running totals below are locals and
        ' start at zero on every call.
        Try
            Dim llngCount As Integer = CInt(ctlInheritedList.GetItemCount()) - 1

            Dim llngBfQty As Long, ldblBfValue As Double
            Dim llngDayBuyQty As Long, ldblDayBuyValue As Double
            Dim llngDaySellQty As Long, ldblDaySellValue As Double
            Dim llngDayNetQty As Long, ldblDayNetValue As Double
            Dim llngCfQty As Long, ldblCfValue As Double
            Dim ldblDayM2M As Double, ldblM2M As Double

            Dim lngBfQty As Long, dblBfValue As Double
            Dim lngDayBuyQty As Long, dblDayBuyValue As Double
            Dim lngDaySellQty As Long, dblDaySellValue As Double
            Dim lngDayNetQty As Long, dblDayNetValue As Double
            Dim lngCfQty As Long, dblCfValue As Double
            Dim dblDayM2M As Double, dblM2M As Double

            Dim lngTotBfQty As Long, dblTotBfValue As Double
            Dim lngTotDayNetQty As Long, dblTotDayNetValue As Double
            Dim lngTotCfQty As Long, dblTotCfValue As Double
            Dim dblTotM2M As Double

            'read the new values from the record
            If mintBFQtyColIndex >= 0 Then llngBfQty = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintBFQtyColIndex))
            If mintBFValueColIndex >= 0 Then ldblBfValue = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintBFValueColIndex))
            If mintBuyQtyColIndex >= 0 Then llngDayBuyQty = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintBuyQtyColIndex))
            If mintBuyValueColIndex >= 0 Then ldblDayBuyValue = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintBuyValueColIndex))
            If mintSellQtyColIndex >= 0 Then llngDaySellQty = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintSellQtyColIndex))
            If mintSellValueColIndex >= 0 Then ldblDaySellValue = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintSellValueColIndex))
            If mintDayNetQtyColIndex >= 0 Then llngDayNetQty = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintDayNetQtyColIndex))
            If mintDayNetValueColIndex >= 0 Then ldblDayNetValue = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintDayNetValueColIndex))
            If mintCFQtyColIndex >= 0 Then llngCfQty = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintCFQtyColIndex))
            If mintCFValueColIndex >= 0 Then ldblCfValue = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintCFValueColIndex))
            If mintDayM2MColIndex >= 0 Then ldblDayM2M = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintDayM2MColIndex))
            If mintM2MColIndex >= 0 Then ldblM2M = lobjRecordHelper.getField(CInt(LIST_NET_POSTION.BF_Value), CInt(mintM2MColIndex))

            'read the previous values of the row from the list
            If mintBFQtyColIndex >= 0 Then lngBfQty = ctlInheritedList.GetItemAt(plngItemFoundAT, mintBFQtyColIndex)
            If mintBFValueColIndex >= 0 Then dblBfValue = ctlInheritedList.GetItemAt(plngItemFoundAT, mintBFValueColIndex)
            If mintBuyQtyColIndex >= 0 Then lngDayBuyQty = ctlInheritedList.GetItemAt(plngItemFoundAT, mintBuyQtyColIndex)
            If mintBuyValueColIndex >= 0 Then dblDayBuyValue = ctlInheritedList.GetItemAt(plngItemFoundAT, mintBuyValueColIndex)
            If mintSellQtyColIndex >= 0 Then lngDaySellQty = ctlInheritedList.GetItemAt(plngItemFoundAT, mintSellQtyColIndex)
            If mintSellValueColIndex >= 0 Then dblDaySellValue = ctlInheritedList.GetItemAt(plngItemFoundAT, mintSellValueColIndex)
            If mintDayNetQtyColIndex >= 0 Then lngDayNetQty = ctlInheritedList.GetItemAt(plngItemFoundAT, mintDayNetQtyColIndex)
            If mintDayNetValueColIndex >= 0 Then dblDayNetValue = ctlInheritedList.GetItemAt(plngItemFoundAT, mintDayNetValueColIndex)
            If mintCFQtyColIndex >= 0 Then lngCfQty = ctlInheritedList.GetItemAt(plngItemFoundAT, mintCFQtyColIndex)
            If mintCFValueColIndex >= 0 Then dblCfValue = ctlInheritedList.GetItemAt(plngItemFoundAT, mintCFValueColIndex)
            If mintDayM2MColIndex >= 0 Then dblDayM2M = ctlInheritedList.GetItemAt(plngItemFoundAT, mintDayM2MColIndex)
            If mintM2MColIndex >= 0 Then dblM2M = ctlInheritedList.GetItemAt(plngItemFoundAT, mintM2MColIndex)

            '2 subtract the item that is found 'HERE MEANING GREATER THAN -1 MEANS WE HAVE
            'FOUND WHICH ROW NEEDS TO BE UPDATED.WE SUBTRACT THE OLD VALUES SO WE CAN ADD NEW
            'VALUES DEPENDING ON WETHER A FRESH/RE-SYNCH OCCURS OR SERVER UPDATE IS IN PROGRESS
            If plngItemFoundAT > -1 Then

                lngTotBfQty -= lngBfQty
                dblTotBfValue -= dblBfValue
                gdblBuyQty -= lngDayBuyQty
                gdblBuyValue -= dblDayBuyValue
                gdblSellQty -= lngDaySellQty
                gdblSellValue -= dblDaySellValue
                lngTotDayNetQty -= lngDayNetQty
                dblTotDayNetValue -= dblDayNetValue
                lngTotCfQty -= lngCfQty
                dblTotCfValue -= dblCfValue
                gdblNetMTM -= dblDayM2M
                dblTotM2M -= dblM2M

            End If

            ' Only buy, sell and day MTM totals are carried in fields; B/F, C/F and day-net totals
            ' are not kept between calls.
            gdblBuyQty = gdblBuyQty + llngDayBuyQty
            gdblBuyValue = gdblBuyValue + ldblDayBuyValue
            gdblSellQty = gdblSellQty + llngDaySellQty
            gdblSellValue = gdblSellValue + ldblDaySellValue
            gdblNetMTM = gdblNetMTM + ldblDayM2M

            'start the operation
            ctlInheritedList.SuspendLayout()
            ctlInheritedList.BeginUpdate()

            Dim lobjNetMTM As Double = 0.0

            'start the operation
            lobjNetMTM = gdblNetMTM
            ' The record count shown is the list's current item count, not a running counter.
            ShowStatusData(CInt(ctlInheritedList.GetItemCount), _
            gdblBuyValue, gdblBuyQty, gdblSellValue, gdblSellQty, lobjNetMTM)
            lobjNetMTM = 0.0

        Catch ex As Exception

            Logger.WriteLog("Error in ListNetPos_TrdWise:CalculateTotals : " & ex.Message)

        End Try

        ' These calls sit outside the Try so they still run when an exception is caught above.
        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout()

    End Sub


    'here we define order of columns for Listview
    'also caption and width of column
    'this is fixed right now to this order
    'can be changed when saving of changed 
    'column order is complete
    Private Sub Initialize_customComponent()

        ' Panels appear left to right in the order they are added here.
        sbarStatusStrip.Items.Add(sbpBQ)
        sbarStatusStrip.Items.Add(sbpBV)
        sbarStatusStrip.Items.Add(sbpSQ)
        sbarStatusStrip.Items.Add(sbpSV)

        sbarStatusStrip.Items.Add(sbpNetValue)
        sbarStatusStrip.Items.Add(sbpNetQty)
        sbarStatusStrip.Items.Add(sbpNetM2M)
        sbarStatusStrip.Items.Add(sbpNetMTM)

    End Sub

#End Region
#Region "Form-Control Code"

#Region "Control Events"
    ''' <summary>
    ''' When form visibilty is changed then thread has to be started
    ''' or stared depending on the visibility 
    ''' </summary>
    ''' <param name="sender">will be the form</param>
    ''' <param name="e">no event arguments here </param>
    ''' <remarks></remarks>

    Private Sub frmListNetPosition_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        'DON'T GET CONFUSED@@@@@@@@@@@@@@@@@@@@
        Dim objStackTrace As New StackTrace()

        ' When the visibility change comes from that resize handler, found by searching the text
        ' of the current call stack, neither branch runs, so the thread is neither started nor
        ' flagged. The match needs the exact method text, so renaming either the handler or its
        ' parameters breaks this check.
        If objStackTrace.ToString().IndexOf("frmMasters.pnlNet_Resize(Object sender, EventArgs e)") >= 0 Then

        Else

            ' A new thread is started only when the form is visible and no thread is alive.
            ' When the form is hidden, the stop flag is set so the thread's loop can end.
            If Me.Visible = True Then
                If mobjCMPThread Is Nothing OrElse Not mobjCMPThread.IsAlive Then
                    InitializeCMP_AsynchOperation()
                Else
                    ' A thread that is still alive is reused: clearing the flag lets its loop keep
                    ' running instead of starting a second thread.
                    mblnStopThread = False
                End If
            Else
                ''here set mblnstopthread property to make while true loop in thread start function to false
                mblnStopThread = True
            End If

        End If


    End Sub

#End Region

#Region "Form Controls Events"
    ''' <summary>
    ''' user wants to see Day's Position along with Net Position or not
    ''' </summary>
    ''' <param name="sender">object</param>
    ''' <param name="e">event</param>
    ''' <remarks></remarks>
    Private Sub chkdayposition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdayposition.CheckedChanged

        If mblnRefreshNetPosOnCheckBoxClick Then
            ' Reloads the whole list with empty filter arguments, and only when the form-level
            ' flag allows a reload on checkbox clicks.
            ListNetPositions(True, True, "", "", "", Nothing, "")
        End If

        ' Runs whether or not the list was reloaded, so the hide list always matches the checkbox.
        RefreshColumnWidths()

    End Sub

#End Region

#Region "Display Control Supporting functions"

    Private Sub RefreshColumnWidths()

        ' Clearing first keeps captions from piling up as duplicates when the checkbox is toggled
        ' repeatedly. This only rebuilds the list; widths change when HideColumnsForCFBFSD runs.
        mobjHideColList.Clear()

        'Condition inverted as 1 means to show,but our name is hide columns
        ShowHideDaysPosition(Not chkdayposition.Checked)

    End Sub

    Private Sub ShowHideDaysPosition(ByVal pblnShow As Boolean)

        Try

            ' Trace: checkbox checked gives pblnShow False, so all six B/F and C/F captions are
            ' queued for hiding; unchecked leaves the list empty.
            If pblnShow = False Then

                ' Captions must match the column header text exactly, because hiding matches on
                ' header Text.
                mobjHideColList.Add("B/F Qty")
                mobjHideColList.Add("B/F Av Pr")
                mobjHideColList.Add("B/F Val")

                mobjHideColList.Add("C/F Qty")
                mobjHideColList.Add("C/F Av Pr")
                mobjHideColList.Add("C/F Val")

            End If

        Catch ex As Exception

            Logger.WriteLog("Error in ListNetPos_TrdWise:ShowHideDaysPosition : " & ex.Message)

        End Try

    End Sub

    Private Sub HideColumnsForCFBFSD()

        If mobjHideColList Is Nothing = False AndAlso mobjHideColList.Count > 0 Then

            Dim lblnFound As Boolean

            ' Matching is by exact header caption; columns not in the list keep whatever width
            ' they already have, so nothing here restores a width of 0.
            For Each lobjColumn As ColumnHeader In ctlInheritedList.Columns

                lblnFound = mobjHideColList.Contains(lobjColumn.Text)

                If lblnFound = True Then
                    lobjColumn.Width = 0
                End If

            Next

        End If

    End Sub

    Private Sub ClearNewGlobals()

        ' gdblNetQty is reset too, although neither totalling method in this class sets it.
        gintTotalRecs = 0
        gdblBuyQty = 0.0
        gdblBuyValue = 0.0
        gdblSellQty = 0.0
        gdblSellValue = 0.0
        gdblNetMTM = 0.0
        gdblNetQty = 0.0

    End Sub

    Private Sub ShowStatusData(ByVal intCount As Integer, ByVal dblBuyValue As Double, _
        ByVal dblBuyQty As Double, ByVal dblSellValue As Double, ByVal dblSellQty As Double, ByVal dblNetMTM As Double)

        ' Net values are derived here rather than stored: e.g. buy value 5000 and sell value 3000
        ' show "Net Value =2,000.00"; TriState.True keeps a leading zero, so 0.5 shows as 0.50.
        sbarTotal.Text = "Tot. Recs. =" & CStr(intCount)

        sbpBV.Text = "Buy Value =" & FormatNumber(dblBuyValue, 2, TriState.True)
        sbpBQ.Text = "Buy Qty =" & CStr(dblBuyQty)
        sbpSV.Text = "Sell Value =" & FormatNumber(dblSellValue, 2, TriState.True)
        sbpSQ.Text = "Sell Qty =" & CStr(dblSellQty)
        sbpNetValue.Text = "Net Value =" & FormatNumber(dblBuyValue - dblSellValue, 2, TriState.True)
        sbpNetQty.Text = "Net Qty. =" & CStr(dblBuyQty - dblSellQty)
        ShowMTMPLThreadSafe(dblNetMTM)

    End Sub


    ''' <summary>
    ''' Handler shape for the list's items-changed event; it rebuilds totals from the rows now
    ''' listed.
    ''' </summary>
    Private Sub ListItemsChangedAfterFiltering(ByVal sender As Object, ByVal e As ItemsChangedEventArgs)
        FetchStatusDataAfterFiltered()

    End Sub

    Private Sub FetchStatusDataAfterFiltered()


        ReCalculateTotals()

    End Sub

    Private Sub btnResetFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetFilters.Click

        ctlInheritedList.ResetColumnFiltering()

        ' Setting Filtered to the opposite value and back makes the property change twice, so
        ' filtering is re-applied with the cleared column filters while Filtered ends at its
        ' starting value.
        If ctlInheritedList.Filtered = True Then

            ctlInheritedList.Filtered = False
            ctlInheritedList.Filtered = True

        Else

            ctlInheritedList.Filtered = True
            ctlInheritedList.Filtered = False

        End If

        Logger.WriteLog("Filter reset ListNetPos_TrdWise")

    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Reuses the form's Escape-key handling, so Cancel and pressing Escape behave the same.
        frmListNetPosition_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))

    End Sub

#End Region

#End Region

#Region "Cross Threading Calls"

    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)

    Private Delegate Sub RefreshBook()

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    ''' <summary>
    ''' Parameter list matches the seven arguments passed to ListNetPositions, for invoking it
    ''' through a delegate from another thread.
    ''' </summary>
    Public Delegate Sub del_ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, _
        ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, _
        ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)

    Private Delegate Sub del_RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)

    Private Delegate Sub setMTMPL(ByVal zalroroNetMTMPL As Double)

#End Region

#Region "Re-Calculating Status Bar after filtering"

    ''' <summary>
    ''' recalculate status bar totals and net MTM
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReCalculateTotals()

        ' Column indexes are refreshed before reading cells, so they match the current column
        ' layout; a column that is absent gets skipped through its negative index.
        InitializeColumnIndexes()

        Try

            Dim llngBuyQty As Long
            Dim llngSellQty As Long


            Dim ldblBuyValue As Double
            Dim ldblSellValue As Double
            Dim ldblNetMTM As Double

            Dim lstrBuyQty As String
            Dim lstrSellQty As String

            Dim lintCount As Integer = 0

            ' Sums the row values the list currently reports item by item. Example: buy qty cells
            ' "10" and " 25 " trim and add to 35.
            For lintCount = 0 To ctlInheritedList.GetItemCount() - 1

                With ctlInheritedList

                    Dim lobjModel As Object = .GetModelObject(lintCount)

                    If mintBuyQtyColIndex >= 0 Then
                        lstrBuyQty = .GetValueOfObjectAt(lobjModel, CInt(mintBuyQtyColIndex)).Trim()
                        ' A blank or non-numeric cell makes CLng or CDbl throw; the Catch logs it,
                        ' and because ClearNewGlobals comes after the loop, the previous totals
                        ' and status bar stay unchanged.
                        llngBuyQty += CLng(lstrBuyQty)
                    End If
                    If mintSellQtyColIndex >= 0 Then
                        lstrSellQty = .GetValueOfObjectAt(lobjModel, CInt(mintSellQtyColIndex)).Trim()
                        llngSellQty += CLng(lstrSellQty)
                    End If

                    If mintBuyValueColIndex >= 0 Then ldblBuyValue += CDbl(.GetValueOfObjectAt(lobjModel, CInt(mintBuyValueColIndex)).Trim())
                    If mintSellValueColIndex >= 0 Then ldblSellValue += CDbl(.GetValueOfObjectAt(lobjModel, CInt(mintSellValueColIndex)).Trim())

                    If mintDayM2MColIndex >= 0 Then ldblNetMTM += CDbl(.GetValueOfObjectAt(lobjModel, CInt(mintDayM2MColIndex)).Trim())

                End With

            Next

            ' Totals are replaced, not adjusted, so any drift from incremental updates in
            ' CalculateTotals is discarded here.
            ClearNewGlobals()

            ' Record count is taken from the list item count, consistent with what ShowStatusData
            ' shows from CalculateTotals.
            gintTotalRecs = ctlInheritedList.GetItemCount()
            gdblBuyQty = llngBuyQty
            gdblBuyValue = ldblBuyValue
            gdblSellQty = llngSellQty
            gdblSellValue = ldblSellValue
            gdblNetMTM = ldblNetMTM

            Dim lobjNetMTM As Double = 0.0

            'start the operation
            lobjNetMTM = gdblNetMTM
            ShowStatusData(gintTotalRecs, gdblBuyValue, gdblBuyQty, gdblSellValue, _
            gdblSellQty, lobjNetMTM)

            lobjNetMTM = 0.0
        Catch ex As Exception

            Logger.WriteLog("Error in ListNetPos_TrdWise:ReCalculateTotals : " & ex.Message)

        End Try

    End Sub

#End Region

End Class
