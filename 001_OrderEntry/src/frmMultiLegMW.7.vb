' Partial form code for a multi-leg market watch: it opens the shared contract window, edits
' columns, saves the grid's rows and legs as tokens, and builds the right-click menu for the
' selected script. The three contract methods share one global window,
' gfrmDetailsSecurityContract. They reuse it when it already holds the requested form kind and
' replace it otherwise. Grid events set flags such as mblnHasRowsAddedMoved and
' mblnHasColumnReOrdered to record layout changes. ConstructTokensFromControl turns the grid rows
' into a token collection, which the queued symbol-settings save and the immediate shuffle save
' both hand to the controller. Menu commands open the order, trade, buy, sell and market-by-price
' windows, using the symbol globals of the current segment.
Imports System.ComponentModel
Imports Infrastructure
Imports Utilities

Imports MultiLegMW
Imports CommonDialog

''' <summary>
''' frmMultiLegMW is a Marketwatch Form Class. It shows the list of user selected scripts with their full market trade details.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Fields"
    'ID for the MarketWatch

    'Variable to check if there is any change in the ordering of rows

    'Variable to check if there is any change in the ordering of Columns

#End Region

#Region "Public Method related to MCX Currency Contracts Form"
    ''' <summary>
    ''' The function to call Contract form for MCX Currency Contracts
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <param name="plngToken"></param>
    ''' <remarks></remarks>
    Public Sub ShowMCXCurrencyContracts(ByVal pstrSymbol As String, _
    ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, _
    ByVal pstrOptionType As String, ByVal plngToken As Long)
        ' Declared here so the Catch below can reuse it; the caught exception is not read.
        Dim objException As Exception

        ' Only one contract window is kept at a time. A live window of the same form kind, matched
        ' by Name, is refilled and brought forward. A window of any other kind is closed, and a
        ' new one is then created below.
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso _
            gfrmDetailsSecurityContract.Name = "frmContractMCXCurrency" Then
                ' In the reuse path the contracts are loaded before Show, since the window already
                ' exists and is only being refilled.
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
                pstrExpiryDate, pstrOptionType, plngToken)

                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                ' Reached when the shared window is another contract form, or when it is already
                ' disposed under this form's name.
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractMCXCurrency

        ' The new window joins this form's own MDI parent only when windows are MDI children and
        ' this market watch has no multi-form owner. In every other case it goes under the main
        ' MDI window.
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        ' A failure while showing is swallowed, so ShowContracts below still runs on the new
        ' window.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch objException
            'no need to catch any exceptions
        End Try
        ' For a newly created window the contracts are loaded after the first Show, the reverse of
        ' the reuse path above.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, _
        pstrExpiryDate, pstrOptionType, plngToken)

    End Sub
#End Region

#Region "Public Method related to DGCX Contracts Form"
    ''' <summary>
    ''' The function to call Contract form for DCX Contracts
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <param name="plngToken"></param>
    ''' <remarks></remarks>
    Public Sub ShowDGCXContracts(ByVal pstrSymbol As String, _
    ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, _
    ByVal pstrOptionType As String, ByVal plngToken As Long)
        Dim objException As Exception

        ' Same reuse-or-replace rule as the method above, keyed on the form name
        ' "frmContractDGCX".
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso _
            gfrmDetailsSecurityContract.Name = "frmContractDGCX" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractDGCX).ShowContracts(pstrSymbol, pstrInstrument, _
                pstrExpiryDate, pstrOptionType, plngToken)

                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractDGCX

        ' Same parent choice as for the other contract windows: this form's MDI parent, or else
        ' the main MDI window.
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch objException
            'no need to catch any exceptions
        End Try
        ' Contracts are loaded only after the new window has been shown once.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractDGCX).ShowContracts(pstrSymbol, pstrInstrument, _
        pstrExpiryDate, pstrOptionType, plngToken)

    End Sub
#End Region

