' Shows a list of top-losing scrips fetched from a server, either for the live session or, when
' the history box is checked, for a weekly, monthly, quarterly or yearly period. FillListView
' builds parallel name and value arrays from the exchange, market, segment, group, top-count and
' price-band filters and sends them asynchronously. DisplayData receives the reply, loads it into
' the list and then reapplies the per-user column order and widths through SetColumnDtlsFrmFile.
' The combo handlers keep the group or series selector in step with the chosen exchange and
' market, and selected rows can be opened as a temporary market watch through PopulateScripColl
' and OpenMarketWatch.
Imports GUI
Imports Utilities
Imports CommonDialog
Imports System.Runtime.InteropServices
Imports HTTPRequestHelper
Imports RecordSplitter
Imports System.ComponentModel
Imports Constants.TopLoserBean
Imports Constants.General
Imports KeyMaps
Imports Infrastructure


Public Class frmListTopLosers
    Implements IBaseForm
    ''' <summary>
    ''' Holds the most recent temporary market watch created by OpenMarketWatch. Each new one
    ''' replaces the reference to the previous one.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch on every PopulateScripColl call, so it only ever holds the scrips from
    ''' the latest selection.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
#Region "Public enums"

    ''' <summary>
    ''' The order of these members matches the slot indexes FillListView fills in live mode
    ''' (exchange 0 through low 6), which makes SIZE equal to 7, the number of live-mode parameters.
    ''' </summary>
    Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        SIZE
    End Enum

