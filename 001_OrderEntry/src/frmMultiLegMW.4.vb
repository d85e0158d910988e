' Runs the keyboard, search, broadcast, close, colour and column-layout logic of the multi-leg
' market watch window, all through the grid control and the helper object that SetMessage builds.
' SetMessage has to run before MessageArrived, CheckToken or the scrip-limit checks can work,
' since they read mobjMarketWatchHelper. Ctrl+C or Ctrl+X in the KeyDown handler records a row
' key, row index and source window in shared fields, and Ctrl+V reads them back. The close handler
' prompts to save changed settings and removes the window from the global list of open market
' watches.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Constants.General
Imports CommonDialog
Imports Infrastructure.Logger
Imports MultiLegMW
Imports RecordSplitter

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm


    'from the market watch . Like any rows removed or moved or added.

    Public Sub AddScript(ByVal pstrMarket As String)
        ' Warns when adding would pass the scrip limit, and a limit of zero turns the check off. A
        ' single-leg window compares its row count with the limit. A multi-leg window counts every
        ' leg of every row, so 10 rows of 3 legs give 30 tokens, and with a limit of 30 the 30 >=
        ' 30 test shows the warning.
        If CDbl(mobjMarketWatchHelper.NoOfLegs()) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso (ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Else
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso (ctlMarketWatchControl.MaxRow * CDbl(mobjMarketWatchHelper.NoOfLegs())) >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' With Shift held, picks the next tab whose Tag is "1". Without Shift, the Tab key first tries
    ''' the popup windows and only moves to the next tab when ShiftBetweenPopupWindows returns
    ''' False.
    ''' </summary>
    Private Sub Shiftwindows(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.Shift Then 'ctrl+shift+tab
                Dim intTabIndex As Short
                Dim intActiveIndex As Short
                Dim i As Short
                Dim blnWindowFound As Boolean

                ' Starts at the tab after the selected one and wraps to 0 after the last. With 5
                ' tabs and tab 4 selected, the search starts at 0.
                intTabIndex = IIf(gfrmMDIMain.TabMenu.SelectedIndex = gfrmMDIMain.TabMenu.TabPages.Count - 1, 0, gfrmMDIMain.TabMenu.SelectedIndex + 1)
                For intActiveIndex = intTabIndex To gfrmMDIMain.TabMenu.TabCount - 1
                    If gfrmMDIMain.TabMenu.TabPages(intActiveIndex).Tag = "1" Then
                        gfrmMDIMain.TabMenu.SelectedIndex = intActiveIndex
                        blnWindowFound = True
                        Exit For
                    End If
                Next
                ' No match from the start tab to the end, so search again from tab 0. This second
                ' pass also finds the selected tab itself if its Tag is "1".
                If Not blnWindowFound Then
                    For i = 0 To gfrmMDIMain.TabMenu.TabCount - 1
                        If gfrmMDIMain.TabMenu.TabPages(i).Tag = "1" Then
                            gfrmMDIMain.TabMenu.SelectedIndex = i
                            blnWindowFound = True
                            Exit For
                        End If
                    Next

                End If
            Else
                If e.KeyCode = Keys.Tab Then

                    If Not ShiftBetweenPopupWindows(False) Then
                        gfrmMDIMain.TabMenu.SelectedIndex = IIf(gfrmMDIMain.TabMenu.SelectedIndex = gfrmMDIMain.TabMenu.TabPages.Count - 1, 0, gfrmMDIMain.TabMenu.SelectedIndex + 1)

                    End If

                End If
            End If
        Catch ex As Exception
            ' Errors are only logged, so a failed switch leaves the current tab selected.
            WriteLog("Error in ShiftWindows " & ex.Message)
            WriteLog("Error in ShiftWindows " & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Branch order matters. Any Ctrl combination other than C, X or V, Ctrl+Tab included, goes to
    ''' Shiftwindows before the later branches are tested.
    ''' </summary>
    Private Sub frmMultiLegMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Delete pressed outside the grid is left unhandled, so a text box, for example, still
        ' gets its own delete.
        If e.KeyCode = Keys.Delete AndAlso Not (Me.ActiveControl.GetHashCode() = ctlMarketWatchControl.GetHashCode) Then
            e.Handled = False
        ElseIf e.Control AndAlso e.KeyCode <> Keys.X AndAlso e.KeyCode <> Keys.V AndAlso e.KeyCode <> Keys.C Then
            Shiftwindows(e)
        ElseIf e.KeyCode = Keys.Escape Then

            ShiftBetweenPopupWindows(False)

        ElseIf e.KeyCode = Keys.Tab Then

            Me.ProcessTabKey(True)
            e.Handled = False
        ElseIf e.KeyCode = Keys.F4 And Not e.Alt And Not e.Shift Then
            ' Temporary and fixed windows never take new scrips. The key is marked handled in
            ' every F4 case, even when the add is refused.
            If mblnIsTemporaryMarketWatch OrElse mblnISFixedMW Then
                MyMessage.Show("Addition Of Scrip Not Allowed.", gstrMyTitle, "Fixed Market Watch", CustomDialogIcons.Exclamation)
            Else
                ' The add control opens only when checkForMaxScrips returns False. It receives the
                ' number of leg-wise columns and the helper's exchanges, markets and leg names.
                If Not checkForMaxScrips() Then
                    ShowScripAddControl(mobjMarketWatchHelper.MW_Leg_Wise_Columns.Length, mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, mlngMarketWatchId, Me, MKT_EQUITY)
                End If
            End If
            e.Handled = True

        ElseIf e.Control AndAlso (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.X) Then 'TO HANDLE COPY AND PASTE OF A SYMBOL
            ' Cut or copy only stores the selected row key, its row index and this window. Nothing
            ' changes until paste.
            mstrRowKey = ctlMarketWatchControl.GetCurrentKeys

            ' When no row key is selected, all three clipboard fields are cleared, so a later
            ' Ctrl+V does nothing.
            If Not mstrRowKey Is Nothing Then
                If e.KeyCode = Keys.C Then
                    mblnIsCopy = True
                    mintOldRow = ctlMarketWatchControl.CurRow()
                ElseIf e.KeyCode = Keys.X Then
                    mblnIsCopy = False
                    mintOldRow = ctlMarketWatchControl.CurRow() 'for move Row in Multileg
                End If

                ' Storing the sender window lets paste confirm that the stored row belongs to this
                ' same window.
                mobjSenderMW = Me 'captures the parent markerwatch 
            Else
                mstrRowKey = Nothing
                mblnIsCopy = False
                mobjSenderMW = Nothing
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.V Then
            ' Copy and cut act the same here: both move the stored row to the current row, and
            ' only when the stored window's handle matches this form. The stored fields stay set
            ' after a paste, so a second Ctrl+V moves again from the same old row index.
            If Not mstrRowKey Is Nothing Then
                Dim frmMonitroingWindow As Form

                If Not mobjSenderMW Is Nothing AndAlso Not mblnIsCopy Then
                    frmMonitroingWindow = mobjSenderMW
                    If frmMonitroingWindow.Handle.GetHashCode() = Me.Handle.GetHashCode Then
                        ctlMarketWatchControl.MoveRow(mintOldRow, ctlMarketWatchControl.CurRow)
                    End If

                ElseIf Not mobjSenderMW Is Nothing AndAlso mblnIsCopy Then
                    frmMonitroingWindow = mobjSenderMW
                    If frmMonitroingWindow.Handle.GetHashCode() = Me.Handle.GetHashCode Then
                        ctlMarketWatchControl.MoveRow(mintOldRow, ctlMarketWatchControl.CurRow)
                    End If
                End If
            End If
        ElseIf e.KeyCode = Keys.Delete Then ' To delete a scrip.

            ' Resets the control's multiple-delete flag after every delete, so the next delete
            ' starts from False.
            DeleteScrip()
            ctlMarketWatchControl.mlbnDeleteMultiple = False

            e.Handled = True
        End If
    End Sub

    Public Sub OpenSecuritySearch()

        ' Temporary windows refuse manual adds. Otherwise the search opens only for windows whose
        ' maximum leg count is 1; multi-leg windows fall through with no action.
        If mblnIsTemporaryMarketWatch Then
            MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, MyText, CustomDialogIcons.Exclamation)
        ElseIf CDbl(mobjMarketWatchHelper.MaxLegs()) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso (ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' Uses the default exchange and the equity market rather than caller-supplied ids.
            ScriptSearch(CInt(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)), CInt(MKT_EQUITY_VALUE))

        End If
    End Sub

    Public Sub OpenMarketStatistics(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)

        If mblnIsTemporaryMarketWatch Then
            MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        ElseIf CDbl(mobjMarketWatchHelper.MaxLegs()) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso (ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            Try

                ' Passes this form and the name "ReceiveSelectedScript" to the statistics dialog,
                ' along with the empty strings and flags that ShowMarketStatistics expects.
                ShowMarketStatistics(CInt(pstrExchangeId), CInt(pstrMarketId), mobjMarketStatistics, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", False, True)

            Catch e As Exception
                ' The cursor is reset both here and after the Try block, so it ends as the default
                ' on success and on failure.
                Cursor = Cursors.Default
                MyMessage.Show(e.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End Try
            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Follows the same temporary-window and single-leg limit checks as OpenSecuritySearch, but
    ''' searches the exchange and market given by the caller. Both ids must be numeric strings for
    ''' CInt.
    ''' </summary>
    Public Sub OpenContractSearch(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If mblnIsTemporaryMarketWatch Then
            MyMessage.Show("You can not Manually Add Scrips to this MarketWatch.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        ElseIf CDbl(mobjMarketWatchHelper.MaxLegs()) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso (ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ScriptSearch(CInt(pstrExchangeId), CInt(pstrMarketId))

        End If


    End Sub

    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try

            ' Errors from opening the search form are shown to the user as an information message,
            ' not logged.
            ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", False, True)
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any exception, including one raised because the helper has not been created yet, is logged
    ''' and gives False.
    ''' </summary>
    Public Function CheckToken(ByVal pstrTEM_Key As String) As Boolean
        Try
            Return mobjMarketWatchHelper.MW_Datahash.Contains(pstrTEM_Key)
        Catch ex As Exception
            WriteLog("Error in Check Token. " & ex.Message)

        End Try
        Return False

    End Function

    ''' <summary>
    ''' Returns Nothing when the helper has not been created, when the helper returns Nothing for
    ''' the message, or when an exception is thrown. Otherwise it returns the list the helper filled
    ''' from the broadcast.
    ''' </summary>
    Public Function MessageArrived(ByVal pstrMessage As String) As ArrayList
        Dim lobjDS As ArrayList
        Dim i As Short
        lobjDS = Nothing
        Try
            If Not mobjMarketWatchHelper Is Nothing Then
                i = -1
                ' Passes -1 as the helper's first argument.
                lobjDS = mobjMarketWatchHelper.FillDatahash_BC_And_Attribute(i, pstrMessage)

                If Not lobjDS Is Nothing Then
                    ' Formula evaluation is skipped when the window has no formula columns.
                    If mobjMarketWatchHelper.MW_Formula_Columns.Count > 0 Then
                        EvaluateFormulasFromBroadcast(lobjDS)
                    End If
                End If
            End If
        Catch ex As Exception
            WriteLog("Error frmMultilegMW MessageArrived" & ex.StackTrace)
            WriteLog("Error frmMultilegMW MessageArrived" & ex.Message)
        End Try
        Return lobjDS
    End Function

    Private Sub EvaluateFormulasFromBroadcast(ByVal pobjMWRefList As ArrayList)
        Try
            ' Parallel.For may evaluate the items at the same time on pool threads in any order,
            ' so the helper's formula code must allow concurrent calls. A failure in any item
            ' arrives here wrapped in an AggregateException.
            Parallel.For(0, pobjMWRefList.Count, Sub(i As Integer)
                                                     mobjMarketWatchHelper.EvaluateFormulasFromBroadcast(pobjMWRefList(i), Me)
                                                 End Sub)
        Catch ex As Exception
            WriteLog("Error in EvaluateFormulasFromBroadcast " & ex.StackTrace)
            WriteLog("Error in EvaluateFormulasFromBroadcast " & ex.Message)
        End Try
    End Sub

    Public Sub CloseMW()

        Me.Close()

    End Sub
    Private Sub frmMultiLegMW_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dim strSaveScreenMessage As String
        Dim SingleProcess() As Process
        Dim i As Integer
        ' The close broadcast is sent first, before any save prompt or cleanup.
        SendCloseBroadcastMsg(-1)

        ' The save prompt is offered only for non-fixed windows that have at least one row and a
        ' column reorder, a row add or move, or a column sort.
        If Not mblnISFixedMW Then
            If ctlMarketWatchControl.MaxRow > 0 Then

                If mblnHasColumnReOrdered OrElse mblnHasRowsAddedMoved OrElse mblnHasColumSorted Then
                    strSaveScreenMessage = ""
                    ' The wording follows which flags are set. A reorder together with row changes
                    ' names both column and symbol settings.
                    If mblnHasColumnReOrdered AndAlso mblnHasRowsAddedMoved Then
                        strSaveScreenMessage = "Do  you want to save the column and symbol Settings for MarketWatch - " & mstrMarketWatchName
                    Else
                        If mblnHasColumnReOrdered Then
                            strSaveScreenMessage = "Do  you want to save the column settings for MarketWatch - " & mstrMarketWatchName
                        ElseIf mblnHasRowsAddedMoved Then
                            strSaveScreenMessage = "Do  you want to save the symbol settings for MarketWatch - " & mstrMarketWatchName
                        ElseIf mblnHasColumSorted Then
                            strSaveScreenMessage = "Do  you want to save the column settings for MarketWatch - " & mstrMarketWatchName
                        End If
                    End If
                    If Not mblnIsTemporaryMarketWatch AndAlso Not mblnISFixedMW Then
                        If MyMessage.Show(strSaveScreenMessage, gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then

                            ' On Yes, a reorder plus row changes saves both settings. A reorder
                            ' alone saves screen settings. Row changes or sorting alone save
                            ' symbol settings.
                            If mblnHasColumnReOrdered AndAlso mblnHasRowsAddedMoved Then
                                SaveScreenSettings(False, True)
                                SaveSymbolSettings(False)
                            ElseIf mblnHasColumnReOrdered Then
                                SaveScreenSettings(False, True)
                            ElseIf mblnHasRowsAddedMoved OrElse mblnHasColumSorted Then
                                SaveSymbolSettings(False)
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Removes the first loaded entry with this window's id and lowers the open count by one.
        ' Exit For stops the loop right after RemoveAt, so the shifted indices are never read.
        For i = 0 To gfrmMarketWatch.Count - 1
            If Not gfrmMarketWatch.Item(i) Is Nothing Then
                If gfrmMarketWatch.Item(i).MarketWatchId = mlngMarketWatchId AndAlso gfrmMarketWatch.Item(i).Loaded Then
                    gfrmMarketWatch.Item(i) = Nothing
                    gfrmMarketWatch.RemoveAt(i)
                    gintNoOfMWOpen = CShort(gintNoOfMWOpen - 1)
                    Exit For
                End If
            End If
        Next
        If Not gfrmActiveMarketWatch Is Nothing Then
            ' Clears the global active window only when it refers to this form, compared by handle
            ' hash.
            If Me.Handle.GetHashCode = gfrmActiveMarketWatch.Handle.GetHashCode Then
                gfrmActiveMarketWatch = Nothing
            End If
        End If
        If mblnIsTemporaryMarketWatch Then
            ' A temporary market watch is deleted through the controller whenever it closes,
            ' whatever the user chose.
            mobjMarketWatchController.DeleteMarketWatch(CInt(mlngMarketWatchId))

        End If

        If gblnUseConsizedMWMsg Then
            SendSetColumnsMsg()
        End If

        'Runtime exception in closing MW
        Try
            If Not ctlMarketWatchControl.getExcelWorkSheet Is Nothing Then
                SingleProcess = Process.GetProcesses
                For i = 0 To SingleProcess.GetUpperBound(0)
                    ' Finds the process whose main window handle equals the worksheet
                    ' application's window handle and kills it. Any error here is swallowed so
                    ' that closing still completes.
                    If SingleProcess(i).MainWindowHandle.ToString = ctlMarketWatchControl.getExcelWorkSheet.Application.Hwnd.ToString Then
                        Process.GetProcessById(SingleProcess(i).Id).Kill()
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    Public Sub RefreshMe()

        ' Reloads the whole window from its stored id.
        LoadMW(CInt(mlngMarketWatchId))

    End Sub

    Public Sub SetMessage(ByVal pstrMarketWatchData As String)
        Try
            ' Replaces any earlier helper with a new one built from the data string and bound to
            ' the grid, then gives it the shared data source.
            mobjMarketWatchHelper = New MultiLegMW.MarketWatchHelper(pstrMarketWatchData, ctlMarketWatchControl, True)
            mobjMarketWatchHelper.GetDataFromServer = gobjGetDataForStocks
            If mobjMarketWatchHelper Is Nothing Then
                MyMessage.Show(mobjMarketWatchHelper.ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Me.Close()
            End If

        Catch eUnknown As Exception
            ' Rethrows with an empty message and the original exception as InnerException, so
            ' callers must read the inner exception for details.
            Throw New Exception("", eUnknown)
        End Try
    End Sub


    Public Sub LoadUserSelectedColors()
        Dim objclsReadColors As clsReadColors
        Dim lstr_objReader As StreamReader
        Dim lstrColors As String
        ' Leaves the current colours unchanged when the file is missing.
        If Not System.IO.File.Exists(gstruserMWColorFile) Then Exit Sub

        lstr_objReader = Nothing
        Try
            lstr_objReader = New StreamReader(gstruserMWColorFile)
            ' Only the first line of the file is read. An empty or blank first line also leaves
            ' the colours unchanged.
            lstrColors = lstr_objReader.ReadLine

            If Not lstrColors Is Nothing Then

                If lstrColors.Trim() <> "" Then
                    Try
                        ' A parse or assignment failure shows a message, and properties already
                        ' assigned before the failure keep their new values.
                        objclsReadColors = New clsReadColors(lstrColors)

                        ctlMarketWatchControl.RowSelectBGColor = objclsReadColors.RowSelectBGColor
                        ctlMarketWatchControl.CellSelectBGColor = objclsReadColors.CellSelectColor
                        ctlMarketWatchControl.GridBGColor = objclsReadColors.GridBGColor
                        ctlMarketWatchControl.GridFGColor = objclsReadColors.GridFGColor
                        Me.ctlMarketWatchControl.BackColor = objclsReadColors.GridBGColor

                        ctlMarketWatchControl.CellUpFillBGColor = objclsReadColors.CellUpFillBGColor
                        ctlMarketWatchControl.CellUpBorderBGColor = objclsReadColors.CellUpBorderBGColor
                        ctlMarketWatchControl.CellUpFillFGColor = objclsReadColors.CellUpFillFGColor
                        ctlMarketWatchControl.CellUpBorderFGColor = objclsReadColors.CellUpBorderFGColor
                        ctlMarketWatchControl.CellUpFontColor = objclsReadColors.CellUpFontColor

                        ctlMarketWatchControl.CellDownFillFGColor = objclsReadColors.CellDownFillFGColor
                        ctlMarketWatchControl.CellDownBorderFGColor = objclsReadColors.CellDownBorderFGColor
                        ctlMarketWatchControl.CellDownFillBGColor = objclsReadColors.CellDownFillBGColor
                        ctlMarketWatchControl.CellDownBorderBGColor = objclsReadColors.CellDownBorderBGColor
                        ctlMarketWatchControl.CellDownFontColor = objclsReadColors.CellDownFontColor

                        ctlMarketWatchControl.CellNochangeFillBGColor = objclsReadColors.CellNochangeFillBGColor
                        ctlMarketWatchControl.CellNochangeBorderBGColor = objclsReadColors.CellNochangeBorderBGColor
                        ctlMarketWatchControl.CellNochangeFillFGColor = objclsReadColors.CellNochangeFillFGColor
                        ctlMarketWatchControl.CellNochangeBorderFGColor = objclsReadColors.CellNochangeBorderFGColor
                        ctlMarketWatchControl.CellNoChangeFontColor = objclsReadColors.CellNoChangeFontColor

                        ctlMarketWatchControl.GridFont = objclsReadColors.GridFont
                        ctlMarketWatchControl.GridLinesColor = objclsReadColors.GridLinesColor
                        ' The highlighted-decimal setting and the header colour come from global
                        ' settings, not from the colour file.
                        ctlMarketWatchControl.HighlightedDecimal = gintHighlightedDecInMBPMW

                        ctlMarketWatchControl.ScripAlertBGColor = objclsReadColors.ScripAlertBGColor

                        ctlMarketWatchControl.ColumnHeaderFGColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)

                    Catch ex As Exception
                        MyMessage.Show("Error Reading Color Defaults : " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally

            ' The reader is closed whether parsing succeeded or not. Errors outside the inner Try
            ' are silently ignored.
            If Not lstr_objReader Is Nothing Then
                lstr_objReader.Close()
            End If
        End Try

    End Sub

    Public Sub FillListViewColumns()
        Dim ll As Integer

        ' Arrays are sized from the stored counts. A count of zero gives ReDim with -1, which
        ' yields an empty array.
        ReDim mobjCelldata(mintNumberOfRecords - 1)
        ReDim mobjMWColumns(mintNumberOfColumns - 1)
        ReDim mobjMWRows(mintNumberOfRecords - 1)

        For ll = 0 To mintNumberOfColumns - 1

            mobjMWColumns(ll) = New MWColumn

            ' Here we read the name of the current column and store into the array
            mobjMWColumns(ll).Name = mobjRecordHelper.getField(2, ll)

            mobjMWColumns(ll).Position = ll

            ' Field row 2 holds the column name and row 3 the type. When the record helper holds
            ' fewer than 6 records, row 3 is also read as the width, so it must then be numeric.
            mobjMWColumns(ll).SetType(mobjRecordHelper.getField(3, ll))

            If mobjRecordHelper.numberOfRecords >= 6 Then
                mobjMWColumns(ll).Width = CInt(mobjRecordHelper.getField(4, ll))
            Else
                mobjMWColumns(ll).Width = CInt(mobjRecordHelper.getField(3, ll))
            End If
            If mobjRecordHelper.numberOfRecords >= 6 Then
                ' Position defaults to the array index and is replaced by field row 5 only when at
                ' least 6 records exist.
                mobjMWColumns(ll).Position = CInt(mobjRecordHelper.getField(5, ll))
            End If
            If ll = 0 Then

                mobjMWColumns(ll).StartingPosition = 0
            Else
                ' Starting positions add up the widths in array order, not in Position order.
                ' Widths 80, 60 and 100 give starts of 0, 80 and 140.
                mobjMWColumns(ll).StartingPosition = mobjMWColumns(ll - 1).StartingPosition + mobjMWColumns(ll - 1).Width
            End If
        Next


    End Sub

End Class
