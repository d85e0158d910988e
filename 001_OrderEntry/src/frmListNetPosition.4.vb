' Drives the net position list window: keyboard handling, keys built from the selected row for
' other screens, column layout, checkbox-driven hiding of column groups, in-memory refresh and
' search parameter setup. The three checkboxes feed RefreshColumnWidths, which rebuilds
' mobjHideColList. SetColumnDtlsFrmFile and HideColumnsForCFBFSD then read that list when they set
' widths, so it must be rebuilt first. StoreColumnWidths fills mintColumnWidthsToSet, which
' SetColumnWidthsToListView later applies back to the list. Row removal for zero quantities, and
' the parameter name and value setup for SetListNetPositionValues, work on the list and on the
' search control scNetPosition.
Option Explicit On
#Region " Imports "
Imports System.Threading
Imports DataRecordSplitter
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports SearchControl.SearchControl
Imports Utilities
Imports Utilities.UtilitiesConstants
Imports Utilities.Utilities
Imports Utilities.Base
Imports InheritedList
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Utilities.BackOfficeUserControl
Imports GUI
Imports Constants
Imports Constants.General
Imports Constants.UserBean
Imports System.Runtime.InteropServices
Imports Keys = System.Windows.Forms.Keys


#End Region
Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region " Enum "

#End Region


