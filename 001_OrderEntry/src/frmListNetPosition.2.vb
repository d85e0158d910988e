' Shows, filters and acts on net positions in a list, and reuses one form instance across close
' and reopen. The Set... properties push search criteria into the scNetPosition search control.
' Load builds the report-type choices and opens the local transaction tables when positions come
' from the local database. Only administrators get an automatic first listing; Find and
' column-resize events list positions again through ListNetPositions. Square Off All turns the
' qualifying rows into parallel key and value arrays and sends them as one SquareOff request.
Imports GUI
Imports System
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Collections.Hashtable
Imports System.Collections
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Threading
Imports Infrastructure
Imports Constants

Partial Public Class frmListNetPosition : Inherits cmpForm : Implements IBaseForm


    ''' <summary>
    ''' Each Set... property here is write-only. It copies one criterion into scNetPosition and
    ''' turns on the matching Show flag, so the criterion can be pushed in but never read back
    ''' through this form.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            scNetPosition.SelectedSymbol = value
            scNetPosition.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String

        Set(ByVal value As String)
            scNetPosition.SelectedSeries = value
            scNetPosition.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            ' Unlike the other setters, an instrument name turns on ShowInstrumentType.
            scNetPosition.SelectedInstrumentName = value
            scNetPosition.ShowInstrumentType = True
        End Set
    End Property

    Public WriteOnly Property SetExchange() As String
        Set(ByVal value As String)


            ' The exchange id is looked up from the text through gobjUtilityEMS, and then both the
            ' id and the text are stored on scNetPosition.
            scNetPosition.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(value)
            scNetPosition.selectedExchange = value
            scNetPosition.ShowExchange = True
        End Set
    End Property

    Public Property FromNetPosMenuClick() As Boolean
        Get
            Return mblnFromNetPosMenuClick

        End Get
        Set(ByVal Value As Boolean)

            mblnFromNetPosMenuClick = Value
        End Set
    End Property

    Public Property IsShiftF1() As Boolean
        Get
            Return bIsShiftKey
        End Get
        Set(ByVal value As Boolean)
            bIsShiftKey = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by mblnColumnResize. The column-resize handler sets it True for administrators, and
    ''' from then on that handler takes its full-download branch until something sets it back to
    ''' False.
    ''' </summary>
    Public Property FullDownload() As Boolean
        Get
            Return mblnColumnResize
        End Get
        Set(ByVal value As Boolean)
            mblnColumnResize = value
        End Set
    End Property

    Public Property IsOwnFiltered() As Boolean
        Get
            Return bIsOwnFiltered
        End Get
        Set(ByVal Value As Boolean)
            bIsOwnFiltered = Value
        End Set
    End Property

    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return mblnIsServletRefresh
        End Get
    End Property

    ''' <summary>
    ''' Shared, so every instance returns the same mobjNetPosLocationMap. Callers get the Hashtable
    ''' reference itself, and any changes they make are seen by all forms.
    ''' </summary>
    Public Shared ReadOnly Property NetPositionHash() As Hashtable
        Get
            Return mobjNetPosLocationMap
        End Get
    End Property

    ''' <summary>
    ''' Order matters here. The search control gets its login details and the report types are
    ''' filled before the local tables are opened and the first listing runs.
    ''' </summary>
    Private Sub frmListNetPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim bShowSummaryInNetPosition As Boolean
        InitializeCMP_AsynchOperation()
        Dim objConfig As System.Configuration.AppSettingsReader

        ' The header image is optional and is loaded only when the file exists next to the
        ' executable.
        If File.Exists(Application.StartupPath & "\" & "ColumnHeader.gif") Then
            pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath & "\" & "ColumnHeader.gif")
        End If
        objConfig = New System.Configuration.AppSettingsReader
        Try
            ' If the setting is missing or unreadable, the failure is only logged and the flag
            ' keeps its default False. In that case only "Detailed" is offered.
            bShowSummaryInNetPosition = objConfig.GetValue("ShowSummaryInNetPosition", GetType(Boolean))
        Catch objExp As Exception
            Logger.WriteLog(" Error while reading ShowSummaryInNetPosition Flag from the config file. " & objExp.Message)
        End Try

        AddHandler gfrmMDIMain.RefreshNetPositionBookAfterPartialDownload, AddressOf HandleNetPositionRefreshAfterPartialDownload

        SetNameParameters()
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION

        ctlInheritedList.CheckBoxes = True
        scNetPosition.LoginDetails = gobjUtilityLoginDetails
        'fetching data from ZALRORO
        ctlInheritedList.TotalIncluded = False

        ' The same FetchFromLocalDatabase check also decides, below, whether the local Order,
        ' MarginPosition and NetPositions tables are opened.
        ctlInheritedList.FetchNSaveToZALRORO = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        cboReportType.Sorted = False
        cboReportType.Items.Add("Detailed")
        If bShowSummaryInNetPosition Then
            cboReportType.Items.Add("Client Summary")
            cboReportType.Items.Add("Script Summary")
            cboReportType.Items.Add("Consolidated Summary")
        End If
        ' Sorting is off and "Detailed" is always added first, so index 0 is always "Detailed".
        ' Square Off All later branches on this combo's text.
        cboReportType.SelectedIndex = 0

        SetSquareOffButtonVisibility()

        SetRefreshOnCheckBoxClick()

        sbarStatusStrip.Visible = True

        ShowDockableMsgPnl(Me, pnlSearch, "NetPosition Search.", DockStyle.Left, pnlSearchResult, dockmanger)

        'Manage Recovery removed dependency in XML file in Net Position as it is already saved in SQLite DB.
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then

            ' Locking the shared transaction connection keeps these table opens from interleaving
            ' with other users of gobjTransactionConn. A failure is logged and the load carries
            ' on.
            SyncLock gobjTransactionConn
                Try
                    ZALRORO.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                    ZALRORO.MarginPosition.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                    ZALRORO.NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, 0, False)
                Catch ex As Exception
                    Logger.WriteLog("Error in NetPosition Load" & ex.Message)
                End Try
            End SyncLock
        End If
        mblnLoadCompleted = True ' Added for postion Column Resize from grid and it reflect all open windows 

        If Not gblnDefaultOpenSearchPanelInBooks Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        End If

        ' ctlInheritedList_ColumnResizePositionComplete is also wired through a Handles clause, so
        ' one column event runs both onColoPositonsChanged and that handler.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
        Try
            scNetPosition.PopulateZALVITROSymbolInSearch()
            ' Only administrators, or admin-menu users with everything held in memory, get a
            ' listing on load, and mblnFromLoad is set before that call. All other users see
            ' nothing until they search.
            If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu AndAlso gbAllInMemory) Then

                mblnFromLoad = True
                ListNetPosition(False, False, "", "0", "", Nothing, "")

            End If
        Catch ex As Exception
            Logger.WriteLog("Load ListNetPosition" & ex.Message)
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The search values are read from the controls before the listing call.
        SetValueParametersFromControl("", "", "")

        ' The third argument is True only on the administrator path when the click arrives while
        ' btnFind does not have focus. The non-admin path always passes False.
        If (gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu AndAlso gbAllInMemory)) Then
            If btnFind.Focused Then
                Me.ListNetPositions(True, False, False, "", "", "", Nothing, "")
            Else
                Me.ListNetPositions(True, False, True, "", "", "", Nothing, "")
            End If
        Else
            Me.ListNetPositions(True, False, False, "", "", "", Nothing, "")
        End If
    End Sub

    ''' <summary>
    ''' Hides the form instead of closing it. The shared lock on ctlInheritedList keeps this reset
    ''' from overlapping other work that locks the same list.
    ''' </summary>
    Private Sub frmListNetPosition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SyncLock Me.ctlInheritedList
            gfrmSwitchPopupWinColl.Remove(Me)

            mblnDockpnlstate = False
            ' Closing is cancelled and the form hidden, so this instance stays alive for reuse.
            ' Everything below resets its state instead of disposing it.
            e.Cancel = True
            Me.Hide()

            ' BeginInvoke only queues ChangePipeConnection_Sync on the list control's thread, so
            ' it runs after this handler has returned and not inside the lock.
            Me.ctlInheritedList.BeginInvoke(New MethodInvoker(AddressOf ChangePipeConnection_Sync))
            'Next function added to bring forum focus at lower level
            ShiftBetweenPopupWindowsOnEscape(True)

            ' Reuses the reset button's handler, with Nothing as both sender and args, to clear
            ' the filters on the hidden instance.
            btnResetFilters_Click(Nothing, Nothing)
            If gblnRefreshMTM OrElse gblnZALROROSelf OrElse gblnZALROROAll Then
                Me.SendCloseMessage()
            End If
            ' These per-instance caches are emptied so that a reopened form does not start with
            ' entries left from its last use.
            mobjUniqueCMP_MTM.Clear()
            mobjUniqueLTP_PerScrip.Clear()

        End SyncLock

    End Sub
    ''' <summary>
    ''' After columns are resized or moved, ZALRORO mode only saves the new column settings.
    ''' Otherwise the positions are listed again, through the full-download variant once
    ''' FullDownload is True.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete

        If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_ADMINISTRATOR OrElse (gblnIsAdminMenu AndAlso gbAllInMemory) Then
            Me.FullDownload = True
        End If

        If gblnZALROROSelf OrElse gblnZALROROAll Then
            'When in ZALRORO mode and the net position screen columns are reordered, reorder the columns and DB.

            mobjNetPositionScreen.ColumnSettingChanged()

        Else
            If Me.FullDownload Then
                Me.ListNetPositions(False, False, False, "", "", "", Nothing, "")

            Else
                Me.ListNetPositions(True, True, False, "", "", "", Nothing, "")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one SquareOff request for all rows whose first column is a positive number. strKeyS
    ''' holds the key names and strKeyV holds the values at the same indexes.
    ''' </summary>
    Private Sub btnSquareoffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareoffAll.Click
        Dim strKeyS(), strKeyV(), strAllOrderIntrumentType As String
        Dim intRecordCount, intCounter As Integer

        Dim strAllOrderDetails As String = ""
        Dim strOrderToken, strOrderMarket As String
        Dim i As Integer
        Dim j As Byte
        Dim strInstrumentType As String
        Dim objModelObject As Object
        Dim strFirstColumnValue As String
        strOrderMarket = ""
        strOrderToken = ""
        strInstrumentType = ""
        i = 0

        Try

            ' An empty first cell of the first row is taken to mean the list has nothing to square
            ' off.
            If Me.ctlInheritedList.GetItemAt(0, 0) = "" Then
                MessageBox_Show(Me, "There is no order to SquareoffAll", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' At most nine columns are matched per row, plus one slot for the transaction code,
            ' which makes ten per row. The three trailer keys also fit. For example, 2 rows give
            ' arrays of 25 slots, and the highest index written is at most 2 + 18 + 2 = 22.
            ReDim strKeyS((Me.ctlInheritedList.GetItemCount * 10) + 4)
            ReDim strKeyV((Me.ctlInheritedList.GetItemCount * 10) + 4)
            intCounter = 0

            ' When gblnDisableConfirmationPopUp is True, the request goes out without asking.
            If Not gblnDisableConfirmationPopUp Then
                If MessageBox_Show(Me, "Are you sure you want to SquareOffAll at Market Price ", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Else
                    Exit Sub
                End If
            End If

            Me.EnableDisableButtons(False)
            SquareOffALLDisableTimer.Start()

            For intRecordCount = 0 To Me.ctlInheritedList.GetItemCount - 1

                objModelObject = ctlInheritedList.GetModelObject(intRecordCount)
                With Me.ctlInheritedList
                    strFirstColumnValue = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, 0)

                    ' A non-numeric first column makes CDbl throw, so the whole operation ends in
                    ' the Catch below. Rows with zero or negative values are skipped and are not
                    ' counted in i.
                    If strFirstColumnValue IsNot Nothing AndAlso strFirstColumnValue.Trim <> "" AndAlso _
                                  CDbl(strFirstColumnValue.Trim) > 0 Then

                        For j = 0 To .Columns.Count - 1

                            If .Columns(j).Text.ToUpper = "Exch".ToUpper Then
                                ' The slot index is intRecordCount + intCounter. intRecordCount
                                ' grows by one per row and intCounter by one per matched column,
                                ' so each qualifying row takes its matched slots plus one. For
                                ' example, row 0 with seven matches uses slots 0 to 7 and row 1
                                ' starts at 8. Keys carry the list row index, not the count of
                                ' qualifying rows.
                                strKeyS(intRecordCount + intCounter) = "OEDestination" & intRecordCount
                                strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                intCounter = intCounter + 1

                            End If
                            If .Columns(j).Text.ToUpper = "Select".ToUpper Then
                                strKeyS(intRecordCount + intCounter) = "OEToken" & intRecordCount
                                strOrderToken = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                strKeyV(intRecordCount + intCounter) = strOrderToken
                                intCounter = intCounter + 1
                            End If
                            If .Columns(j).Text.ToUpper = "Mkt".ToUpper Then
                                strKeyS(intRecordCount + intCounter) = "OEMarket" & intRecordCount
                                strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)

                                ' The market and the token are also kept in locals for building
                                ' the per-row summary string.
                                strOrderMarket = strKeyV(intRecordCount + intCounter)
                                intCounter = intCounter + 1
                            End If

                            ' Unlike the other headers, "Seg" is matched case-sensitively, without
                            ' ToUpper.
                            If .Columns(j).Text = "Seg" Then
                                strKeyS(intRecordCount + intCounter) = "OESegment" & intRecordCount
                                strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                intCounter = intCounter + 1
                            End If
                            If .Columns(j).Text.ToUpper = "UserId".ToUpper Then
                                strKeyS(intRecordCount + intCounter) = "OEUSID" & intRecordCount
                                strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                intCounter = intCounter + 1
                            End If

                            If .Columns(j).Text.ToUpper = "Dealer ID".ToUpper Then
                                strKeyS(intRecordCount + intCounter) = "OEADMINUSID" & intRecordCount
                                strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                intCounter = intCounter + 1
                            End If

                            If .Columns(j).Text.ToUpper = "Intra/CNC Flag".ToUpper Then
                                strKeyS(intRecordCount + intCounter) = "INTRADELV" & intRecordCount
                                strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                intCounter = intCounter + 1
                            End If
                            ' ZALVITRO and NSE tokens are sent only for the consolidated report.
                            If cboReportType.Text = "Consolidated Summary" Then
                                If .Columns(j).Text.ToUpper = "BSETOKEN".ToUpper Then
                                    strKeyS(intRecordCount + intCounter) = "OEBSEToken" & intRecordCount
                                    strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)
                                    intCounter = intCounter + 1
                                End If

                                If .Columns(j).Text.ToUpper = "NSETOKEN".ToUpper Then
                                    strKeyS(intRecordCount + intCounter) = "OENSEToken" & intRecordCount
                                    strKeyV(intRecordCount + intCounter) = Me.ctlInheritedList.GetValueOfObjectAt(objModelObject, j)

                                    intCounter = intCounter + 1
                                End If

                            End If
                        Next
                        'Added For takeing Transaction code
                        strKeyS(intRecordCount + intCounter) = "OETransactionCode" & intRecordCount
                        ' Every qualifying row gets the same fixed transaction code value in the
                        ' slot after its columns.
                        strKeyV(intRecordCount + intCounter) = "2000"
                        strAllOrderIntrumentType = strInstrumentType + "|" + strOrderToken + "|" + strOrderMarket
                        strAllOrderDetails = strAllOrderIntrumentType + "~" + strAllOrderDetails
                        i = i + 1
                    End If
                End With
            Next
            ' After the For loop, intRecordCount equals GetItemCount, so the trailer keys start
            ' right after the last slot used. NUMBEROFRECORDS carries i, the number of qualifying
            ' rows.
            strKeyS(intRecordCount + intCounter) = "NUMBEROFRECORDS"
            strKeyV(intRecordCount + intCounter) = i
            strKeyS(intRecordCount + intCounter + 1) = "SQUAREOFFALL"
            strKeyV(intRecordCount + intCounter + 1) = "Y"
            strKeyS(intRecordCount + intCounter + 2) = "ConsolidatedNetposition"

            ' For "Client Summary" and "Script Summary", the ConsolidatedNetposition value stays
            ' Nothing.
            If cboReportType.Text = "Detailed" Then
                strKeyV(intRecordCount + intCounter + 2) = "N"

            ElseIf cboReportType.Text = "Consolidated Summary" Then
                strKeyV(intRecordCount + intCounter + 2) = "Y"

            End If


            Dim strSqOffInfoResult As String

            ' The same keys go either to the interactive server or to the regular data server,
            ' depending on gblnSendOrderOverInteractiveIP.
            If gblnSendOrderOverInteractiveIP Then
                strSqOffInfoResult = GetDataFromInteractiveServer("SquareOff", strKeyS, strKeyV, False, Nothing, False, "")
            Else
                strSqOffInfoResult = GetDataFromServer("SquareOff", strKeyS, strKeyV, False, Nothing, False, "")
            End If

            Dim objSqOffInfoResultList() As String
            ' The reply is pipe-separated. A first field of "1" shows the second field as a
            ' warning. A bare "1" with no second field throws and is handled by the Catch.
            objSqOffInfoResultList = strSqOffInfoResult.Split(New Char() {"|"c})

            If objSqOffInfoResultList(0) = "1" Then
                MessageBox_Show(Me, objSqOffInfoResultList(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
            ' This is reached only when no exception occurs. Otherwise the Catch below re-enables
            ' the buttons.
            Me.EnableDisableButtons(True)

        Catch objExp As Exception
            Logger.WriteLog("frmListNetPosition btnSquareoffAll_Click " & "Exception = " & objExp.Message)
            Me.EnableDisableButtons(True)
            MessageBox_Show(Me, "SquareOffAll could not be completed. " & objExp.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Only stores the quantity in mintPartialSquareOffQty, where other members of the form can
    ''' read it.
    ''' </summary>
    Private Sub HandleSelectedPartialSQOffQty(ByVal pintPartialSquareOffQty As Integer)
        mintPartialSquareOffQty = pintPartialSquareOffQty
    End Sub
    ''' <summary>
    ''' Only keeps the given object in mobjPartialTradeModification and does nothing else with it.
    ''' </summary>
    Private Sub HandlePartialTradeModification(ByVal pobjPartialTradeModification As PartialTradeModification)
        mobjPartialTradeModification = pobjPartialTradeModification
    End Sub

End Class
