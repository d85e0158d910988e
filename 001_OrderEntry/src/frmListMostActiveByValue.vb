' Shows the most active scrips by traded value in a list window, either for the current session
' or, when the history box is ticked, for a weekly, monthly, quarterly or yearly period.
' FillListView packs the exchange, market, segment, group, top-N and price-band filters into
' parallel name and value arrays and sends them through GetDataFromServer. The reply is marshalled
' back to the window thread, and DisplayData loads it into the list. After each successful load,
' column order and widths are restored from a per-user text file, with display order set through
' the Win32 list-view SETCOLUMN message. Selected rows can be turned into a script collection and
' opened as a temporary market watch.
Imports System.Runtime.InteropServices
Imports System.Text

Imports Infrastructure
Imports CommonDialog
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Utilities
Imports ObjectListView
Imports Search


Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports RenmeRio.MobileUtilities
Imports ExportData.MobileTrading
Imports Constants.MostActiveByValueBean
Imports System.Drawing

''' <summary>
''' Its IBaseForm GetValue hands back the requested name itself, while PopulateScripColl resolves
''' column keys through the base form's GetValue instead.
''' </summary>
Public Class frmListMostActiveByValue
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Holds the market watch built by OpenMarketWatch so a reference survives after the click
    ''' handler returns; each creation replaces it.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch by every PopulateScripColl call, so after the column warning it is
    ''' empty and OpenMarketWatch creates nothing.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
#Region "Structures"


    Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        Size
    End Enum

#End Region

#Region "Win Api Function Declaration and Constant Declaration"
    ''' <summary>
    ''' Win32 list-view message constants: LVM_SETCOLUMN with the LVCF_ORDER mask changes only a
    ''' column's display position, leaving its index in the Columns collection unchanged.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVCF_ORDER = &H20
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

    ' Column data as LVCOLUMN structure
    <StructLayout(LayoutKind.Sequential)> _
    Structure LV_COLUMN
        ''' <summary>
        ''' Field order and types must stay as they are, since the sequential layout mirrors the
        ''' native LVCOLUMN passed by reference to SendMessage; only mask and iOrder are filled in
        ''' here.
        ''' </summary>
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
    ''' Passing the structure ByRef sends its address as lParam; the return value is non-zero when
    ''' the control accepts the change.
    ''' </summary>
    <DllImport("user32.dll", _
        CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage( _
    ByVal hWnd As IntPtr, _
    ByVal Message As Integer, _
    ByVal wParam As Integer, _
    ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
#End Region

    ''' <summary>
    ''' Header texts listed here are given width 0 when the saved layout is applied; DisplayData
    ''' empties it before each reapply.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Header texts matched from the layout file, in file order, or every list header when no file
    ''' layout was applied.
    ''' </summary>
    Private mobjActiveVolumePosColHeaders As String()