#Region "KeyPress Event"
    ''' <summary>
    '''This procedure handles the keypress event. Following are the functions of
    '''this event:
    '''1. Pressing ESC(Escape)key closes the form 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    '''============================================================================================
    Private Sub frmListNetPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape and Delete share this branch, but only Escape with no SetMultiFrmOnwer does
        ' anything in it. Delete, and Escape while SetMultiFrmOnwer is set, just exit, so neither
        ' reaches the key-mapped function at the end.
        If e.KeyCode = System.Windows.Forms.Keys.Escape OrElse _
        e.KeyCode = System.Windows.Forms.Keys.Delete Then
            If e.KeyCode = System.Windows.Forms.Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                ' Clearing the flag marks the net position window as no longer active, whichever
                ' of the two paths below runs.
                gblnIsNetPosActive = False
                If gblnFreezeNetPotnBooks = False Then
                    ' When books are not frozen, the form leaves the popup switching collection
                    ' before it closes, so Ctrl+Tab cycling no longer finds it. Filters are reset
                    ' through the reset button's own handler.
                    Try
                        gfrmSwitchPopupWinColl.Remove(Me)
                        btnResetFilters_Click(Nothing, Nothing)
                        Me.Close()
                    Catch ex As Exception
                        Logger.WriteLog("frmListNetPosition_KeyDown " & ex.Message)
                    End Try
                Else
                    ' When books are frozen the form stays open, and focus moves to another popup
                    ' here only if gblnFocusMWfrmBks is set.
                    Try
                        If gblnFocusMWfrmBks Then ShiftBetweenPopupWindows(True)
                    Catch ex As Exception
                        Logger.WriteLog("frmListNetPosition_KeyDown1 " & ex.Message)
                    End Try
                End If
                ' After either path, focus is handed on. With gblnFocusMWfrmBks off it goes to the
                ' next popup; otherwise it goes to the active MDI child when that is visible and
                ' has a window handle, else to the main MDI window. In the frozen case with the
                ' flag on, ShiftBetweenPopupWindows runs above and focus then also moves to the
                ' MDI child.
                If Not gblnFocusMWfrmBks Then
                    ShiftBetweenPopupWindows(True)
                    Exit Sub
                ElseIf (Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero) Then
                    Dim lnghwnd As IntPtr
                    lnghwnd = gfrmMDIMain.ActiveMdiChild.Handle
                    Putfocus(lnghwnd.ToInt64())
                    Exit Sub
                Else
                    Putfocus(gfrmMDIMain.Handle)
                    Exit Sub
                End If
            End If
            Exit Sub
        Else
            ' Any key except the four arrows records this form as the active popup by name; arrow
            ' keys leave both globals unchanged.
            If e.KeyCode <> System.Windows.Forms.Keys.Up AndAlso e.KeyCode <> System.Windows.Forms.Keys.Down AndAlso e.KeyCode <> System.Windows.Forms.Keys.Left AndAlso e.KeyCode <> System.Windows.Forms.Keys.Right Then
                gblnIsNetPosActive = True
                gstrActivePopupWin = "frmListNetPosition"
            End If
            ' e.Control is true whatever other modifiers are held, so Ctrl+Shift+Tab also switches
            ' popups here.
            If e.Control = True AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
                Exit Sub
            End If
            ' F5 toggles the docked search panel. The value of mblnDockpnlstate read after the
            ' call decides whether the search control's exchange field or the form itself gets
            ' focus. Setting Handled stops further processing of F5.
            If e.KeyCode = Keys.F5 Then
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
                If mblnDockpnlstate Then
                    scNetPosition.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
                e.Handled = True
                Exit Sub
            End If
            ' Ctrl+F toggles inline filtering of the list. Unlike the Tab check, Modifiers must
            ' equal Control alone, so Ctrl+Shift+F does not match. The ItemsChanged handler is
            ' added when filtering starts and removed when it stops, so while only this code
            ' toggles Filtered it is attached at most once. Both branches apply
            ' glintFilterTimeout.
            If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.F Then
                ' BeginUpdate and EndUpdate wrap the switch so the list repaints once, and
                ' Invalidate(True) repaints its child controls as well.
                Me.ctlInheritedList.BeginUpdate()
                If Me.ctlInheritedList.Filtered = False Then
                    Me.ctlInheritedList.Filtered = True
                    Me.ctlInheritedList.setTimeOut = glintFilterTimeout
                    AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                Else
                    Me.ctlInheritedList.Filtered = False
                    Me.ctlInheritedList.setTimeOut = glintFilterTimeout
                    RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                End If
                Me.ctlInheritedList.EndUpdate()
                Me.ctlInheritedList.Invalidate(True)
                'We are focusing on Text box for escape key to work
                If Me.ctlInheritedList.Filtered Then
                    SendMessageW(Me.ctlInheritedList.handleForTab, 4631, 0, 0)
                End If


                Exit Sub
            End If
            ' Keys pressed with Shift or Control, and Alt pressed alone as the Menu key, stop
            ' here. Every other key goes to the main window's key mapping, with this form passed
            ' as the source.
            If (e.Alt = True AndAlso e.KeyCode = Keys.Menu) OrElse (e.Shift = True) OrElse (e.Control = True) Then
            Else
                gfrmMDIMain.CallKeyMappedFunction(e, Me)
            End If
        End If
    End Sub
#End Region

#Region " Override Methods "

#Region " Overridden GetCurrentKey "
    ''' <summary>
    ''' Builds a key from the first selected row as the trimmed texts of the Select, Exch and Mkt
    ''' columns joined by "^". Example: Select "B", Exch "1", Mkt "2" gives "B^1^2". All four
    ''' looked-up columns, Symbol included, must be found (-999 means not found), even though Symbol
    ''' is not part of the key. Otherwise, or when no row is selected, "" is returned.
    ''' </summary>
    Public Function GetCurrentKey() As String
        Dim lstrCurrentKey As String = ""
        Dim lshortExchangeColumnIndex As Short = -999    'stores the index of exchange number column
        Dim lshortMarketColumnIndex As Short = -999      'stores the index of Markets column
        Dim lvItem As ListViewItem = Nothing    'holds the first selected item
        Dim lintCounter As Integer          'the counter variable used for the selected items in 
        Dim lshortBuySellIndicatorColIndex As Short = -999  'holds the index of the Buy Sell column 
        Dim lshortSymbolIndex As Short = -999
        Dim lList As IList  'holds the collection of selected items in the listview

        'get the index of the various columns 
        lshortExchangeColumnIndex = ctlInheritedList.GetColumnIndex("Exch")
        lshortMarketColumnIndex = ctlInheritedList.GetColumnIndex("Mkt")
        lshortBuySellIndicatorColIndex = ctlInheritedList.GetColumnIndex("Select")
        lshortSymbolIndex = ctlInheritedList.GetColumnIndex(SearchConstants.PARAMSYMBOL)

        'if all the important columns are visible
        If lshortSymbolIndex <> -999 AndAlso lshortExchangeColumnIndex <> -999 AndAlso lshortMarketColumnIndex <> -999 AndAlso lshortBuySellIndicatorColIndex <> -999 Then
            lintCounter = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                lvItem = ctlInheritedList.SelectedItems(0) 'get reference to the first selected item
            Else
                lvItem = Me.ctlInheritedList.GetItem(0)
            End If
            lList = ctlInheritedList.SelectedItems  'get the selected items in the listview
            If (lvItem IsNot Nothing) AndAlso (lList.Count > 0) Then
                'set the key for the report showing
                lstrCurrentKey = lvItem.SubItems(CInt(lshortBuySellIndicatorColIndex)).Text.Trim
                lstrCurrentKey &= "^"
                lstrCurrentKey &= lvItem.SubItems(CInt(lshortExchangeColumnIndex)).Text.Trim

                lstrCurrentKey &= "^"
                lstrCurrentKey &= lvItem.SubItems(CInt(lshortMarketColumnIndex)).Text.Trim
            End If
        End If
        Return lstrCurrentKey
    End Function
#End Region


    ''' <summary>
    ''' Get the reverse order things 
    ''' </summary>
    Public Function GetReverseOrderData() As String
        ' Returns the first selected row's C/F Qty, Client and Intra/CNC texts joined by "|".
        ' Example: "-50", "C1", "CNC" gives "-50|C1|CNC". A blank C/F Qty becomes "0", because the
        ' integer 0 is converted to text. When the Intra/CNC column is absent the result ends with
        ' "|", as in "0|C1|". If C/F Qty or Client is missing, or nothing is selected, "" is
        ' returned.
        Dim lstrCurrentKey As String = ""
        Dim lshortCFQtyColumnIndex As Short = -999    'stores the index of C/F Qty column
        Dim lshortClientColumnIndex As Short = -999      'stores the index of Client column
        Dim lvItem As ListViewItem = Nothing    'holds the first selected item
        Dim lintCounter As Integer          'the counter variable used for the selected items in 
        Dim lshortIntraCNCIndex As Short = -999  'holds the index of the Intra/CNC column 
        Dim lList As IList  'holds the collection of selected items in the listview

        'get the index of the various columns 
        lshortCFQtyColumnIndex = ctlInheritedList.GetColumnIndex("C/F Qty")
        lshortClientColumnIndex = ctlInheritedList.GetColumnIndex("Client")
        lshortIntraCNCIndex = ctlInheritedList.GetColumnIndex("Intra/CNC")

        'if all the important columns are visible
        If (lshortCFQtyColumnIndex <> -999) AndAlso (lshortClientColumnIndex <> -999) Then
            lintCounter = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                lvItem = DirectCast(ctlInheritedList.SelectedItems(0), ListViewItem) 'get reference to the first selected item
            End If
            lList = ctlInheritedList.SelectedItems  'get the selected items in the listview
            If lList.Count > 0 Then
                If lvItem.SubItems(CInt(lshortCFQtyColumnIndex)).Text.Trim <> "" Then
                    lstrCurrentKey = lvItem.SubItems(CInt(lshortCFQtyColumnIndex)).Text.Trim
                Else
                    lstrCurrentKey = 0
                End If

                'following will be the client code
                lstrCurrentKey &= "|"
                lstrCurrentKey &= lvItem.SubItems(CInt(lshortClientColumnIndex)).Text.Trim

                'following will be the Intraday Indicator
                lstrCurrentKey &= "|"
                If lshortIntraCNCIndex <> -999 Then
                    lstrCurrentKey &= lvItem.SubItems(CInt(lshortIntraCNCIndex)).Text.Trim
                End If
            End If 'list.count>0
        End If 'lshortCFQtyColumnIndex
        Return lstrCurrentKey

    End Function