#Region "Public Method related to BSEEGR Contracts Form"


    ''' <summary>
    ''' Same reuse-or-replace pattern as the other contract methods, but only the symbol, the token
    ''' string and the exchange name are passed through to ShowContracts.
    ''' </summary>
    Public Sub ShowBSEEGRContracts(ByVal pstrSymbol As String, _
   ByVal glngCMToken As String, ByVal gstrCMExchange As String)
        Dim objException As Exception

        ' A live "frmContractBSEEGR" window is refilled and activated; any other window held in
        ' the shared slot is closed first.
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso _
            gfrmDetailsSecurityContract.Name = "frmContractBSEEGR" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractBSEEGR).ShowContracts(pstrSymbol, _
                glngCMToken, gstrCMExchange)

                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractBSEEGR

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch objException
            'no need to catch any exceptions
        End Try
        ' The second and third arguments are passed on unchanged as strings.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractBSEEGR).ShowContracts(pstrSymbol, _
        glngCMToken, gstrCMExchange)

    End Sub
#End Region

    ''' <summary>
    ''' Swallows five characters: tilde, pipe, apostrophe, double quote and comma. Typing any of
    ''' them into the attached text box has no effect.
    ''' </summary>
    Private Sub SymbolAndSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = "~"c Or e.KeyChar = "|"c Or e.KeyChar = "'"c Or e.KeyChar = ControlChars.Quote Or e.KeyChar = ","c Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The confirmation is asked only when the helper holds a worksheet and the open flag is set.
    ''' If either is missing, the column editor opens directly.
    ''' </summary>
    Private Sub mntEditColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntEditColumns.Click
        If mobjMarketWatchHelper.getExcelWorkSheet IsNot Nothing AndAlso modMDI.gblnIsAtsMarketWatchOpen Then
            ' Answering No leaves everything as it was and opens no editor.
            If CommonDialog.MyMessage.Show("Are you sure you want change column settings??" & _
            vbNewLine & "Because column settings applying Make close Excel MarketWatch(ATS)", _
               modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Warning) = CustomDialogResults.Yes Then
                ' Only the first process found with that name is ended, even when several are
                ' running.
                Dim objExecl As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
                If objExecl.Length > 0 Then
                    objExecl(0).Kill()
                End If
                ' The flag is cleared so the next edit goes straight to the editor.
                modMDI.gblnIsAtsMarketWatchOpen = False
                EditMWColumns(Nothing, Nothing)
                Exit Sub
            End If
        Else
            EditMWColumns(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Edit the columns specifically for this marketwatch
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EditMWColumns(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The editor is opened modally for this market watch's id. The temporary flag is
            ' copied only when it is True, so the editor keeps its own default otherwise.
            Dim objfrmMaintainArbritrageMarketWatch As New frmMaintainArbritrageMarketWatch
            objfrmMaintainArbritrageMarketWatch.MarketWatchId() = mlngMarketWatchId
            If mblnIsTemporaryMarketWatch Then
                objfrmMaintainArbritrageMarketWatch.IsTemporaryMarketWatch = mblnIsTemporaryMarketWatch
            End If

            ' While the modal dialog is open, each MarketWatchUpdated event reloads this market
            ' watch through LoadMultiLegMW. The handler is removed after the dialog returns, so
            ' the disposed editor cannot call back.
            AddHandler objfrmMaintainArbritrageMarketWatch.MarketWatchUpdated, AddressOf LoadMultiLegMW
            objfrmMaintainArbritrageMarketWatch.ShowDialog()
            ' An editor that reports it never loaded is closed before it is disposed.
            If Not objfrmMaintainArbritrageMarketWatch.mLoaded Then
                objfrmMaintainArbritrageMarketWatch.Close()
            End If
            RemoveHandler objfrmMaintainArbritrageMarketWatch.MarketWatchUpdated, AddressOf LoadMultiLegMW
            objfrmMaintainArbritrageMarketWatch.Dispose()
        Catch ex As Exception
            ' Any failure while creating or running the editor is shown as a warning instead of
            ' being raised.
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
    End Sub

    Private Sub mntEditMWColorSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntEditMWColorSettings.Click
        ' Opens the shared user settings; the True argument is passed as given.
        gfrmMDIMain.OpenUserSettings(Nothing, True)
    End Sub

    Private Sub mntSaveSymbolSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveSymbolSettings.Click
        ' SaveSymbolSettings returns before the save runs. The flag is cleared and the message
        ' shown by the save itself once it succeeds.
        SaveSymbolSettings()
    End Sub

    ''' <summary>
    ''' Saves the symbol sequence and other customer changes to module variable,data layer and database
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveSymbolSettings(Optional ByVal pblnShowMessage As Boolean = True)
        ' The caller must be on the UI thread, because FromCurrentSynchronizationContext needs a
        ' current synchronization context and throws when none exists.
        Dim l_objTask As Task(Of String)

        ' The save is queued to the UI thread and the task result is "Success" when it completes.
        ' An exception inside the save is reported by the continuation.
        l_objTask = Task(Of String).Factory.StartNew(Function()
                                                         SaveSymbolSettingsLocal(pblnShowMessage)
                                                         Return New String("Success")
                                                     End Function, System.Threading.CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext())

        ' The continuation runs after the task ends in any state, and on the same UI context. It
        ' resets the cursor and then reports a fault if there is one.
        l_objTask.ContinueWith(Sub(resultTask)
                                   ' The cursor reset sits in its own empty Try, so a failure
                                   ' there still lets the fault message below appear.
                                   Try
                                       Me.Cursor = Cursors.Default
                                   Catch objException As Exception
                                   End Try
                                   If resultTask.IsFaulted Then
                                       ' GetBaseException unwraps the AggregateException, so the
                                       ' user sees the message of the original error.
                                       CommonDialog.MyMessage.Show(resultTask.Exception.GetBaseException().Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                                   End If
                               End Sub, TaskScheduler.FromCurrentSynchronizationContext())

    End Sub

    ''' <summary>
    ''' Runs on the UI thread when queued through SaveSymbolSettings. With the default argument it
    ''' shows its own success message.
    ''' </summary>
    Private Sub SaveSymbolSettingsLocal(Optional ByVal pblnShowMessage As Boolean = True)

        'Collect the latest data
        Dim l_arrLocalRows As MWRow()
        l_arrLocalRows = ctlMarketWatchControl.MW_Rows_Array

        Dim l_objMarketWatchTokensCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        ' The controller's tokens are fully replaced by a fresh snapshot of the grid, so rows
        ' removed from the grid are not carried over.
        mobjMarketWatchController.MarketWatchTokens.Clear()

        mobjMarketWatchController.MarketWatchTokens = ConstructTokensFromControl()

        ' An empty grid yields no tokens. Nothing is saved in that case, and mblnHasRowsAddedMoved
        ' keeps its value.
        If mobjMarketWatchController.MarketWatchTokens.Count > 0 Then

            ' The unsaved-order flag is cleared only when the controller reports success. A False
            ' result leaves it set and shows no message.
            If mobjMarketWatchController.SaveMarketWatchTokens() Then
                mblnHasRowsAddedMoved = False
                If pblnShowMessage Then
                    CommonDialog.MyMessage.Show("Symbol Settings Successfully Saved.", modMDI.gstrMyTitle, "Symbol Settings", CustomDialogIcons.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' construct the collection from the control values to save as the new order
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ConstructTokensFromControl() As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

        Dim l_objMwTokenscol As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

        ' A grid with no rows, or a Nothing row array, returns an empty collection.
        If ctlMarketWatchControl.MW_Rows_Array IsNot Nothing AndAlso ctlMarketWatchControl.MW_Rows_Array.Length > 0 Then

            'ctlMarketWatchControl.MW_Rows_Array(0).Tokens.Length gives the number of tokens in a row
            Dim intlegsCount As Integer = ctlMarketWatchControl.MW_Rows_Array(0).Tokens.Length
            ' Every row is read with the leg count of the first row.
            Dim l_objMwToken As ZALRORO.LocalMarketWatch.MarketWatchToken
            Dim introw As Integer
            For introw = 0 To ctlMarketWatchControl.MW_Rows_Array.Length - 1
                ' One token is made for each row and leg. For example, 3 rows of 2 legs give 6
                ' tokens, with RowNumber 0 to 2 and LegId 0 to 1, in row-major order.
                For intleg = 0 To intlegsCount - 1


                    l_objMwToken = New ZALRORO.LocalMarketWatch.MarketWatchToken()
                    l_objMwToken.Id = ctlMarketWatchControl.MW_Rows_Array(introw).IDs(intleg)
                    l_objMwToken.MarketWatchId = mlngMarketWatchId
                    ' RowNumber is the row's current index in the grid, so the saved order follows
                    ' the rows as they now appear.
                    l_objMwToken.RowNumber = introw
                    l_objMwToken.LegId = intleg
                    ' Exchange, segment and token are each parsed from the same leg key by the
                    ' three Get...FromSelectedLegKey helpers.
                    l_objMwToken.ExchangeId = GetExchangeIdFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(introw).KeysTEM(intleg))
                    l_objMwToken.SegmentId = GetMarketIdFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(introw).KeysTEM(intleg))
                    l_objMwToken.Token = GetTokenFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(introw).KeysTEM(intleg))
                    l_objMwToken.RowState = ctlMarketWatchControl.MW_Rows_Array(introw).RowStates(intleg)
                    l_objMwTokenscol.Add(l_objMwToken)

                Next
            Next

        End If

        Return l_objMwTokenscol
    End Function


    ''' <summary>
    ''' Returns the number of grid rows. It returns 0 when the row array is Nothing or reading it
    ''' throws.
    ''' </summary>
    Private Function GetScriptCount() As Integer
        Dim lintScriptCount As Integer = 0
        Try

            Dim larrView As MWRow() = ctlMarketWatchControl.MW_Rows_Array
            If larrView IsNot Nothing Then
                lintScriptCount = larrView.Length
            End If

            Return lintScriptCount
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Depending on the parameter value,ctlScripAddControl Control's Fill symbol Function is called
    ''' </summary>
    ''' <param name="pblnShowScripAddControl">Depending on this value,ctlScripAddControl Control's Fill symbol Function is called</param>
    ''' <remarks>This Function is used to show user control ctluScripAddControl to add scrip detials.</remarks>
    Public Sub ShowAddScrip(Optional ByVal pblnShowScripAddControl As Boolean = False)

        ' With the default False argument the method does nothing, so callers must pass True to
        ' open the add control.
        If pblnShowScripAddControl Then
            ' Temporary and fixed market watches never accept new scrips; the user gets an
            ' information message.
            If mblnIsTemporaryMarketWatch = True Or _
                mblnISFixedMW = True Then
                CommonDialog.MyMessage.Show("Addition Of Scrip Not Allowed.", _
                gstrMyTitle, "Fixed Market Watch", CustomDialogIcons.Information)
                Exit Sub
            End If
            ' The add control opens only when checkForMaxScrips returns False. The leg count
            ' passed is the length of the leg-wise column array, narrowed to Int16.
            If Not checkForMaxScrips() Then
                modMDI.ShowScripAddControl( _
                CType(mobjMarketWatchHelper.MW_Leg_Wise_Columns.Length, Int16), _
                mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, _
                mlngMarketWatchId, Me, Constants.General.MKT_EQUITY)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Calls Show AddScrip with  pintRowNumber
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mntGetContractList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddScrips.Click
        ' Same checks and same add control as ShowAddScrip(True), but reached from the context
        ' menu.
        If mblnIsTemporaryMarketWatch = True OrElse mblnISFixedMW = True Then
            CommonDialog.MyMessage.Show("Addition Of Scrip Not Allowed.", _
                modMDI.gstrMyTitle, "Fixed Market Watch", CustomDialogIcons.Information)
        Else
            If Not checkForMaxScrips() Then
                modMDI.ShowScripAddControl( _
                    CType(mobjMarketWatchHelper.MW_Leg_Wise_Columns.Length, Int16), _
                    mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, _
                    mlngMarketWatchId, Me, Constants.General.MKT_EQUITY)
            End If
        End If

    End Sub

    Private Sub mntAddReutersFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddReutersFeed.Click
        Try
            ' Any failure while fetching or adding the currency contracts is shown as a
            ' warning.
            Dim lcolCurrencyScrips As Utilities.ScriptCollection = gobjBusinessLogic.ScriptDetails.GetContracts(gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE), Constants.General.MKT_CURRENCY_VALUE, "31 Dec 1969", 10000000)
            ' Contracts are fetched with the fixed exchange, market, date string and number shown,
            ' and are added only when the result is non-empty.
            If lcolCurrencyScrips IsNot Nothing AndAlso lcolCurrencyScrips.Count > 0 Then
                ' The fetched collection is passed as the second argument with Nothing and False
                ' around it. Colors are refreshed afterwards so the new rows pick up the current
                ' settings.
                AddSearchedScrips(Nothing, lcolCurrencyScrips, False)
                RefreshColorSettings()
                ' The local collection is emptied and released once it has been added.
                lcolCurrencyScrips.Clear()
                lcolCurrencyScrips = Nothing
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
    End Sub

    Private Sub mntBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntBuy.Click
        ' As Buy (F1) on the row: the order window of its market.
        gfrmMDIMain.mnu_Buy_Clicked()
    End Sub

    Private Sub mntMBP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntMBP.Click

        Dim l_objMwColumns() As MWColumn
        Dim objfrmMDI As frmMDI

        Try

            ' Reading the columns and choosing the MDI window are inside the Try. If this market
            ' watch has no multi-form owner and its MdiParent is not a frmMDI, the cast fails and
            ' the click is ignored.
            l_objMwColumns = mobjMarketWatchHelper.getMarketWatchControl.MW_Columns_Array

            ' Without a multi-form owner the form's own MDI parent is used; with one, the main MDI
            ' window is used.
            If SetMultiFrmOnwer Is Nothing Then
                objfrmMDI = DirectCast(MdiParent, frmMDI)
            Else
                objfrmMDI = gfrmMDIMain
            End If

        Catch l_objException As Exception
            Exit Sub
        End Try

        ' The market-by-price window is opened with an Escape key event as its argument.
        objfrmMDI.ShowMarketByPrice(New KeyEventArgs(Keys.Escape))
    End Sub

    Private Sub mntSell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSell.Click
        ' Same path as Buy: the main window's sell handler.
        gfrmMDIMain.mnu_Sell_Clicked()
    End Sub

    Private Sub ctlMarketWatchControl_GridRowShifted(ByVal RowKey() As String, ByVal OldPosition As Integer, ByVal NewPosition As Integer) Handles ctlMarketWatchControl.GridRowShifted
        ' Marks the row order as unsaved. Only a successful symbol settings save clears this.
        mblnHasRowsAddedMoved = True
    End Sub

    Private Sub ctlmarketwatchcontrol_GridColumnDblClick(ByVal pintColumnPosition As Integer) Handles ctlMarketWatchControl.GridColumnDblClick
        ' Records that a column header was double-clicked.
        mblnHasColumSorted = True
    End Sub

    Private Sub ctlMarketWatchControl_GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Short, ByVal NewPosition As Short) Handles ctlMarketWatchControl.GridColumnShifted
        ' A drop in the same position is not counted as a reorder.
        If Not OldPosition = NewPosition Then
            mblnHasColumnReOrdered = True
        End If
    End Sub

    Private Sub ctlMarketWatchControl_RowsShuffled(ByVal Rows() As MultiLegMW.MWRow) Handles ctlMarketWatchControl.RowsShuffled
        ' Row shuffles are written at once only for a local market watch. This save runs at once,
        ' while SaveSymbolSettings queues its save.
        If gblnMarketWatchLocal Then
            ' Unlike SaveSymbolSettingsLocal, this path saves even an empty collection, ignores
            ' the controller's result and leaves mblnHasRowsAddedMoved unchanged.
            mobjMarketWatchController.MarketWatchTokens.Clear()
            mobjMarketWatchController.MarketWatchTokens = ConstructTokensFromControl()
            mobjMarketWatchController.SaveMarketWatchTokens()
        End If
    End Sub

    Private Sub ctlMarketWatchControl_GridReSized(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlMarketWatchControl.GridColumnReSized
        ' A column resize sets the same flag as a column reorder, so the two are not told apart
        ' later.
        mblnHasColumnReOrdered = True
    End Sub

    Public Overrides Function ToString() As String
        Try
            Dim lstrArrayName() As String
            ' The base form string is cut at its first comma and the market watch id is appended.
            ' For example, "Name, Text: Watch" with id 12 becomes "Name12". If anything fails, the
            ' plain base string is returned.
            lstrArrayName = MyBase.ToString.Split(CChar(","))
            Return lstrArrayName(0).Trim() & mlngMarketWatchId
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    Private Sub frmMarketWatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Detaches HeaderDisplayHandler as the form closes; a failure here does not stop the
            ' close.
            RemoveHandler HeaderDisplay, AddressOf HeaderDisplayHandler
        Catch objException As Exception
            'no need to catch any exceptions
        End Try

    End Sub

    Private Sub ctlMarketWatchControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlMarketWatchControl.MouseDown
        ' A left click clears mblnItemClicked. A right click rebuilds the context menu text before
        ' the menu appears.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mblnItemClicked = False
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Segments 1 and 5 use the CM symbol and exchange globals; every other segment uses
            ' the FNO ones.
            If modMDI.gintCurrentSegment = 1 OrElse modMDI.gintCurrentSegment = 5 Then
                SetTextForToolStripMenuItems(modMDI.gstrCMSymbol, modMDI.gstrCMExchange)
            Else
                SetTextForToolStripMenuItems(modMDI.gstrFNOSymbol, modMDI.gstrFNOExchange)
            End If
        End If
    End Sub

    Private Sub SetTextForToolStripMenuItems(ByVal pstrScriptName As String, ByVal pstrExchangeName As String)

        ' On the first call after mblnDefaultItemClicked is False, mblnItemClicked stays False and
        ' the default flag is set. Every later call sets mblnItemClicked to True.
        If mblnDefaultItemClicked = False Then
            mblnItemClicked = False
            mblnDefaultItemClicked = True
        Else
            mblnItemClicked = True
        End If

        ' All script-specific items are first made visible and given the script name in their
        ' text. The checks below then hide what does not apply.
        mntViewOrderDetails.Visible = True
        mntViewTradeDetails.Visible = True
        mntViewNetPosition.Visible = True
        mntViewMarketMovement.Visible = True
        mntOpenMarketWatch.Visible = True
        mntChart.Visible = True
        mntAddAlert.Visible = True
        mntAddNextMonthScript.Visible = True
        mntViewMarketMovement.Text = "View MarketMovement For " + pstrScriptName
        mntViewOrderDetails.Text = "Order Book For " + pstrScriptName
        mntViewTradeDetails.Text = "Trade Book For " + pstrScriptName
        mntViewNetPosition.Text = "Net Position For " + pstrScriptName
        mntOpenMarketWatch.Text = "Open Derivative MW For Scrip " + pstrScriptName
        mntChart.Text = "Chart For " + pstrScriptName
        mntAddAlert.Text = "&Set Alert For " + pstrScriptName
        mntAddNextMonthScript.Text = "Add Next Month Script For " + pstrScriptName


        ' Without a current grid key no script is selected, so every script-specific item is
        ' hidden whatever the exchange.
        If ctlMarketWatchControl.GetCurrentKey Is Nothing Then
            mntCorprateInfo.Visible = False
            mntTechnicalReports.Visible = False
            mntChartForZALVITRO.Visible = False
            mntViewOrderDetails.Visible = False
            mntViewTradeDetails.Visible = False
            mntViewNetPosition.Visible = False
            mntViewMarketMovement.Visible = False
            mntOpenMarketWatch.Visible = False
            mntChart.Visible = False
            mntAddAlert.Visible = False
            mntAddNextMonthScript.Visible = False

        Else

            ' Exchange names are tested in this order with Contains, so a name containing both
            ' "ZALVITRO" and "NSE" takes the ZALVITRO branch.
            If (pstrExchangeName.Contains("ZALVITRO")) Then
                ' Only this branch shows the technical reports and the extra chart item.
                mntCorprateInfo.Text = "View Corporate Info For " + pstrScriptName
                mntCorprateInfo.Visible = True
                mntTechnicalReports.Visible = True
                mntChartForZALVITRO.Visible = True

                mntChartForZALVITRO.Text = "Chart For " + pstrScriptName & " (ZALVITRO)"

            ElseIf (pstrExchangeName.Contains("NSE")) Then

                mntCorprateInfo.Text = "View Corporate Info For " + pstrScriptName
                mntCorprateInfo.Visible = True
                mntTechnicalReports.Visible = False
                mntChartForZALVITRO.Visible = False

            ElseIf (pstrExchangeName.Contains("MCX")) Then
                ' The MCX and NCDEX branches set only the text. Corporate info and technical
                ' reports keep whatever visibility an earlier right-click left them with.
                mntCorprateInfo.Text = "View Corporate Info For " + pstrScriptName
                mntChartForZALVITRO.Visible = False

            ElseIf (pstrExchangeName.Contains("NCDEX")) Then
                mntCorprateInfo.Text = "View Corporate Info For " + pstrScriptName
                mntChartForZALVITRO.Visible = False

            Else
                ' An exchange name that matches none of the tested names hides every script item
                ' and the separator. No branch in this method makes the separator visible again.
                mntCorprateInfo.Visible = False
                mntTechnicalReports.Visible = False
                mntChartForZALVITRO.Visible = False
                mntViewOrderDetails.Visible = False
                mntViewTradeDetails.Visible = False
                mntViewNetPosition.Visible = False
                mntViewMarketMovement.Visible = False
                mntToolStripMenuItemSeperator2.Visible = False
                mntOpenMarketWatch.Visible = False
                mntChart.Visible = False
                mntAddAlert.Visible = False
                mntAddNextMonthScript.Visible = False

            End If
        End If

    End Sub

    Private Sub mntViewOrderDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntViewOrderDetails.Click
        Me.Cursor = Cursors.WaitCursor

        Dim objfrmListOrders As frmListOrders

        Try
            ' With no owner, or an owner of type frmMultipleMW, the shared popup order book is
            ' used. Any other owner routes through frmMasters.OpenOrd.
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType() Is GetType(frmMultipleMW) Then
                ' The order book is opened through the main window only when the popup collection
                ' does not already hold it; the lookup below then expects the entry to be present.
                If Not (gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders")) Then
                    gfrmMDIMain.OpenOrderList(Nothing)
                End If
                objfrmListOrders = DirectCast(gfrmPopupWinColl("frmListOrders"), frmListOrders)

                ' Filters are reset first, so only the symbol fields set below apply to the
                ' listing.
                objfrmListOrders.RefreshControls()

                ' Segment 1 filters by CM symbol and series. Other segments filter by FNO symbol
                ' and instrument, and the SLB segment also filters by exchange.
                If modMDI.gintCurrentSegment = 1 Then
                    objfrmListOrders.SetSymbol = gstrCMSymbol
                    objfrmListOrders.SetSeries = gstrCMSeries
                Else
                    objfrmListOrders.SetSymbol = gstrFNOSymbol
                    objfrmListOrders.SetInstrumentName = gstrFNOInstrumentName
                    If modMDI.gintCurrentSegment = Constants.General.MKT_SLB_VALUE Then
                        objfrmListOrders.SetExchange = gstrFNOExchange
                    End If
                End If
                objfrmListOrders.ListOrder(True, True, True, "", "", "", "", "", "", Nothing)

                objfrmListOrders.Focus()
                If objfrmListOrders.Visible = False Then
                    ' Opacity is a fraction and values above 1 are clamped to 1, so 100 makes the
                    ' window fully opaque. Both branches bring the window forward, whether or not
                    ' it was hidden.
                    objfrmListOrders.Opacity = 100
                    objfrmListOrders.Visible = True
                    objfrmListOrders.BringToFront()
                    objfrmListOrders.Activate()
                Else
                    objfrmListOrders.Opacity = 100
                    objfrmListOrders.BringToFront()
                    objfrmListOrders.Activate()
                End If

                objfrmListOrders.Visible = True

            Else
                frmMasters.OpenOrd("frmListOrders", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            ' Failures are only logged here, with no message to the user, unlike the trade book
            ' handler.
            Logger.WriteLog("Error: while opening order book from MW " & ex.Message.ToString)
        End Try

        ' The cursor is reset after the Try, so it returns to normal even after an error.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntViewTradeDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntViewTradeDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Dim objfrmListTrades As frmListTrades

        Dim blnTradeBool As Boolean
        Try
            ' Same routing as the order book: the popup trade book, opened through the main window
            ' when it is missing, or frmMasters.OpenTrd for any other owner.
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType() Is GetType(frmMultipleMW) Then
                If Not (gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListTrades")) Then
                    gfrmMDIMain.OpenTradeBook(Nothing)
                End If
                objfrmListTrades = DirectCast(gfrmPopupWinColl("frmListTrades"), frmListTrades)

                ' blnTradeBool is True when the book already shows this symbol across all
                ' exchanges. In that case the filters are neither reset nor rerun, and the book is
                ' only shown.
                blnTradeBool = False
                If modMDI.gintCurrentSegment = 1 Then
                    If gstrCMSymbol = objfrmListTrades.GetSymbol AndAlso objfrmListTrades.GetExchange = Constants.General.EX_ALL Then
                        blnTradeBool = True
                    End If
                    If Not blnTradeBool Then
                        objfrmListTrades.RefreshControls()
                        objfrmListTrades.SetSymbol = gstrCMSymbol
                        objfrmListTrades.SetSeries = gstrCMSeries
                    End If
                Else
                    ' For the SLB segment the skip never applies, so the book is always reset and
                    ' refiltered, including by exchange.
                    If Not modMDI.gintCurrentSegment = Constants.General.MKT_SLB_VALUE AndAlso gstrFNOSymbol = objfrmListTrades.GetSymbol AndAlso _
                       objfrmListTrades.GetExchange = Constants.General.EX_ALL Then
                        blnTradeBool = True
                    End If
                    If Not blnTradeBool Then
                        objfrmListTrades.RefreshControls()
                        objfrmListTrades.SetSymbol = gstrFNOSymbol
                        objfrmListTrades.SetInstrumentName = gstrFNOInstrumentName
                        If modMDI.gintCurrentSegment = Constants.General.MKT_SLB_VALUE Then
                            objfrmListTrades.SetExchange = gstrFNOExchange
                        End If
                    End If
                End If


                If Not blnTradeBool Then
                    ' The search runs only when the filters were just changed above.
                    objfrmListTrades.FindTrade(True, True, "", "", "", "", "", Nothing)
                End If

                objfrmListTrades.Show()
                objfrmListTrades.Focus()
            Else
                frmMasters.OpenTrd("frmListTrades", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            ' Unlike the order book handler, errors here are shown to the user as a warning.
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
End Class
