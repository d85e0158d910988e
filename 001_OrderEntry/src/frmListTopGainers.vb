' Loads a list of top-gaining scrips from a server request and displays it. The request is
' filtered by exchange, market, segment, group or series, count and price band, and covers either
' the current data or, when the history box is checked, a chosen period. FillListView builds
' parallel field-name and value arrays and passes them to GetDataFromServer with a callback that
' uses BeginInvoke to move the reply onto the form's thread. DisplayData then loads the reply into
' the list and applies the column order and widths saved in a per-user text file through
' SetColumnDtlsFrmFile. Values read from the list's exchange, market and token columns can be
' turned into a scrip collection and opened as a temporary market watch. mobjHideColList and
' mobjTopGainerPosColHeaders hold the column-layout state shared by those steps.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web
Imports KeyMaps
Public Class frmListTopGainers
    Inherits GUI.cmpForm
    Implements IBaseForm

    Public Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        SIZE
    End Enum




    ''' <summary>
    ''' Overload that takes an LV_COLUMN by reference, so a native column record can be passed to
    ''' the list view; here it is used only with LVM_SETCOLUMN to change a column's display
    ''' position.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function


    ''' <summary>
    ''' Sequential layout keeps the fields in the order the native column record expects; only mask
    ''' and iOrder are filled here, and a mask of LVCF_ORDER tells the control to read iOrder and
    ''' ignore the other fields.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure


    ''' <summary>
    ''' The market watch made by the last OpenMarketWatch call; each successful call replaces it.
    ''' </summary>
    Dim mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection
    ''' <summary>
    ''' Base of the list-view message range; the get and set column messages are offsets 95 and 96
    ''' from it, giving &amp;H105F and &amp;H1060.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVCF_ORDER As Integer = 32
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)
    ''' <summary>
    ''' Header texts of columns forced to width 0 by SetColumnDtlsFrmFile and HideColumnsForCFBFSD;
    ''' DisplayData clears it before each layout load.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Header texts in the order the saved layout matched them; DisplayData falls back to the
    ''' list's own headers when no layout has set it.
    ''' </summary>
    Private mobjTopGainerPosColHeaders() As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after the designer call because it fills combos that InitializeComponent creates.
        MyClass.InitializeComponent_Custom()
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub InitializeComponent_Custom()
        modMDI.gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        modMDI.gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        modMDI.gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        modMDI.gobjUtilityEMS.SetExchangeId(cboExchange, modMDI.gobjUtilityEMS.GetExchangeId(modMDI.gstrDefaultExchange))


    End Sub

    ''' <summary>
    ''' The first fetch runs after Top is set to "20", so it is sent with that Top.
    ''' </summary>
    Private Sub frmListTopGainers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPGAINERS
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString("20")
        FillListView()
        ' The fetch above returns through BeginInvoke, so the list is filled after this docking
        ' call, not before it.
        modMDI.ShowDockableMsgPnl(Me, pnlSearch, "Top Gainers", 3, ctlInheritedList, dockmanger)
        cboGroupSeries.SelectedValue = 0
        ' The price bands are cleared only after FillListView has read them, so the first request
        ' sends whatever the boxes held at load.
        tbhigh.Text = ""
        tbLow.Text = ""


    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Custom Methods"

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' After the user moves or resizes a column, the saved layout is applied again unless
        ' either ZALRORO flag is set.
        If Not gblnZALROROSelf AndAlso Not gblnZALROROAll Then
            Call SetColumnDtlsFrmFile()
        End If
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        modMDI.gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        modMDI.gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' The data source is dropped first so a list from the previous market never stays
        ' attached; for Equity on an exchange other than ZALVITRO or NSE the combo is shown with
        ' no source.
        cboGroupSeries.DataSource = Nothing
        'Pumpuing exchange specific groups and series
        If cboMarket.Text.Equals("Equity") = False Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            If cboExchange.Text.Equals("ZALVITRO") Then
                lblGroupSeries.Text = "Group"
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True)
            ElseIf cboExchange.Text.Equals("NSE") Then
                lblGroupSeries.Text = "Series"
                ' For NSE series, either ZALRORO flag switches the source to gobjUtilitySQLScript.
                If gblnZALROROSelf OrElse gblnZALROROAll Then
                    cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If

            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        ' A market watch opens only when the list has rows and at least one scrip resolves; its
        ' title carries the exchange text.
        If ctlInheritedList.Items.Count > 0 Then
            Call PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Top Gainers " & cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads three parallel arrays of column values, taking each actual column name from the form's
    ''' key map, and assumes they line up row by row; duplicates are dropped by a key of
    ''' token^exchangeId^segmentId, so two rows with token 22, exchange 1 and segment 3 both give
    ''' "22^1^3" and only the first is looked up.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim parrCount As New ArrayList
        Dim arrExColm() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        Dim arrMtColm() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), FormColumnMap).ActualColumnName)
        Dim arrTokenColm() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)
        Dim strScrip As String
        Dim strExchID As String
        Dim objScript As Utilities.IScript
        Dim strSegmentId As String
        Dim strToken As String

        mobjScripColl = New Utilities.ScriptCollection

        ' A Nothing first entry in any array is treated as that column being absent; the
        ' collection is left empty, so OpenMarketWatch opens nothing.
        If arrExColm(0) Is Nothing OrElse arrMtColm(0) Is Nothing OrElse arrTokenColm(0) Is Nothing Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        For intCount As Integer = 0 To arrExColm.Length - 1
            ' Rows with a blank exchange, market or token are skipped.
            If (arrExColm(intCount).Trim.Length > 0 AndAlso arrMtColm(intCount).Trim.Length > 0 AndAlso arrTokenColm(intCount).Trim.Length > 0) Then


                strExchID = gobjUtilityEMS.GetExchangeId(arrExColm(intCount).Trim)
                ' The value kept as the segment id is what
                ' GetMarketIDBasedOnSegmentNInstrumentName returns for the segment id found from
                ' the market column's text, with an empty instrument name.
                strSegmentId = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(arrMtColm(intCount).Trim), "")
                strToken = arrTokenColm(intCount).Trim

                strScrip = strToken & "^" & strExchID & "^" & strSegmentId

                If Not parrCount.Contains(strScrip) Then
                    parrCount.Add(strScrip)
                    ' The key is recorded before the lookup, so a scrip that GetScript cannot find
                    ' is not looked up again for later duplicate rows.
                    objScript = gobjUtilityScript.GetScript(strExchID, strToken, strSegmentId)
                    If objScript IsNot Nothing Then
                        mobjScripColl.Add((objScript))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the name it is given unchanged; PopulateScripColl calls the base class's
    ''' two-argument GetValue, not this one.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

    ''' <summary>
    ''' Reads one line of "|"-separated entries of at least four comma-separated fields: header,
    ''' display order, width. For example, "LTP,2,80,x" moves the column titled LTP to position 2
    ''' with width 80, with header texts compared trimmed and case-insensitively. The first time, it
    ''' copies the default file from the startup folder into the user's folder and calls itself once
    ''' to read the copy. Any error is swallowed, leaving the layout as it was.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Try
            Dim strFileName As String = System.Windows.Forms.Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListTopGainercollist.txt"
            Dim m_streamReader As StreamReader
            If (File.Exists(strFileName)) Then
                m_streamReader = New StreamReader(strFileName)
            Else
                File.Copy(Application.StartupPath & "\ListTopGainercollist.txt", strFileName)
                SetColumnDtlsFrmFile()
                Exit Sub
            End If
            Try
                Dim strLine As String
                strLine = m_streamReader.ReadLine()

                If strLine IsNot Nothing AndAlso strLine.Trim() <> "" Then
                    Dim colRec() As String
                    colRec = strLine.Split("|")

                    If colRec.Length > 0 Then
                        Dim strListOfHeaders As ArrayList = New ArrayList
                        Dim flag As Boolean

                        ' The update is paired with EndUpdate in Finally so the list redraws once
                        ' and stays unsuspended even if a width or order fails to parse.
                        ctlInheritedList.BeginUpdate()
                        Try
                            For Each strCol As String In colRec
                                Dim strCoumnDetails() As String
                                strCoumnDetails = strCol.Split(",")
                                If strCoumnDetails.Length >= 4 Then
                                    Dim Iterator As IEnumerator
                                    Iterator = ctlInheritedList.Columns.GetEnumerator()

                                    While Iterator.MoveNext()
                                        Dim col As System.Windows.Forms.ColumnHeader = CType(Iterator.Current, System.Windows.Forms.ColumnHeader)
                                        If strCoumnDetails(0).Trim.ToUpper = col.Text.Trim.ToUpper Then

                                            Dim objLVCOLUMN As LV_COLUMN = New LV_COLUMN
                                            objLVCOLUMN.mask = LVCF_ORDER
                                            ' A non-numeric order or width throws to the outer
                                            ' Catch, so later entries are skipped and
                                            ' mobjTopGainerPosColHeaders keeps its old value.
                                            objLVCOLUMN.iOrder = CInt(strCoumnDetails(1))
                                            flag = (SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, col.Index, objLVCOLUMN) <> 0)

                                            ' A column in the hide list gets width 0 whatever
                                            ' width the file gives.
                                            If Not mobjHideColList.Contains(col.Text) Then
                                                col.Width = CInt(strCoumnDetails(2))
                                            Else
                                                col.Width = 0
                                            End If

                                            strListOfHeaders.Add(col.Text)
                                            ' Only the first column whose header matches is
                                            ' changed for each entry.
                                            Exit While

                                        End If
                                    End While

                                End If
                            Next

                        Finally
                            ctlInheritedList.EndUpdate()
                        End Try

                        ' Holds only the headers the file matched, in file order; columns not
                        ' named in the file are left out.
                        mobjTopGainerPosColHeaders = strListOfHeaders.ToArray(GetType(String))

                    End If
                End If
            Finally
                m_streamReader.Close()
            End Try
            m_streamReader = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives each column named in mobjHideColList width 0 without reading the layout file.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            Dim iterator As IEnumerator = ctlInheritedList.Columns.GetEnumerator()
            While iterator.MoveNext()
                Dim col As ColumnHeader = CType(iterator.Current, ColumnHeader)
                If mobjHideColList.Contains(col.Text) Then
                    col.Width = 0
                End If
            End While
        End If
    End Sub

    ''' <summary>
    ''' Arrow keys step the high band by 0.05: Up on 2 gives 2.05, Down on 1 gives 0.95. Down leaves
    ''' exactly 0.05 unchanged, and a result below zero becomes "0". Non-numeric text
    ''' is ignored entirely.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown

        ' Empty or non-numeric text skips all handling, so the arrow keys do nothing until the box
        ' holds a number.
        If IsNumeric(tbhigh.Text) Then

            Dim dblCurrVal As Double
            Dim dblTickBy As Double = 0.05
            Try
                If tbhigh.Text.Trim.Length = 0 OrElse tbhigh.Text.Trim = "/" Then
                    dblCurrVal = 0.0
                Else
                    dblCurrVal = CDbl(tbhigh.Text)
                End If

                If (dblTickBy > 0) AndAlso (e.KeyCode = Keys.Down) Then
                    If (dblCurrVal <> dblTickBy) Then
                        tbhigh.Text = CStr(dblCurrVal - dblTickBy)
                    End If
                    If (dblCurrVal - dblTickBy < 0) Then
                        tbhigh.Text = "0"
                    End If
                ElseIf (dblTickBy > 0) AndAlso (e.KeyCode = Keys.Up) Then
                    tbhigh.Text = CStr(dblCurrVal + dblTickBy)
                ElseIf e.KeyCode = Keys.Delete Then
                    ' Delete is marked handled only while the text is numeric; other keys pass
                    ' through unchanged.
                    e.Handled = True
                End If
            Catch ex As Exception
                ' Errors are only logged, together with the step size, and are never shown to the
                ' user.
                Infrastructure.Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
                Infrastructure.Logger.WriteLog(" Value of TickSize " & CStr(dblTickBy))
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same stepping rules as the high band: steps of 0.05, Down leaves exactly 0.05 unchanged, a
    ''' negative result becomes "0", and non-numeric text is ignored.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown

        ' Mirrors tbhigh_KeyDown line for line, differing only in the box it reads and writes and
        ' in the log text.
        If IsNumeric(tbLow.Text) Then

            Dim dblCurrVal As Double
            Dim dblTickBy As Double = 0.05
            Try
                If tbLow.Text.Trim.Length = 0 OrElse tbLow.Text.Trim = "/" Then
                    dblCurrVal = 0.0
                Else
                    dblCurrVal = CDbl(tbLow.Text)
                End If

                If (dblTickBy > 0) AndAlso (e.KeyCode = Keys.Down) Then
                    If (dblCurrVal <> dblTickBy) Then
                        tbLow.Text = CStr(dblCurrVal - dblTickBy)
                    End If
                    If (dblCurrVal - dblTickBy < 0) Then
                        tbLow.Text = "0"
                    End If
                ElseIf (dblTickBy > 0) AndAlso (e.KeyCode = Keys.Up) Then
                    tbLow.Text = CStr(dblCurrVal + dblTickBy)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
                Infrastructure.Logger.WriteLog(" Value of TickSize " & CStr(dblTickBy))
            End Try

        End If

    End Sub

#End Region


#Region "FillListView Methods"

    ''' <summary>
    ''' Two request shapes: the history request sends Action, PeriodName, exchange, market, segment,
    ''' top and both bands to MarketAtGlancePeriodical, while the live request sends the
    ''' TopGainerBean field names plus Group, Top, High and Low. Both arrays have ten slots, and the
    ''' unused trailing slots stay Nothing. The reply is handled asynchronously by DisplayData.
    ''' </summary>
    Public Sub FillListView()
        Dim strCol(9) As String
        Dim strVal(9) As String

        Dim objDisplay As HTTPRequestHelper.HTTPHelper.ResponseReturned

        If chkhistory.Checked Then

            strCol(0) = "Action"
            strVal(0) = "TOPGAINERS"

            strCol(1) = "PeriodName"
            ' PeriodName stays Nothing if no period option is checked; checking the history box
            ' selects Weekly, so one is normally set.
            If radioWeekly.Checked Then
                strVal(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked Then
                strVal(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked Then
                strVal(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked Then
                strVal(1) = "YEARLY"
            End If


            strCol(2) = "ExchangeID"
            ' The history request lists exchange, market, segment in that order, while the live
            ' request below lists exchange, segment, market.
            strVal(2) = gobjUtilityEMS.GetExchangeId(cboExchange)

            strCol(3) = "MarketID"
            strVal(3) = gobjUtilityEMS.GetMarketId(cboMarket)

            strCol(4) = "SegmentID"
            strVal(4) = gobjUtilityEMS.GetSegmentId(cboSegment)


            strCol(5) = "Top"
            strVal(5) = CboTop.Text

            strCol(6) = "UpperPriceBand"
            strVal(6) = tbhigh.Text


            strCol(7) = "LowerPriceBand"
            strVal(7) = tbLow.Text


        Else


            strCol(0) = Constants.TopGainerBean.f_ExId
            strVal(0) = gobjUtilityEMS.GetExchangeId(cboExchange)

            strCol(1) = Constants.TopGainerBean.f_SegmentId
            strVal(1) = gobjUtilityEMS.GetSegmentId(cboSegment)

            strCol(2) = Constants.TopGainerBean.f_Market
            strVal(2) = gobjUtilityEMS.GetMarketId(cboMarket)

            strCol(3) = "Group"
            ' Group is sent even when its combo is hidden, so it carries whatever text the combo
            ' holds.
            strVal(3) = cboGroupSeries.Text

            strCol(4) = "Top"
            strVal(4) = CboTop.Text

            strCol(5) = "High"
            strVal(5) = tbhigh.Text

            strCol(6) = "Low"
            strVal(6) = tbLow.Text


        End If



        ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
        objDisplay = Sub(pstrResult) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)


        ' This Catch covers only errors raised while sending; failures the server reports come
        ' back through DisplayData.
        Try
            If chkhistory.Checked Then
                GetDataFromServer("MarketAtGlancePeriodical", strCol, strVal, False, objDisplay, False, "")
            Else
                GetDataFromServer(Constants.TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, strCol, strVal, False, objDisplay, False, "")
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Switching modes changes only the controls and does not fetch. Group/series is disabled in
    ''' history mode because that request does not send it, and Weekly becomes the default period.
    ''' The list is told its columns changed, and its context menu is hidden while history is shown.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If chkhistory.Checked Then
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
    ''' Runs on the form's thread through the BeginInvoke in FillListView. The list is cleared
    ''' first, so a failed reply leaves it empty. Field (0,0) of the reply is a status where 0 means
    ''' success and the whole reply is handed to the list; otherwise field (0,1) is shown as a
    ''' message.
    ''' </summary>
    Private Sub DisplayData(ByVal pstrResult As String)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()
        Dim objRecordHelper As RecordSplitter.RecordHelper

        objRecordHelper = New RecordSplitter.RecordHelper(pstrResult)

        If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(pstrResult)
            mobjHideColList.Clear()
            ' The saved layout is applied again after every successful load, so the columns the
            ' new data produced get the stored order and widths.
            Call SetColumnDtlsFrmFile()

            If mobjTopGainerPosColHeaders Is Nothing Then
                mobjTopGainerPosColHeaders = ctlInheritedList.GetColumnHeaders
            End If
        Else
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

#End Region

   
End Class