#End Region

#Region " Private Methods "

#Region "Form Events"

    ''' <summary>
    ''' uthe code will set the focus to the inherited list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmListNetPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' The list takes focus only when the search panel is not set to open by default; otherwise
        ' focus is left where it is.
        If gblnDefaultOpenSearchPanelInBooks = False Then
            Me.ctlInheritedList.Focus()
        End If

    End Sub

    ''' <summary>
    ''' enables the Buttons and stops the timer
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SquareOffALLDisableTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SquareOffALLDisableTimer.Tick
        ' Each square-off timer works as a one-shot delay: its tick re-enables the buttons and
        ' stops that same timer, so the buttons come back once per timer start.
        EnableDisableButtons(True)
        SquareOffALLDisableTimer.Stop()
    End Sub


    ''' <summary>
    ''' enables the Buttons and stops the timer
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SquareOffSelectedDisableTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SquareOffSelectedDisableTimer.Tick
        EnableDisableButtons(True)
        SquareOffSelectedDisableTimer.Stop()
    End Sub
#End Region

#Region " StoreColumWidths "
    Private Sub StoreColumnWidths()
        Try
            ' ReDim n gives an upper bound of n, so each array holds Count+1 slots, one spare
            ' above the last column index. Entries are keyed by ColumnHeader.Index, not
            ' DisplayIndex, and both arrays start with identical widths.
            ReDim mintOriginalColumnWidths(ctlInheritedList.Columns.Count)
            ReDim mintColumnWidthsToSet(ctlInheritedList.Columns.Count)
            For Each objColumnHeader As ColumnHeader In ctlInheritedList.Columns
                mintOriginalColumnWidths(objColumnHeader.Index) = objColumnHeader.Width
                mintColumnWidthsToSet(objColumnHeader.Index) = objColumnHeader.Width
            Next
        Catch ex As Exception
            Logger.WriteLog(" Error in StoreColumnWidths : " & ex.Message)
        End Try
    End Sub