#Region "Form Load"
    Sub New()
        MyBase.New()
        '->This call is required by the Windows Form Designer.
        InitializeComponent()

        '->Add any initialization after the InitializeComponent() call.
        InitializeComponent_Custom()
    End Sub

    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, 1 = 1)
        gobjUtilityEMS.FillMarketCombo(cboMarket, 1 = 1)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, 1 = 1, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Private Sub frmListMostActiveByValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE

        ' Group/Series stays hidden until cboMarket_SelectedIndexChanged sees the Equity market.
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False

        ' FindString matches by prefix, so the first item starting with "20" is chosen; if none
        ' matches, the index becomes -1 and nothing is selected.
        CboTop.SelectedIndex = CboTop.FindString("20")
        ' The first request goes out during Load, before the search panel is docked and before the
        ' price bands are cleared below, so it sends whatever High and Low text the boxes hold at
        ' that moment.
        Call FillListView()
        ShowDockableMsgPnl(Me, pnlSearch, "Most Active By Value", 3, ctlInheritedList, dockmanger)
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

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Saved layout is reapplied after each column resize or move unless either ZALRORO flag is
        ' set.
        If Not gblnZALROROSelf And Not gblnZALROROAll Then
            Call SetColumnDtlsFrmFile()
        End If
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Cleared before the exchange checks so that a list loaded for a previous exchange never
        ' remains.
        Me.cboGroupSeries.DataSource = Nothing
        ' The comparison is exact and case-sensitive on the displayed text. For exchanges other
        ' than ZALVITRO and NSE the combo stays visible but empty.
        If Me.cboMarket.Text.Equals("Equity") = False Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            If Me.cboExchange.Text.Equals("ZALVITRO") Then
                Me.lblGroupSeries.Text = "Group"
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True)
            ElseIf Me.cboExchange.Text.Equals("NSE") Then
                Me.lblGroupSeries.Text = "Series"
                If gblnZALROROSelf Or gblnZALROROAll Then
                    Me.cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        ' Nothing happens on an empty list or when no selected row yields a script.
        If Me.ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not (mobjScripColl Is Nothing OrElse mobjScripColl.Count <= 0) Then
                mobjSearchEventArg = New SearchEventArgs(Me.mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Most Active By Value " & Me.cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim arlSelectedExcHnMkStkCode As New ArrayList

        ' Exchange and token columns are found through the base form's key map, while the market
        ' column is looked up by the literal name "Market"; the three arrays are read index by
        ' index as parallel rows.
        Dim arlExchanges As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim arlMarkets As String() = ctlInheritedList.GetAllTheSelectedValues("Market")
        Dim arlStockCodes As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        Dim objScript As IScript
        Dim cExchnage As String
        Dim cMrkt, cStkCode, strKey As String

        mobjScripColl = New ScriptCollection()

        ' A Nothing first entry in any of the three arrays shows the column warning instead of
        ' building scripts, leaving the collection empty.
        If arlExchanges(0) Is Nothing OrElse arlMarkets(0) Is Nothing OrElse arlStockCodes(0) Is Nothing Then
            MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        Else
            For I As Integer = 0 To arlExchanges.Length - 1
                ' Rows with a blank exchange, market or token are skipped.
                If arlExchanges(I).Trim.Length > 0 AndAlso arlMarkets(I).Trim.Length > 0 AndAlso arlStockCodes(I).Trim.Length > 0 Then
                    cExchnage = gobjUtilityEMS.GetExchangeId(arlExchanges(I).Trim)
                    cMrkt = gobjUtilityEMS.GetMarketId(arlMarkets(I).Trim)
                    cStkCode = arlStockCodes(I).Trim
                    ' Example: token ABC with exchange id 1 and market id 2 gives key "ABC^1^2"; a
                    ' second selected row with the same triple is skipped, so each script is added
                    ' at most once.
                    strKey = cStkCode & "^" & cExchnage & "^" & cMrkt
                    If Not arlSelectedExcHnMkStkCode.Contains(strKey) Then
                        arlSelectedExcHnMkStkCode.Add(strKey)
                        objScript = gobjUtilityScript.GetScript(cExchnage, cStkCode, cMrkt)
                        ' Tokens with no matching script are dropped without a message.
                        If Not objScript Is Nothing Then
                            mobjScripColl.Add(objScript)
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the requested name unchanged; column lookups in this class go through
    ''' MyBase.GetValue instead.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

#End Region 'Form Load

    Private Sub SetColumnDtlsFrmFile()
        Try
            ' The layout file sits in a folder named after the logged-in user id under the
            ' application folder.
            Dim lstrListAllPosColPath As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListActiveByValuecollist.txt"
            If File.Exists(lstrListAllPosColPath) Then

                Dim objReader As StreamReader = New StreamReader(lstrListAllPosColPath)
                Try
                    Dim strLine As String
                    strLine = objReader.ReadLine()
                    ' Only the first line is read. Columns are separated by "|", each as
                    ' "name,order,width,..." with at least four comma fields; fields after the
                    ' width are not used here. Example "Symbol,2,80,x" gives the column titled
                    ' Symbol (trimmed, case-insensitive) display position 2 and width 80.
                    If strLine IsNot Nothing AndAlso strLine.Trim <> "" Then
                        Dim arstrColumns As String() = strLine.Split("|")
                        If arstrColumns.Length > 0 Then
                            Dim strColumns() As String
                            Dim strColumn As String
                            Dim lintIndex As Integer = 0
                            Dim lobjLVCloumn As LV_COLUMN
                            Dim arrVisibleCol As New ArrayList
                            Dim mblnSuccess As Boolean
                            ' BeginUpdate and EndUpdate inside Try/Finally stop the list
                            ' repainting for each column and make sure painting resumes even if a
                            ' field fails to convert.
                            Me.ctlInheritedList.BeginUpdate()
                            Try

                                While lintIndex < arstrColumns.Length
                                    strColumn = arstrColumns(lintIndex)
                                    strColumns = strColumn.Split(",")
                                    If strColumns.Length >= 4 Then
                                        For Each objColumnHeader As ColumnHeader In Me.ctlInheritedList.Columns
                                            If strColumns(0).Trim.ToUpper = objColumnHeader.Text.Trim.ToUpper Then
                                                lobjLVCloumn = New LV_COLUMN
                                                lobjLVCloumn.mask = LVCF_ORDER
                                                ' Order and width are converted implicitly from
                                                ' text; a non-numeric value throws to the outer
                                                ' Catch, keeping the columns already applied.
                                                lobjLVCloumn.iOrder = strColumns(1)

                                                mblnSuccess = (SendMessage(Me.ctlInheritedList.Handle, LVM_SETCOLUMN, objColumnHeader.Index, lobjLVCloumn) <> 0)

                                                ' Columns in the hide list get width 0 instead of
                                                ' the saved width, but they still count as matched.
                                                If Not mobjHideColList.Contains(objColumnHeader.Text) Then
                                                    objColumnHeader.Width = strColumns(2)
                                                Else
                                                    objColumnHeader.Width = 0
                                                End If

                                                ' Only headers found in the file are recorded; file
                                                ' entries with no matching header are ignored.
                                                arrVisibleCol.Add(objColumnHeader.Text)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    lintIndex = lintIndex + 1
                                End While
                            Finally
                                Me.ctlInheritedList.EndUpdate()
                            End Try
                            'Adding Columns in Array
                            mobjActiveVolumePosColHeaders = arrVisibleCol.ToArray(GetType(String))
                        End If
                    End If
                Finally
                    ' The reader is closed in Finally so the file is released even when parsing
                    ' fails.
                    objReader.Close()
                End Try
                objReader = Nothing
            Else
                ' With no per-user file, the default copy from the application folder is copied in
                ' and the method calls itself once to read it; if the copy throws, the empty Catch
                ' ends the call and the layout stays as it is.
                File.Copy(Application.StartupPath & "\ListActiveByValuecollist.txt", lstrListAllPosColPath)
                SetColumnDtlsFrmFile()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HideColumnsForCFBFSD()
        ' Does nothing when the hide list is empty; otherwise each column whose header text is
        ' listed is collapsed to width 0.
        If Not (mobjHideColList Is Nothing OrElse mobjHideColList.Count <= 0) Then
            For Each objColumnHeader As ColumnHeader In Me.ctlInheritedList.Columns
                If mobjHideColList.Contains(objColumnHeader.Text) Then
                    objColumnHeader.Width = 0
                End If
            Next
        End If
    End Sub

    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        ' The handler acts only while the text parses as a number; with any other text, keys pass
        ' through untouched.
        If IsNumeric(tbhigh.Text) Then
            Dim mdblNewValueHigh As Double
            Dim dblTickSize As Double
            Dim mdblOriginalValueHigh As Double
            ' Fixed step of 0.05 per key press, which is also written to the log on error.
            dblTickSize = 0.05
            Try
                If tbhigh.Text.Trim.Length = 0 OrElse tbhigh.Text.Trim = "/" Then
                    mdblOriginalValueHigh = 0.0
                Else
                    mdblOriginalValueHigh = CDbl(tbhigh.Text)
                End If

                ' Down subtracts one tick unless the value is exactly one tick, so 0.05 stays 0.05
                ' and 10.00 becomes 9.95. A result below zero is reset to "0".
                If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    If mdblOriginalValueHigh <> dblTickSize Then
                        tbhigh.Text = mdblOriginalValueHigh - dblTickSize
                    End If
                    If CDbl(tbhigh.Text) < 0 Then
                        tbhigh.Text = "0"
                    End If

                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    tbhigh.Text = mdblOriginalValueHigh + dblTickSize
                ElseIf e.KeyCode = Keys.Delete Then
                    ' Delete is marked handled only while the text is numeric.
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in tbHigh.keydown:" & ex.Message)
                Logger.WriteLog(" Value of TickSize " & dblTickSize)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Same stepping as the High box: Up adds 0.05, so 1 becomes 1.05; Down from 0.03 gives -0.02,
    ''' which is reset to "0".
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        If IsNumeric(tbLow.Text) Then
            Dim mdblNewValueLow, mdblOriginalValueLow As Double
            Dim dblTickSize As Double
            dblTickSize = 0.05
            Try
                If tbLow.Text.Trim.Length = 0 OrElse tbLow.Text.Trim = "/" Then
                    mdblOriginalValueLow = 0.0
                Else
                    mdblOriginalValueLow = CDbl(tbLow.Text)
                End If

                If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    If mdblOriginalValueLow <> dblTickSize Then
                        tbLow.Text = mdblOriginalValueLow - dblTickSize
                    End If
                    If CDbl(tbLow.Text) < 0 Then
                        tbLow.Text = "0"
                    End If

                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    tbLow.Text = mdblOriginalValueLow + dblTickSize
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in tbLow.keydown:" & ex.Message)
                Logger.WriteLog(" Value of TickSize " & dblTickSize)
            End Try
        End If
    End Sub

#Region "collect Exchange data to send to server"
    Public Sub FillListView()
        ' Ten slots each. History mode fills indices 0 to 7 and current mode 0 to 6, the rest stay
        ' Nothing, and names and values are matched by index.
        Dim lobjSelectedCriterias(9) As String
        Dim lobjSelectedValues(9) As String

        ' History requests go to MarketAtGlancePeriodical with an Action name, a period and
        ' price-band names; current requests use the bean field names and also send the
        ' Group/Series text.
        If chkhistory.Checked = True Then
            lobjSelectedCriterias(0) = "Action"
            lobjSelectedValues(0) = "MOST_ACTIVE_BY_VALUE"
            lobjSelectedCriterias(1) = "PeriodName"
            ' If no period radio is checked, the period value stays Nothing; switching history on
            ' checks Weekly first.
            If radioWeekly.Checked Then
                lobjSelectedValues(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked Then
                lobjSelectedValues(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked Then
                lobjSelectedValues(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked Then
                lobjSelectedValues(1) = "YEARLY"
            End If
            lobjSelectedCriterias(2) = "ExchangeID"
            ' Ids come from the combos' current selections through the shared EMS utility.
            lobjSelectedValues(2) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            lobjSelectedCriterias(3) = "MarketID"
            lobjSelectedValues(3) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
            lobjSelectedCriterias(4) = "SegmentID"
            lobjSelectedValues(4) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            lobjSelectedCriterias(5) = "Top"
            ' Top and the bands are sent as typed text, so empty High or Low boxes send empty
            ' strings.
            lobjSelectedValues(5) = CboTop.Text
            lobjSelectedCriterias(6) = "UpperPriceBand"
            lobjSelectedValues(6) = tbhigh.Text

            lobjSelectedCriterias(7) = "LowerPriceBand"
            lobjSelectedValues(7) = tbLow.Text
        Else
            lobjSelectedCriterias(0) = f_ExId
            lobjSelectedValues(0) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            lobjSelectedCriterias(1) = f_SegmentId
            lobjSelectedValues(1) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            lobjSelectedCriterias(2) = f_Market
            lobjSelectedValues(2) = gobjUtilityEMS.GetMarketId(Me.cboMarket)

            lobjSelectedCriterias(3) = "Group"
            lobjSelectedValues(3) = Me.cboGroupSeries.Text

            lobjSelectedCriterias(4) = "Top"
            lobjSelectedValues(4) = CboTop.Text

            lobjSelectedCriterias(5) = "High"
            lobjSelectedValues(5) = tbhigh.Text

            lobjSelectedCriterias(6) = "Low"
            lobjSelectedValues(6) = tbLow.Text
        End If

        '/************** SELECTED COLUMNS and Values to find
        Dim objResponseReturned As HTTPHelper.ResponseReturned
        ' The server reply is handled by DisplayData, not within this method, on the window's thread
        ' (the answer comes on the sending thread, while the window's thread paints the list).
        objResponseReturned = Sub(pstrResult) BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)

        Try
            If chkhistory.Checked = True Then
                GetDataFromServer("MarketAtGlancePeriodical", lobjSelectedCriterias, lobjSelectedValues, False, objResponseReturned, False, "")
            Else
                GetDataFromServer(SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, lobjSelectedCriterias, lobjSelectedValues, False, objResponseReturned, False, "")
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub
    Private Sub chkhistory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If chkhistory.Checked = True Then
            grphistory.Enabled = True
            ' Checking Weekly each time history is switched on ensures FillListView has a period
            ' value.
            radioWeekly.Checked = True
            ' Group/Series is disabled in history mode because the history request does not send
            ' it.
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ' Flags the list's columns as changed, and the context menu is offered only for
        ' current-session data.
        ctlInheritedList.ColumnsChanged = True
        ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub
    Private Sub DisplayData(ByVal pstrResult As String)
        ' This is a shared Control property, so once set it turns off cross-thread checks for
        ' every control, not just this form.
        CheckForIllegalCrossThreadCalls = False
        Me.ctlInheritedList.ClearObjects()
        Dim orecord As New RecordHelper(pstrResult)
        ' Field (0,0) of the reply is a status: 0 means data follows, and any other value means
        ' field (0,1) holds a message to show.
        Dim lintHasRecord As Integer = System.Convert.ToInt16(orecord.getField(0, 0))

        If lintHasRecord = 0 Then
            ' The whole reply text goes to the list, then the hide list is emptied and the saved
            ' layout reapplied, so after a successful load the hide list collapses no column.
            ctlInheritedList.SetMessage(pstrResult)
            mobjHideColList.Clear()
            Call SetColumnDtlsFrmFile()
            If mobjActiveVolumePosColHeaders Is Nothing Then mobjActiveVolumePosColHeaders = ctlInheritedList.GetColumnHeaders()
        Else
            Dim strMessage As String
            strMessage = orecord.getField(0, 1)
            MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End If

    End Sub

#End Region

End Class
