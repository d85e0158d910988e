' Queries the server for the scrips most active by volume and lists them. The query is either live
' or historical for a chosen period, and is filtered by exchange, segment, market, group or
' series, a top count and a price band. FillListView turns the filter controls into parallel field
' and value arrays and posts them to one of two servlets. The reply is marshalled to DisplayData,
' which loads the list and then reapplies a per-user saved column layout through
' SetColumnDtlsFrmFile. Selected rows can be turned into a temporary market watch through
' PopulateScripColl and OpenMarketWatch.
Imports InheritedList
Imports Infrastructure
Imports Infrastructure.Interface
Imports Utilities
Imports Search


Public Class frmListMostActiveByVolume
    Inherits GUI.cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Holds the temporary market watch most recently created by OpenMarketWatch; each call
    ''' replaces it.
    ''' </summary>
    Dim mobjTempMW As TemporaryMW
    Dim mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch by every PopulateScripColl call, so it only ever holds the scripts of
    ''' the latest selection.
    ''' </summary>
    Dim mobjScripColl As Utilities.ScriptCollection
#Region "call to system formating data windows function"
    ''' <summary>
    ''' List-view message numbers: LVM_SETCOLUMN is &amp;H1000 + 96, and LVCF_ORDER in the mask
    ''' tells the control that only iOrder is to be applied.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVCF_ORDER As Integer = &H20
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96
    ''' <summary>
    ''' Column texts listed here are given zero width by SetColumnDtlsFrmFile and
    ''' HideColumnsForCFBFSD; DisplayData clears it on every successful reply.
    ''' </summary>
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' Mirrors the Win32 LVCOLUMN layout field for field, because it is passed by reference
    ''' straight to SendMessage.
    ''' </summary>
    Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        '_ Pointer to a String contains the column header text.
        Dim pszText As String '_ LPTSTR
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure
    ''' <summary>
    ''' Auto picks ANSI or Unicode string marshalling to suit the platform; the ByRef structure is
    ''' sent as the message's lParam pointer.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    ''' <summary>
    ''' Column header texts in the order matched from the saved layout file, or taken from the list
    ''' itself when no layout was applied.
    ''' </summary>
    Private mobjActiveVolumePosColHeaders() As String

#End Region

    Enum Parameters
        ExchangeId
        SegmentId
        MarketId
        GROUP
        Top
        High
        Low
        SIZE
    End Enum

    ''' <summary>
    ''' Runs the designer setup first so the combos exist before they are filled.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    ''' <summary>
    ''' Builds one of two request shapes, history or live. Both arrays have ten slots; history fills
    ''' indexes 0 to 7 and live fills 0 to 6, leaving the rest Nothing.
    ''' </summary>
    Public Sub FillListView()
        Dim arrstrFields(9) As String
        Dim arrstrValues(9) As String
        If chkhistory.Checked = True Then
            arrstrFields(0) = "Action"
            arrstrValues(0) = "MOST_ACTIVE_BY_VOLUME"

            arrstrFields(1) = "PeriodName"
            ' If no period button is checked the period value stays Nothing;
            ' chkhistory_CheckedChanged checks Weekly whenever history is switched on.
            If radioWeekly.Checked = True Then
                arrstrValues(1) = "WEEKLY"
            ElseIf RadioMonthly.Checked = True Then
                arrstrValues(1) = "MONTHLY"
            ElseIf RadioQuaterly.Checked = True Then
                arrstrValues(1) = "QUARTERLY"
            ElseIf RadioYearly.Checked = True Then
                arrstrValues(1) = "YEARLY"
            End If

            arrstrFields(2) = "ExchangeID"
            arrstrValues(2) = gobjUtilityEMS.GetExchangeId(cboExchange)
            arrstrFields(3) = "MarketID"
            arrstrValues(3) = gobjUtilityEMS.GetMarketId(cboMarket)

            arrstrFields(4) = "SegmentID"
            arrstrValues(4) = gobjUtilityEMS.GetSegmentId(cboSegment)

            ' Top and the price band are sent as the raw control text, so an empty box is sent as
            ' an empty string.
            arrstrFields(5) = "Top"
            arrstrValues(5) = CboTop.Text

            arrstrFields(6) = "UpperPriceBand"
            arrstrValues(6) = tbhigh.Text

            arrstrFields(7) = "LowerPriceBand"
            arrstrValues(7) = tbLow.Text

        Else
            ' The live request names its first three fields through the bean constants and, unlike
            ' the history request, carries the group or series.
            arrstrFields(0) = Constants.MostActiveByVolumeBean.f_ExId
            arrstrValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)

            arrstrFields(1) = Constants.MostActiveByVolumeBean.f_SegmentId
            arrstrValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)

            arrstrFields(2) = Constants.MostActiveByVolumeBean.f_Market
            arrstrValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)

            arrstrFields(3) = "Group"
            arrstrValues(3) = cboGroupSeries.Text

            arrstrFields(4) = "Top"
            arrstrValues(4) = CboTop.Text

            arrstrFields(5) = "High"
            arrstrValues(5) = tbhigh.Text

            arrstrFields(6) = "Low"
            arrstrValues(6) = tbLow.Text
        End If

        ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
        Dim objResponseHandler As HTTPRequestHelper.HTTPHelper.ResponseReturned = Sub(pstrResult) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
        ' Only errors raised while sending are caught here; a failure reported by the server
        ' arrives in DisplayData instead.
        Try
            If chkhistory.Checked = True Then
                ' History queries go to a separate periodical servlet, whatever market or group is
                ' selected.
                GetDataFromServer("MarketAtGlancePeriodical", arrstrFields, arrstrValues, False, objResponseHandler, False, "")
            Else
                GetDataFromServer(Constants.MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, arrstrFields, arrstrValues, False, objResponseHandler, False, "")
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub
    ''' <summary>
    ''' History mode enables the period buttons, defaults to Weekly and disables the group combo,
    ''' because the history request sends no group.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If chkhistory.Checked = True Then
            grphistory.Enabled = True
            radioWeekly.Checked = True
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ' The list is told that its columns changed, and its context menu is offered only in live
        ' mode.
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ShowContextMenu = chkhistory.Checked = False
    End Sub

    ''' <summary>
    ''' The first field of the first record is a status code. For example, a reply starting with "0"
    ''' is handed whole to the list and the saved layout is reapplied. A reply starting with "1"
    ''' shows its second field as a message and leaves the cleared list empty.
    ''' </summary>
    Private Sub DisplayData(ByVal pstrResult As String)

        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()

        Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)

        If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(pstrResult)
            ' Emptying the hide list first means the layout step below gives no column zero width.
            mobjHideColList.Clear()
            SetColumnDtlsFrmFile()
            ' Takes the list's own headers only when the layout step produced no header order, for
            ' example when the layout file could not be read.
            If mobjActiveVolumePosColHeaders Is Nothing Then
                mobjActiveVolumePosColHeaders = ctlInheritedList.GetColumnHeaders()
            End If
        Else
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' The screen id is set before the first query so the list is tied to this screen. Group and
    ''' series stay hidden until an Equity market is chosen, Top defaults to 20, and the query runs
    ''' at once.
    ''' </summary>
    Private Sub frmListMostActiveByVolume_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString("20")
        FillListView()
        ShowDockableMsgPnl(Me, pnlSearch, "Most Active By Volume", 3, ctlInheritedList, dockmanger)
        cboGroupSeries.SelectedValue = 0
        ' The price band boxes are cleared only after the first query has already been sent.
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
    ''' After a column is resized or moved, the layout is reread from the saved file, unless either
    ''' database flag is set.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete

        If gblnZALROROSelf OrElse gblnZALROROAll Then
            Exit Sub
        End If
        SetColumnDtlsFrmFile()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' The combo is unbound first, so any market other than Equity leaves it empty and hidden.
        cboGroupSeries.DataSource = Nothing

        If Not cboMarket.Text.Equals("Equity") Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
            Exit Sub
        End If

        lblGroupSeries.Visible = True
        cboGroupSeries.Visible = True

        ' Exchange and market are matched on display text. ZALVITRO lists groups, and NSE lists series
        ' from the local or remote source depending on the database flags.
        If cboExchange.Text.Equals("ZALVITRO") Then
            lblGroupSeries.Text = "Group"
            cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True)
        Else
            If cboExchange.Text.Equals("NSE") Then
                lblGroupSeries.Text = "Series"
                ' Either database flag routes the series lookup through the SQL-script utility
                ' instead of the default script utility.
                If gblnZALROROSelf OrElse gblnZALROROAll Then
                    cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub
    ''' <summary>
    ''' Nothing happens unless the list has rows and at least one selected row resolves to a known
    ''' script. The window title carries the selected exchange's text.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Most Active By Volume " + cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the selected rows' exchange, market and token values, finding the exchange and token
    ''' column names through key maps from the base form's GetValue. The three arrays are indexed
    ''' together, so row i of each must describe the same scrip.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim arrstrScrips() As String
        Dim arrstrExchanges() As String
        Dim arrstrMarket() As String
        Dim objScript As IScript
        Dim strExchangeId As String
        Dim strMarketId As String
        Dim strToken As String
        Dim arrTemp As New ArrayList
        Dim strScrip As String
        Dim intCount1 As Integer

        arrstrExchanges = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        arrstrMarket = ctlInheritedList.GetAllTheSelectedValues("Market")
        arrstrScrips = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New ScriptCollection
        ' Only the first entry is checked; Nothing there means one of the needed columns is not
        ' shown in the list.
        If arrstrExchanges(0) Is Nothing OrElse arrstrMarket(0) Is Nothing OrElse arrstrScrips(0) Is Nothing Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        For intCount1 = 0 To arrstrExchanges.Length - 1
            ' Rows with any blank value are skipped rather than reported.
            If arrstrExchanges(intCount1).Trim.Length > 0 AndAlso arrstrMarket(intCount1).Trim.Length > 0 AndAlso arrstrScrips(intCount1).Trim.Length > 0 Then
                strExchangeId = gobjUtilityEMS.GetExchangeId(arrstrExchanges(intCount1).Trim)
                strMarketId = gobjUtilityEMS.GetMarketId(arrstrMarket(intCount1))
                strToken = arrstrScrips(intCount1).Trim
                ' A composite key removes duplicates. For example, token 1234 on exchange id 1,
                ' market id 2 gives "1234^1^2", and a second row with that key is ignored.
                strScrip = strToken + "^" + strExchangeId + "^" + strMarketId
                If Not arrTemp.Contains(strScrip) Then
                    arrTemp.Add(strScrip)
                    objScript = gobjUtilityScript.GetScript(strExchangeId, strToken, strMarketId)
                    ' Tokens that resolve to no script are dropped silently.
                    If Not objScript Is Nothing Then
                        mobjScripColl.Add(objScript)
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the requested name unchanged; PopulateScripColl calls the base form's GetValue
    ''' instead, not this one.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function
    ''' <summary>
    ''' Reads the first line of a per-user file under the startup folder. Entries are separated by
    ''' "|" and fields by ",", with at least four fields needed. For example, "Symbol,2,80,x" gives
    ''' the column titled Symbol, matched by trimmed case-insensitive text, display position 2 and
    ''' width 80. Columns absent from the file keep their position and width. Any exception,
    ''' including a non-numeric order or a failed copy, is swallowed, leaving the layout partly
    ''' applied.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Try
            Dim objReader As System.IO.StreamReader
            Dim strFileName As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & "ListActiveByVolumecollist.txt"
            Dim strLine As String
            Dim strColumns() As String
            Dim strColumnDtls() As String
            Dim lvColumn As LV_COLUMN
            Dim blnResult As Boolean
            If System.IO.File.Exists(strFileName) Then
                objReader = New System.IO.StreamReader(strFileName)
                Try
                    strLine = objReader.ReadLine
                    If Not strLine Is Nothing AndAlso strLine.Trim <> "" Then
                        strColumns = strLine.Split("|")
                        If strColumns.Length > 0 Then
                            Dim alPosColHeaders As New ArrayList
                            ' EndUpdate sits in a Finally so repainting resumes even when an entry
                            ' fails to parse.
                            ctlInheritedList.BeginUpdate()
                            Try

                                For Each str As String In strColumns
                                    strColumnDtls = str.Split(",")
                                    If strColumnDtls.Length >= 4 Then
                                        For Each objCol As ColumnHeader In ctlInheritedList.Columns
                                            If strColumnDtls(0).Trim.ToUpper = objCol.Text.Trim.ToUpper Then

                                                lvColumn = New LV_COLUMN

                                                lvColumn.mask = LVCF_ORDER

                                                lvColumn.iOrder = CInt(strColumnDtls(1))

                                                ' With only LVCF_ORDER in the mask, the control
                                                ' changes only the column's display position,
                                                ' leaving its text and width alone.
                                                blnResult = SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, objCol.Index, lvColumn)

                                                If Not mobjHideColList.Contains(objCol.Text) Then
                                                    ' The width text converts implicitly to an integer;
                                                    ' a column on the hide list gets width zero instead.
                                                    objCol.Width = strColumnDtls(2)
                                                Else
                                                    objCol.Width = 0
                                                End If
                                                alPosColHeaders.Add(objCol.Text)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            Finally
                                ctlInheritedList.EndUpdate()
                            End Try
                            ' The header order lists only the matched columns, in file order, and
                            ' is replaced only when the line held entries.
                            mobjActiveVolumePosColHeaders = alPosColHeaders.ToArray(GetType(String))
                        End If
                    End If
                Finally
                    objReader.Close()
                End Try
                objReader = Nothing
            Else
                ' When the per-user file is missing, the default file is copied in and the method
                ' runs again. A failed copy throws into the outer Catch, so the recursion cannot
                ' repeat.
                System.IO.File.Copy(Application.StartupPath & "\ListActiveByVolumecollist.txt", strFileName) 'copy default file
                SetColumnDtlsFrmFile() 'now the file exists so reading process will be done
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Gives zero width to every column whose text is on the hide list; does nothing while the list
    ''' is empty.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        If Not mobjHideColList Is Nothing AndAlso mobjHideColList.Count > 0 Then
            For Each objcol As ColumnHeader In ctlInheritedList.Columns
                If mobjHideColList.Contains(objcol.Text) Then
                    objcol.Width = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Steps the upper price band by a 0.05 tick, and only while the text is numeric. Up adds a
    ''' tick; Down subtracts one, clamping to 0. For example, 1.00 becomes 0.95, and 0.03 becomes 0
    ''' because 0.03 - 0.05 is below zero. A value of exactly 0.05 is left unchanged by Down. Delete
    ''' is marked handled.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        If IsNumeric(tbhigh.Text) Then
            Dim varTick As Double = 0.05
            Dim varPrevVal As Double
            Try
                If tbhigh.Text.Trim.Length = 0 OrElse tbhigh.Text.Trim = "/" Then
                    varPrevVal = 0
                Else
                    varPrevVal = CType(tbhigh.Text, Double)
                End If
                If varTick > 0 AndAlso e.KeyCode = Windows.Forms.Keys.Down Then 'down arrow
                    If Not varPrevVal = varTick Then
                        tbhigh.Text = varPrevVal - varTick
                    End If
                    If varPrevVal - varTick < 0 Then
                        tbhigh.Text = "0"
                    End If
                ElseIf varTick > 0 AndAlso e.KeyCode = System.Windows.Forms.Keys.Up Then
                    tbhigh.Text = varPrevVal + varTick
                ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in tbHigh.keydown:" + ex.Message)
                Logger.WriteLog(" Value of TickSize " + CStr(varTick))
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same stepping rules as the upper band, applied to the lower price band: a 0.05 tick, Down
    ''' clamped at 0, 0.05 left unchanged by Down, and Delete marked handled.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        If IsNumeric(tbLow.Text) Then
            Dim varTick As Double = 0.05
            Dim varPrevVal As Double
            Try
                If tbLow.Text.Trim.Length = 0 OrElse tbLow.Text.Trim = "/" Then
                    varPrevVal = 0
                Else
                    varPrevVal = CType(tbLow.Text, Double)
                End If
                If varTick > 0 AndAlso e.KeyCode = Windows.Forms.Keys.Down Then 'down arrow
                    If Not varPrevVal = varTick Then
                        tbLow.Text = varPrevVal - varTick
                    End If
                    If varPrevVal - varTick < 0 Then
                        tbLow.Text = "0"
                    End If
                ElseIf varTick > 0 AndAlso e.KeyCode = System.Windows.Forms.Keys.Up Then
                    tbLow.Text = varPrevVal + varTick
                ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in tbLow.keydown:" + ex.Message)
                Logger.WriteLog(" Value of TickSize " + CStr(varTick))
            End Try
        End If
    End Sub
End Class