#End Region
#Region "Set ColumnWidths to ListView"
    Private Sub SetColumnWidthsToListView()
        Try
            ctlInheritedList.SuspendLayout()
            Try
                ' The check needs at least 25 slots, which means at least 24 columns when
                ' StoreColumnWidths filled the array; shorter or missing arrays skip the restore.
                ' The inner Try keeps an indexing error from skipping ResumeLayout and Refresh.
                If mintColumnWidthsToSet IsNot Nothing AndAlso mintColumnWidthsToSet.Length >= 25 Then
                    For Each objColumnHeader As ColumnHeader In ctlInheritedList.Columns
                        objColumnHeader.Width = mintColumnWidthsToSet(objColumnHeader.Index)
                    Next
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in SetColumnWidthsToListView1 : " & ex.Message)
            End Try
            ctlInheritedList.ResumeLayout()
            ctlInheritedList.Refresh()
        Catch ex As Exception
            Logger.WriteLog(" Error in SetColumnWidthsToListView : " & ex.Message)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' The hide list is rebuilt from empty on each call. When no box is checked, or all three are,
    ''' it stays empty and every group is shown. Otherwise each unchecked group adds its captions;
    ''' passing True adds nothing, since the list was just cleared. Example: only Brought Forward
    ''' checked adds 9 day-position and 3 carry-forward names, 12 in all.
    ''' </summary>
    Private Sub RefreshColumnWidths()
        mobjHideColList.Clear()
        If (Not chkBroughtForward.Checked AndAlso Not chkDaysPosition.Checked AndAlso Not chkCarryForward.Checked) OrElse _
           (chkBroughtForward.Checked AndAlso chkDaysPosition.Checked AndAlso chkCarryForward.Checked) Then Exit Sub
        ShowHideBroughtForward(chkBroughtForward.Checked)
        ShowHideDaysPosition(chkDaysPosition.Checked)
        ShowHideCarryForward(chkCarryForward.Checked)
    End Sub