#End Region
#Region "Win32 API function declaration and their "
    Public Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As System.IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    ''' <summary>
    ''' Mirrors the Win32 LVCOLUMN layout so it can be passed by reference to SendMessage. Only mask
    ''' and iOrder are set in this form, and mask tells the list control which fields to read.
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
    Private Const LVM_FIRST As Int32 = &H1000 '--> Initial value taken from WINDOWSX.H 
    ''' <summary>
    ''' With this flag alone in mask, LVM_SETCOLUMN changes only the column's display position and
    ''' leaves its text, width and format untouched.
    ''' </summary>
    Private Const LVCF_ORDER As Int32 = &H20
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95 '--> value from CommCtrl.h 
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96 '--> value from CommCtrl.h 
#End Region
    ''' <summary>
    ''' Column header texts listed here are forced to width 0 by SetColumnDtlsFrmFile and
    ''' HideColumnsForCFBFSD, whatever width the saved layout gives them. DisplayData empties it
    ''' before each layout pass.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Header texts in the order they were found in the saved layout file. If the file yields none,
    ''' DisplayData falls back to the list's own headers.
    ''' </summary>
    Dim mobjTopLosersPosColHeaders() As String


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        InitializeComponent_Custom()


    End Sub

    Private Sub InitializeComponent_Custom()

        modMDI.gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        modMDI.gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        modMDI.gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)

        modMDI.gobjUtilityEMS.SetExchangeId(cboExchange, modMDI.gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

    End Sub


    ''' <summary>
    ''' FillListView runs here, so the list is requested as soon as the form loads, with "20"
    ''' preselected as the top count.
    ''' </summary>
    Private Sub frmListTopLosers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPLOSERS
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString("20")
        FillListView()
        ShowDockableMsgPnl(Me, Me.pnlSearch, "Top Losers", 3, Me.ctlInheritedList, Me.dockmanger)
        cboGroupSeries.SelectedValue = 0
        tbhigh.Text = ""
        tbLow.Text = ""
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Raised by the list control after the user resizes or moves a column. The handler then reads
    ''' the per-user layout file back onto the list.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' The saved layout is not reapplied after a resize when gblnZALROROSelf or gblnZALROROAll is set.
        If gblnZALROROSelf OrElse gblnZALROROAll Then Return
        SetColumnDtlsFrmFile()
    End Sub

    ''' <summary>
    ''' All three combos are passed so the market and segment lists can follow the newly chosen
    ''' exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        modMDI.gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Clearing DataSource first means a group or series list from the previous market never stays
    ''' behind. Only the "Equity" market shows the selector. For an equity market on an exchange
    ''' other than the two named below, the selector stays visible but empty.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)

        Me.cboGroupSeries.DataSource = Nothing
        If Not Me.cboMarket.Text.Equals("Equity") Then
            lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
            Exit Sub
        End If
        lblGroupSeries.Visible = True
        cboGroupSeries.Visible = True
        ' ZALVITRO lists groups and NSE lists series. In ZALRORO mode the NSE series come from the SQL
        ' source.
        If cboExchange.Text.Equals("ZALVITRO") Then
            lblGroupSeries.Text = "Group"
            Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE), True)
        ElseIf cboExchange.Text.Equals("NSE") Then
            lblGroupSeries.Text = "Series"
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                Me.cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
            Else
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    ''' <summary>
    ''' Does nothing when the list is empty. A market watch is created only if at least one selected
    ''' row resolved to a known scrip, and it is titled with the current exchange text.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.Items.Count <= 0 Then Exit Sub
        PopulateScripColl()
        If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
            mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
            mobjTempMW = New TemporaryMW("Top Losers " & cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
        End If
    End Sub

    ''' <summary>
    ''' The three arrays are parallel: index i in each comes from the same selected row. If the
    ''' first element of any of them is Nothing, the user is asked to show that column and no scrips
    ''' are collected.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim objArrayList As New ArrayList
        Dim strExchArr() As String
        strExchArr = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        Dim strSegArr() As String
        strSegArr = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), FormColumnMap).ActualColumnName)
        Dim strTokenArr() As String
        strTokenArr = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)
        mobjScripColl = New Utilities.ScriptCollection()
        If strExchArr(0) Is Nothing OrElse strSegArr(0) Is Nothing OrElse strTokenArr(0) Is Nothing Then
            MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            Exit Sub
        End If
        Dim strToken, strExchID, strSegmentId As String
        ' Rows with a blank exchange, segment or token are skipped. Each remaining row is keyed as
        ' token^exchangeId^segmentId. For example, a token of 500325 with exchange id 1 and
        ' segment id 2 gives "500325^1^2", so a second selected row with the same three values is
        ' not added twice.
        For i As Integer = 0 To strExchArr.Length - 1
            If strExchArr(i).Trim.Length > 0 AndAlso strSegArr(i).Trim.Length > 0 AndAlso strTokenArr(i).Trim.Length > 0 Then
                strExchID = gobjUtilityEMS.GetExchangeId(strExchArr(i).Trim)
                strSegmentId = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(strSegArr(i).Trim), ""))
                strToken = strTokenArr(i).Trim & "^" & strExchID & "^" & strSegmentId
                If Not objArrayList.Contains(strToken) Then
                    objArrayList.Add(strToken)
                    ' A row whose token cannot be resolved to a scrip is left out silently.
                    Dim objScrip As Utilities.IScript = gobjUtilityScript.GetScript(CInt(strExchID), CLng(strTokenArr(i).Trim), CInt(strSegmentId))
                    If Not objScrip Is Nothing Then mobjScripColl.Add(objScrip)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns the requested name unchanged rather than looking anything up.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reads the first line of a per-user file under the startup folder. The line holds
    ''' "|"-separated entries, and each entry is "header,order,width,..." with at least four
    ''' comma-separated fields. For example, "Symbol,0,120,x" moves the Symbol column to display
    ''' position 0 and sets its width to 120. Header names are matched without regard to case or
    ''' surrounding spaces. Entries with fewer than four fields, and names that match no column, are
    ''' skipped.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Try
            Dim strFileName As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListTopLosercollist.txt"
            If System.IO.File.Exists(strFileName) Then

                Dim objIO As New System.IO.StreamReader(strFileName)
                Try
                    Dim strContent As String = objIO.ReadLine
                    If Not (strContent Is Nothing OrElse strContent.Trim = "") Then
                        Dim strPnts As String() = strContent.Split(CChar("|"c))
                        If strPnts.Length > 0 Then
                            Dim iColm As IEnumerator
                            Dim blnRet As Boolean
                            Dim mobjColHeadList As New ArrayList
                            Dim objColumnHead As ColumnHeader
                            Dim objLineCOL As LV_COLUMN
                            ' BeginUpdate and EndUpdate bracket the loop so the list repaints once
                            ' after all columns are moved and sized, and EndUpdate runs even if a
                            ' value fails to parse.
                            ctlInheritedList.BeginUpdate()
                            Try
                                For Each value As String In strPnts
                                    Dim strPnts2 As String() = value.Split(CChar(","c))
                                    If strPnts2.Length < 4 Then
                                        Continue For
                                    End If
                                    Try

                                        iColm = ctlInheritedList.Columns.GetEnumerator()
                                        While iColm.MoveNext
                                            objColumnHead = CType(iColm.Current, ColumnHeader)
                                            If strPnts2(0).Trim.ToUpper = objColumnHead.Text.Trim.ToUpper Then
                                                objLineCOL = New LV_COLUMN
                                                objLineCOL.mask = LVCF_ORDER
                                                objLineCOL.iOrder = CInt(strPnts2(1))
                                                ' The column is found by its Index in the Columns
                                                ' collection, and the saved order value becomes its
                                                ' new display position. The return value is kept but
                                                ' not checked.
                                                blnRet = (SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, objColumnHead.Index, objLineCOL) <> 0)
                                                If Not mobjHideColList.Contains(objColumnHead.Text) Then
                                                    objColumnHead.Width = CInt(strPnts2(2))
                                                Else
                                                    objColumnHead.Width = 0
                                                End If
                                                mobjColHeadList.Add(objColumnHead.Text)
                                                Exit While
                                            End If
                                        End While
                                    Finally
                                        If TypeOf (iColm) Is IDisposable Then
                                            CType(iColm, IDisposable).Dispose()
                                        End If
                                    End Try

                                Next
                            Finally
                                ctlInheritedList.EndUpdate()
                            End Try
                            ' Only headers that matched an entry in the file are recorded, and
                            ' they are kept in file order.
                            mobjTopLosersPosColHeaders = CType(mobjColHeadList.ToArray(GetType(String)), String())
                        End If
                    End If
                Finally
                    objIO.Close()
                End Try
                objIO = Nothing
            Else
                ' When the user has no layout file yet, the shared default file from the startup
                ' folder is copied into place and the method runs again to read it. If the copy
                ' fails, the outer Catch ends the method with no layout applied, so the recursion
                ' goes no deeper than one level.
                System.IO.File.Copy(Application.StartupPath & "\" & "ListTopLosercollist.txt", strFileName)
                SetColumnDtlsFrmFile()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Zeroes the width of every column whose header text is in mobjHideColList. The check at the
    ''' start skips the enumeration entirely when the list is empty.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            Dim objColumn As ColumnHeader
            Dim iEnum As IEnumerator
            Try
                iEnum = ctlInheritedList.Columns.GetEnumerator
                While iEnum.MoveNext
                    objColumn = CType(iEnum.Current, ColumnHeader)
                    If mobjHideColList.Contains(objColumn.Text) Then
                        objColumn.Width = 0
                    End If
                End While
            Finally
                If TypeOf (iEnum) Is IDisposable Then
                    CType(iEnum, IDisposable).Dispose()
                End If
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Up and Down step the value by 0.05 and rewrite the box text. For example, 1 with Up becomes
    ''' 1.05. When Down would go below zero, for example 0.03 - 0.05, the text is set to "0"
    ''' instead. Keys are ignored unless the current text is numeric.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbhigh.KeyDown
        If Not IsNumeric(tbhigh.Text) Then Exit Sub
        Dim dblChgOldVal As Double
        Dim dblChgAdjt As Double = 0.05

        Try

            If tbhigh.Text.Trim.Length = 0 OrElse tbhigh.Text.Trim = "/" Then
                dblChgOldVal = 0
            Else
                dblChgOldVal = CDbl(tbhigh.Text)
            End If

            If (dblChgAdjt > 0) AndAlso (e.KeyCode = Keys.Down) Then
                If dblChgOldVal <> dblChgAdjt Then
                    tbhigh.Text = CStr((dblChgOldVal - dblChgAdjt))
                End If
                If (dblChgOldVal - dblChgAdjt < 0) Then
                    tbhigh.Text = "0"
                End If
            ElseIf (dblChgAdjt > 0) AndAlso (e.KeyCode = Keys.Up) Then
                tbhigh.Text = CStr((dblChgOldVal + dblChgAdjt))
            ElseIf (e.KeyCode = Keys.Delete) Then
                ' Marks Delete as handled in this handler. Up and Down are left unhandled.
                e.Handled = True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
            Logger.WriteLog(" Value of TickSize " & dblChgAdjt)
        End Try

    End Sub

    ''' <summary>
    ''' Same stepping rules as tbhigh_KeyDown, applied to the lower price band.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbLow.KeyDown
        If Not IsNumeric(tbLow.Text) Then Exit Sub
        Dim dblChgOldVal As Double
        Dim dblChgAdjt As Double = 0.05

        Try

            If tbLow.Text.Trim.Length = 0 OrElse tbLow.Text.Trim = "/" Then
                dblChgOldVal = 0
            Else
                dblChgOldVal = CDbl(tbLow.Text)
            End If

            If (dblChgAdjt > 0) AndAlso (e.KeyCode = Keys.Down) Then
                If dblChgOldVal <> dblChgAdjt Then
                    tbLow.Text = CStr((dblChgOldVal - dblChgAdjt))
                End If
                If (dblChgOldVal - dblChgAdjt < 0) Then
                    tbLow.Text = "0"
                End If
            ElseIf (dblChgAdjt > 0) AndAlso (e.KeyCode = Keys.Up) Then
                tbLow.Text = CStr((dblChgOldVal + dblChgAdjt))
            ElseIf (e.KeyCode = Keys.Delete) Then
                e.Handled = True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
            Logger.WriteLog(" Value of TickSize " & dblChgAdjt)
        End Try
    End Sub

    ''' <summary>
    ''' The two modes send different parameter names to different servlets. History mode sends
    ''' Action, PeriodName, ids, Top and the two price bands, and no group. Live mode uses the bean
    ''' field names plus Group, Top, High and Low. Both arrays hold 10 slots, and slots not filled
    ''' stay Nothing.
    ''' </summary>
    Public Sub FillListView()
        Dim strParam(9), strParamVal(9) As String
        Dim obj As Object

        If chkhistory.Checked Then
            strParam(0) = "Action"
            strParamVal(0) = "TOPLOSERS"
            strParam(1) = "PeriodName"
            ' chkhistory_CheckedChanged checks radioWeekly whenever history is turned on, so one
            ' period is normally chosen. If none is checked, PeriodName is sent with no value.
            If radioWeekly.Checked Then
                strParamVal(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked Then
                strParamVal(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked Then
                strParamVal(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked Then
                strParamVal(1) = "YEARLY"
            End If

            strParam(2) = "ExchangeID"
            strParamVal(2) = modMDI.gobjUtilityEMS.GetExchangeId(cboExchange)
            strParam(3) = "MarketID"
            strParamVal(3) = modMDI.gobjUtilityEMS.GetMarketId(cboMarket)
            strParam(4) = "SegmentID"
            strParamVal(4) = modMDI.gobjUtilityEMS.GetSegmentId(cboSegment)
            strParam(5) = "Top"
            strParamVal(5) = CboTop.Text
            strParam(6) = "UpperPriceBand"
            strParamVal(6) = tbhigh.Text
            strParam(7) = "LowerPriceBand"
            strParamVal(7) = tbLow.Text
        Else

            strParam(0) = Constants.TopLoserBean.f_ExId
            strParamVal(0) = modMDI.gobjUtilityEMS.GetExchangeId(cboExchange)
            strParam(1) = Constants.TopLoserBean.f_SegmentId
            strParamVal(1) = modMDI.gobjUtilityEMS.GetSegmentId(cboSegment)
            strParam(2) = Constants.TopLoserBean.f_Market
            strParamVal(2) = modMDI.gobjUtilityEMS.GetMarketId(cboMarket)
            strParam(3) = "Group"
            strParamVal(3) = cboGroupSeries.Text
            strParam(4) = "Top"
            strParamVal(4) = CboTop.Text
            strParam(5) = "High"
            strParamVal(5) = tbhigh.Text
            strParam(6) = "Low"
            strParamVal(6) = tbLow.Text
        End If

        ' DisplayData receives the server's reply, on the window's thread (the answer comes on the
        ' sending thread, while the window's thread paints the list).
        obj = New HTTPRequestHelper.HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult))
        ' Only an exception raised while sending the request is shown here. A server-side error
        ' arrives later as a reply and is handled in DisplayData.
        Try
            If chkhistory.Checked Then
                modMDI.GetDataFromServer("MarketAtGlancePeriodical", strParam, strParamVal, False, obj, False, "")
            Else
                modMDI.GetDataFromServer(SERVLET_NAME_LIST_TOP_LOSERS, strParam, strParamVal, False, obj, False, "")
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The group selector is disabled in history mode because the history request carries no group.
    ''' The list's context menu is offered only in live mode.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If (chkhistory.Checked = True) Then
            grphistory.Enabled = True
            radioWeekly.Checked = True
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ctlInheritedList.ColumnsChanged = True
        ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub

    ''' <summary>
    ''' The first field of the reply is a status code, where 0 means success. On success the whole
    ''' reply is handed to the list, and the saved column layout is reapplied afterwards so it also
    ''' covers the freshly loaded columns. On any other status, the second field is shown to the
    ''' user as the message text.
    ''' </summary>
    Private Sub DisplayData(ByVal pstrResult As String)
        Control.CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()
        Dim objRH As New RecordHelper(pstrResult)
        If System.Convert.ToInt16(objRH.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(pstrResult)
            ' The hide list is emptied before the layout pass, so each saved width is applied as
            ' stored.
            mobjHideColList.Clear()
            SetColumnDtlsFrmFile()
            ' The header order is taken from the list only when no saved layout supplied one, so
            ' an order loaded from the file is not overwritten.
            If mobjTopLosersPosColHeaders Is Nothing Then mobjTopLosersPosColHeaders = ctlInheritedList.GetColumnHeaders()
        Else
            'Error Reply
            MyMessage.Show(objRH.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

End Class