#Region "Show Hide Columns"
    ''' <summary>
    ''' These captions are matched against header Text by SetColumnDtlsFrmFile and
    ''' HideColumnsForCFBFSD, so they must equal the header captions exactly.
    ''' </summary>
    Private Sub ShowHideBroughtForward(ByVal pblnShow As Boolean)
        Try
            If Not pblnShow Then
                mobjHideColList.Add("B/F Qty")
                mobjHideColList.Add("B/F Av Pr")
                mobjHideColList.Add("B/F Val")
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideBroughtForward : " & ex.Message)
        End Try
    End Sub
    Private Sub ShowHideDaysPosition(ByVal pblnShow As Boolean)
        Try
            If Not pblnShow Then
                mobjHideColList.Add("B. Qty")
                mobjHideColList.Add("Av B. Pr")
                mobjHideColList.Add("B. Val")
                mobjHideColList.Add("S. Qty.")
                mobjHideColList.Add("Av S. Pr")
                mobjHideColList.Add("S. Val")
                mobjHideColList.Add("M2M")
                mobjHideColList.Add("M2M+PL")
                mobjHideColList.Add("P/L")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideDaysPosition : " & ex.Message)
        End Try
    End Sub
    Private Sub ShowHideCarryForward(ByVal pblnShow As Boolean)
        Try
            If Not pblnShow Then
                mobjHideColList.Add("C/F Qty")
                mobjHideColList.Add("C/F Av Pr")
                mobjHideColList.Add("C/F Val")

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideCarryForward : " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Set Column Order from File"

    Private Sub SetColumnDtlsFrmFile()
        Try
            Dim lstrFolderPath As String = ""
            ' The layout file lives in a folder named by UserId under the startup folder. It is
            ' netpositioncollistcons.txt when mintAggregateData is 3, and netpositioncollist.txt
            ' otherwise.
            If mintAggregateData = 3 Then
                lstrFolderPath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\netpositioncollistcons.txt"
            Else
                lstrFolderPath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\netpositioncollist.txt"
            End If
            'Setting the column order in the List fetching from the file
            'checks whether the file exists and writes a
            'a file if it isn't
            If File.Exists(lstrFolderPath) Then
                'if the file already exists read the orders from the file
                'and set them in the listview


                Dim objFile As StreamReader
                Dim strOrderPref As String
                Dim strOrder() As String
                Dim strItems() As String
                Dim strItem As String
                Dim objColHeader As ColumnHeader
                Dim LVColumn As LV_COLUMN
                Dim Colhead As Boolean
                Dim alNewItemList As ArrayList

                objFile = New StreamReader(lstrFolderPath)
                Try
                    strOrderPref = objFile.ReadLine
                    ' Only the first line is read. Entries are split on "|" and fields on ",",
                    ' where field 0 is the caption, field 1 the display position and field 2 the
                    ' width. A fourth field must be present but is not read here; shorter entries
                    ' are skipped. Example: "Exch,0,60,x|Client,1,80,x" puts Exch first at width
                    ' 60 and Client second at width 80.
                    If Not strOrderPref Is Nothing AndAlso strOrderPref.Trim <> "" Then
                        strOrder = strOrderPref.Split("|")
                        If strOrder.Length > 0 Then
                            alNewItemList = New ArrayList
                            ctlInheritedList.BeginUpdate()
                            Try
                                For Each strItem In strOrder
                                    strItems = strItem.Split(",")
                                    If strItems.Length >= 4 Then
                                        For Each objColHeader In ctlInheritedList.Columns
                                            ' Captions are compared trimmed and
                                            ' case-insensitively. Exit For stops at the first
                                            ' matching header, and file entries with no matching
                                            ' header are ignored.
                                            If strItems(0).Trim.ToUpper = objColHeader.Text.Trim.ToUpper Then
                                                LVColumn = New LV_COLUMN
                                                LVColumn.mask = LVCF_ORDER
                                                LVColumn.iOrder = CInt(strItems(1))
                                                ' Only the display position changes, so ColumnHeader.Index
                                                ' and SubItem positions stay as they were.
                                                objColHeader.DisplayIndex = LVColumn.iOrder
                                                ' Hidden columns get width 0 whatever width the file
                                                ' gives, so mobjHideColList must already be built
                                                ' before this runs.
                                                If Not mobjHideColList.Contains(objColHeader.Text) Then
                                                    objColHeader.Width = CInt(strItems(2))
                                                Else
                                                    objColHeader.Width = 0
                                                End If

                                                ' mobjNetPosColHeaders ends up holding the matched
                                                ' captions in file order. Columns the file does not
                                                ' list are left out, and a caption listed twice
                                                ' appears twice.
                                                alNewItemList.Add(objColHeader.Text)
                                                Exit For
                                            End If

                                        Next
                                    End If

                                Next
                            Finally
                                ' EndUpdate runs even when CInt throws on a non-numeric field, and
                                ' the outer Finally closes the reader in that case too.
                                ctlInheritedList.EndUpdate()
                            End Try
                            ctlInheritedList.Refresh()
                            mobjNetPosColHeaders = CType(alNewItemList.ToArray(GetType(String)), String())
                        End If
                    End If
                Finally
                    objFile.Close()
                End Try
                objFile = Nothing


            Else
                ' With no per-user file, the template from the startup folder is copied and the
                ' method calls itself once; the file now exists, so that call reads it. If the
                ' copy throws, for example because the template or the user folder is absent, the
                ' empty Catch ends the method with no layout applied and no recursion.
                If mintAggregateData = 3 Then
                    File.Copy(Application.StartupPath & "\netpositioncollistcons.txt", lstrFolderPath)
                Else
                    File.Copy(Application.StartupPath & "\netpositioncollist.txt", lstrFolderPath)
                End If


                SetColumnDtlsFrmFile()
            End If


        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region "Hide Columns For CFBFSD"
    ''' <summary>
    ''' Only narrows columns named in mobjHideColList. Widths of columns no longer listed are
    ''' restored only by SetColumnDtlsFrmFile or SetColumnWidthsToListView.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        If mobjHideColList IsNot Nothing AndAlso mobjHideColList.Count > 0 Then
            For Each objColumnHeader As ColumnHeader In ctlInheritedList.Columns
                If mobjHideColList.Contains(objColumnHeader.Text) Then
                    objColumnHeader.Width = 0
                End If
            Next
        End If
    End Sub
#End Region


#Region "chk_Checked_Changed"
    ''' <summary>
    ''' Handles Click, not CheckedChanged, for the three boxes. Administrators, and admin-menu users
    ''' when data is not all in memory, reload through ListNetPositions; everyone else refilters
    ''' in-memory data. Both paths run RefreshColumnWidths before SetColumnDtlsFrmFile, because the
    ''' second reads the hide list the first builds.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBroughtForward.Click, chkDaysPosition.Click, chkCarryForward.Click
        Dim lstrDataObject As String
        If gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu AndAlso gbAllInMemory = False) Then
            ListNetPositions(True, True, True)
            RefreshColumnWidths()
            SetColumnDtlsFrmFile()
            Exit Sub
        End If

        ' The key stays "0" when no exchange is chosen or no script or contract is found, and "0"
        ' is then passed to the fetch.
        Dim lstrKey As String = "0"

        ' Equity looks up a script by exchange, symbol and series. Derivatives also need a market
        ' id, and the display expiry is converted to its long form and the strike through
        ' GetActualStrikePrice before the contract lookup.
        If scNetPosition.SelectedMarketId = MKT_EQUITY_VALUE Then
            'for cash
            If scNetPosition.SelectedExchangeId <> "" AndAlso scNetPosition.SelectedExchangeId <> "0" Then
                Dim objScript As SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, MKT_EQUITY_VALUE, scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries)
                If Not objScript Is Nothing Then
                    lstrKey = objScript.Id
                End If
            End If
        Else
            'for Derivative Contracts 
            If scNetPosition.SelectedExchangeId <> "" AndAlso scNetPosition.SelectedExchangeId <> "0" AndAlso scNetPosition.SelectedMarketId <> "" AndAlso scNetPosition.SelectedMarketId <> "0" Then
                Dim objContract As ContractBase = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedSymbol, scNetPosition.SelectedInstrumentName, gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(scNetPosition.SelectedExchangeId, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedMarketId), UtilitiesHelper.UtilityScript.GetActualStrikePrice(scNetPosition.SelectedStrikePrice, scNetPosition.SelectedMarketId), scNetPosition.SelectedOptionType)
                If Not objContract Is Nothing Then
                    lstrKey = objContract.Id
                End If
            End If
        End If
        lstrDataObject = ""
        ' The fetched string only serves as an emptiness test here: "" clears the list, and
        ' anything else triggers UpdateCMPforInMemoryData.
        lstrDataObject = FetchDataFromMemoryHash(lstrKey, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedAccount)
        If lstrDataObject = "" Then
            ClearList()
        Else
            UpdateCMPforInMemoryData()
        End If

        RefreshColumnWidths()
        SetColumnDtlsFrmFile()

    End Sub
#End Region

#End Region

#Region "Set Parameters For Auto Update"


#Region "Dont show Qty 0"

    ''' <summary>
    ''' Collects rows whose subitem 3 is blank or numerically zero; the text must be blank or
    ''' numeric, or CDbl throws out of the method before any row is removed. The indices are
    ''' reversed so rows go from the bottom up and the indices still queued stay valid. Example:
    ''' rows 1 and 4 are removed as 4, then 1.
    ''' </summary>
    Private Sub DontShowBForwardZeroQty()


        Dim lintCount As Integer
        Dim lAdelst As New ArrayList
        For lintCount = 0 To ctlInheritedList.GetItemCount - 1

            Dim lstrQty As String = ctlInheritedList.GetItemAt(lintCount, 3)
            If lstrQty.Trim.Length = 0 OrElse CDbl(lstrQty) = 0 Then
                lAdelst.Add(lintCount)
            End If
        Next
        lAdelst.Reverse()
        For lintCount = 0 To lAdelst.Count - 1
            ctlInheritedList.RemoveObjectAt(lAdelst.Item(lintCount))
        Next
    End Sub
#End Region
    ''' <summary>
    ''' A row is dropped only when subitems 6 and 9 are both blank or zero; a non-zero value in
    ''' either keeps it. Removal runs bottom-up in the same way as the brought-forward case.
    ''' </summary>
    Private Sub DontShowDaysPositionWithZeroQty()
        Dim lintCount As Integer
        Dim lAdelst As New ArrayList
        For lintCount = 0 To ctlInheritedList.GetItemCount - 1

            If (ctlInheritedList.GetItemAt(lintCount, 6).Trim.Length = 0 OrElse CDbl(ctlInheritedList.GetItemAt(lintCount, 6)) = 0) AndAlso _
               (ctlInheritedList.GetItemAt(lintCount, 9).Trim.Length = 0 OrElse CDbl(ctlInheritedList.GetItemAt(lintCount, 9)) = 0) Then
                lAdelst.Add(lintCount)
            End If
        Next

        lAdelst.Reverse()
        For lintCount = 0 To lAdelst.Count - 1
            ctlInheritedList.RemoveObjectAt(lAdelst.Item(lintCount))
        Next
    End Sub

#Region " SetNameParameters "
    ''' ==========================================================================
    ''' <summary>
    ''' This Function sets the value of the parameter array
    ''' It also sets the index of the Parameters
    ''' </summary>
    ''' <remarks>
    ''' This function sets the Names of the Parameter variables called in the
    ''' function mtdSetListSelectionProperties() with exact property names in it's enum.
    ''' This is used in the function SetListSelection. Thus, the constants should 
    ''' match exactly with Properties in class, otherwise 
    ''' specific control will not work.
    ''' </remarks>
    ''' ==========================================================================
    Private Sub SetNameParameters()
        ' Array index, not statement order, defines the mapping, so the token sits at 11 though it
        ' is assigned third. mstrNameParameters needs at least 18 slots (0 to 17), and slots 12 to
        ' 14 use literal names rather than SearchConstants.
        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMMARKET
        mstrNameParameters(2) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(11) = SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(4) = SearchConstants.PARAMSERIES
        mstrNameParameters(5) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(7) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(8) = UserBean.f_BackOfficeId
        mstrNameParameters(9) = SearchConstants.PARAMGROUP
        mstrNameParameters(10) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(12) = "broughtforward"
        mstrNameParameters(13) = "carryforward"
        mstrNameParameters(14) = "daysposition"
        mstrNameParameters(15) = SearchConstants.PARAMUSERID
        mstrNameParameters(16) = SearchConstants.PARAMSTRIKEPRICE
        mstrNameParameters(17) = SearchConstants.PARAMEXPIRYDATE
    End Sub
#End Region

#Region " SetValueParametersFromControl "
    ''' ===========================================================================================
    ''' <summary>
    ''' This function sets the values according to the search criterias
    ''' from the Search Control. Using this, the Trade Books data is retrieved
    ''' according to the parameters user wants.
    ''' </summary>
    ''' ===========================================================================================
    Private Sub SetValueParametersFromControl(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "")
        ' There are four calls, chosen by market and by whether pstrUsID is non-empty. With a user
        ' id, the exchange and token come from the arguments and the user id is passed last;
        ' without one, the selected exchange and an empty token are used. Repo calls pass an empty
        ' segment and repo fields where other markets pass series, instrument, expiry, strike and
        ' option type. Every call passes the report type index and the three checkbox states.
        If (Me.scNetPosition.SelectedMarketId = MKT_REPO_VALUE) Then
            If (pstrUsID.Length > 0) Then
                SetListNetPositionValues(Me.scNetPosition.SelectedAccount, pstrExch, Me.scNetPosition.SelectedMarketId, "", pstrToken, Me.scNetPosition.SelectedRepoSymbol, Me.scNetPosition.SelectedSecurityType, Me.scNetPosition.SelectedRepoType, Me.scNetPosition.SelectedMaturityDate, Me.scNetPosition.SelectedRepoTenure, Me.scNetPosition.SelectedSettlementType, Me.scNetPosition.SelectedBuySell, Me.scNetPosition.SelectDay, Me.scNetPosition.SelectedGroup, Nothing, Me.cboReportType.SelectedIndex, Nothing, Me.chkBroughtForward.Checked, Me.chkCarryForward.Checked, Me.chkDaysPosition.Checked, pstrUsID)
            Else
                SetListNetPositionValues(Me.scNetPosition.SelectedAccount, Me.scNetPosition.SelectedExchangeId, Me.scNetPosition.SelectedMarketId, "", "", Me.scNetPosition.SelectedSymbol, Me.scNetPosition.SelectedSecurityType, Me.scNetPosition.SelectedRepoType, Me.scNetPosition.SelectedMaturityDate, Me.scNetPosition.SelectedRepoTenure, Me.scNetPosition.SelectedSettlementType, Me.scNetPosition.SelectedBuySell, Me.scNetPosition.SelectDay, Me.scNetPosition.SelectedGroup, Nothing, Me.cboReportType.SelectedIndex, Nothing, Me.chkBroughtForward.Checked, Me.chkCarryForward.Checked, Me.chkDaysPosition.Checked)
            End If
        Else
            If (pstrUsID.Length > 0) Then
                SetListNetPositionValues(Me.scNetPosition.SelectedAccount, pstrExch, Me.scNetPosition.SelectedMarketId, Me.scNetPosition.SelectedSegmentId, pstrToken, Me.scNetPosition.SelectedSymbol, Me.scNetPosition.SelectedSeries, Me.scNetPosition.SelectedInstrumentName, Me.scNetPosition.SelectedDisplayExpiryDate, Me.scNetPosition.SelectedStrikePrice, Me.scNetPosition.SelectedOptionType, Me.scNetPosition.SelectedBuySell, Me.scNetPosition.SelectDay, Me.scNetPosition.SelectedGroup, Nothing, Me.cboReportType.SelectedIndex, Nothing, Me.chkBroughtForward.Checked, Me.chkCarryForward.Checked, Me.chkDaysPosition.Checked, pstrUsID)
            Else
                SetListNetPositionValues(Me.scNetPosition.SelectedAccount, Me.scNetPosition.SelectedExchangeId, Me.scNetPosition.SelectedMarketId, Me.scNetPosition.SelectedSegmentId, "", Me.scNetPosition.SelectedSymbol, Me.scNetPosition.SelectedSeries, Me.scNetPosition.SelectedInstrumentName, Me.scNetPosition.SelectedDisplayExpiryDate, Me.scNetPosition.SelectedStrikePrice, Me.scNetPosition.SelectedOptionType, Me.scNetPosition.SelectedBuySell, Me.scNetPosition.SelectDay, Me.scNetPosition.SelectedGroup, Nothing, Me.cboReportType.SelectedIndex, Nothing, Me.chkBroughtForward.Checked, Me.chkCarryForward.Checked, Me.chkDaysPosition.Checked)
            End If
        End If
    End Sub
#End Region
#End Region


End Class
