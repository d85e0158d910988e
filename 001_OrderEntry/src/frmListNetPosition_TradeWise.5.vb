' Loads and live-updates a trade-wise net position list on this form. ListNetPosition moves itself
' onto the UI thread first. It then fills the list in one of two ways: through a servlet call
' keyed by user, exchange and token, or from a ScreenSQL object that is built once and loaded with
' header data filtered by a where clause. AutoRefreshNetBook handles broadcast records once
' loading has completed: it adds or updates list rows and sends an MBP open message per token key
' until one has gone out. A helper walks the list rows to assemble option-pricing inputs for
' derivative contracts.
Imports System.Threading
Imports System.Threading.Thread
Imports System.Windows.Forms.ListView
Imports System.Data.SqlClient
Imports Infrastructure
Imports Utilities
Imports GUI
Imports LocalDb
Imports LocalDatastore
Imports Constants
Imports System.ComponentModel.Container
Imports System.Runtime.InteropServices
Imports MultiLegMW
Imports Microsoft.Win32
Imports RecordSplitter.RecordHelper
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm


    Sub ListNetPosition _
    (ByVal pblnGetValuesFromControl As Boolean _
    , ByVal pblnSetPrefix As Boolean _
    , ByVal pstrUsID As String _
    , ByVal pstrExch As String _
    , ByVal pstrToken As String _
    , ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)

        ' When called off the UI thread, the method queues itself with BeginInvoke and polls every
        ' 5 ms until done. EndInvoke then lets an exception raised on the UI thread reach this
        ' caller.
        If Me.InvokeRequired Then
            Dim d As New del_ListNetPosition(AddressOf ListNetPosition)
            Dim lobjResult As IAsyncResult = Me.BeginInvoke(d, New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData})

            While Not lobjResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While

            Me.EndInvoke(lobjResult)
        Else
            Dim strError As String = ""
            SetPrefix(pblnSetPrefix)
            mblnIsServletRefresh = True


            ' A False result from FetchFromLocalDatabase selects the servlet path. A True result
            ' selects the ScreenSQL path below.
            If FetchFromLocalDatabase(0, strError) = False Then
                Try
                    mblnIsColResized = True

                    ' The supplied filters are pushed into the controls when the flag is set or a
                    ' user ID is given. An empty user ID with the flag off leaves the controls as
                    ' they are.
                    If pblnGetValuesFromControl = True OrElse pstrUsID.Length > 0 Then SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)

                    ' The request key joins the three filters with "^". For example, user "U1",
                    ' exchange "NSE" and token "123" give "U1^NSE^123".
                    GetDataByCallingServlet(pstrUsID & "^" & pstrExch & "^" & pstrToken)

                Catch ex As Exception
                    Logger.WriteLog("ListNetPos_TrdWise :Error for server side " & ex.Message)
                    Logger.WriteLog("ListNetPos_TrdWise :Error for server side " & ex.StackTrace)
                End Try
            Else

                ' Locks the same object as AutoRefreshNetBook, so a full reload and a broadcast
                ' refresh never change the list at the same time.
                SyncLock Me

                    Try
                        mblnIsColResized = True
                        ' The screen object and its event handlers are created only while it is
                        ' Nothing. Later reloads therefore reuse it and do not attach duplicate
                        ' handlers.
                        If mobjNetPositionScreen Is Nothing Then
                            mobjNetPositionScreen = New ScreenSQL(gobjUtilityLoginDetails.UserId, GetRecordTypeFilter, gobjSQLScreensConn, gobjUserScreenFieldsConn)

                            AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection

                            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged

                            ZALRORO.NetPositions.mstrAppPath = System.Windows.Forms.Application.StartupPath
                            ZALRORO.NetPositions.CheckViews(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath, GetRecordTypeFilter, False)

                        End If

                        ' Here the control values are set from empty strings, unlike the servlet
                        ' path, which passes the caller's filters.
                        If pblnGetValuesFromControl Then SetValueParametersFromControl("", "", "")

                        Dim lstrWhere As String = GetWhereClause(pstrUsID, pstrExch, pstrToken)

                        ' ProcessHeaderData must run before FullData is read, because the list is
                        ' filled from what it produced. The close, open and status calls follow
                        ' only after the list holds the new rows.
                        mobjNetPositionScreen.ProcessHeaderData(lstrWhere, pobjRecordHelper)
                        ctlInheritedList.SetMessage(mobjNetPositionScreen.FullData)
                        SendCloseMessage()
                        SendOpenMessage()
                        FetchStatusData()

                    Catch ex As Exception
                        Logger.WriteLog("Error in NetPosition_TradeWise.ListNetPosition : " & ex.Message)
                    Finally
                        ' Clears the refresh flag on this path whether or not loading threw.
                        mblnIsServletRefresh = False
                    End Try

                    Me.Cursor = System.Windows.Forms.Cursors.Default

                End SyncLock
            End If

            ' The list takes focus only on a load without a broadcast record, and only if it has
            ' at least one row.
            If pobjRecordHelper Is Nothing AndAlso ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.Focus()
            End If

        End If
    End Sub
    Private Sub CalculateGreeksAfterSetMessage()
        Dim itemCount As Integer = ctlInheritedList.GetItemCount()
    End Sub

    Private Sub SetGreekValueInNetPosition_TradeWise(ByRef lobjRecordHelper As RecordSplitter.RecordHelper)
        If lobjRecordHelper.numberOfRecords() > 6 Then
            Dim lintRecordIndex As Integer
            For lintRecordIndex = 0 To lobjRecordHelper.numberOfRecords()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Needs more than one row. A column is read only when its index is 0 or more, so a skipped
    ''' column keeps the value read from the previous row.
    ''' </summary>
    Private Sub CalculateGreekValuesForTradeWiseNetPosition()

        If ctlInheritedList.Items.Count > 1 Then
            Dim lstrUniqueKey As String = ""
            Dim ldblCMPValue As Double = 0
            Dim ldblDividentYield As Double = 0
            Dim lobjContract As ContractBase = Nothing
            Dim lintTag As Integer
            Dim lobjModelListItem As ListViewItem
            For lintTag = 0 To ctlInheritedList.Items.Count - 1
                lobjModelListItem = ctlInheritedList.Items(lintTag)
                If mintUniqueColIndex >= 0 Then lstrUniqueKey = IIf(lobjModelListItem.SubItems(mintUniqueColIndex).Text.Length > 0, lobjModelListItem.SubItems(mintUniqueColIndex).Text.Trim, "")

                If mintCMPColIndx >= 0 Then ldblCMPValue = IIf(lobjModelListItem.SubItems(mintCMPColIndx).Text.Length > 0, lobjModelListItem.SubItems(mintCMPColIndx).Text.Trim, 0)
                If mintDividentYeildColIndex >= 0 Then ldblDividentYield = IIf(lobjModelListItem.SubItems(mintDividentYeildColIndex).Text.Length > 0, lobjModelListItem.SubItems(mintDividentYeildColIndex).Text.Trim, 0)
                lobjModelListItem = Nothing

                ' The unique key is split on "^" and needs at least three parts. Only rows whose
                ' third part equals MKT_DERIVATIVE_VALUE are priced. The first two parts go to
                ' GetScript in swapped order: "A^B^D" calls GetScript("B", "A", "D").
                Dim astrFinalValuesofUniqueKey() As String = lstrUniqueKey.Split("^")
                If astrFinalValuesofUniqueKey.Length >= 3 Then
                    If astrFinalValuesofUniqueKey(2) = General.MKT_DERIVATIVE_VALUE Then
                        lobjContract = gobjUtilityScript.GetScript(astrFinalValuesofUniqueKey(1), astrFinalValuesofUniqueKey(0), astrFinalValuesofUniqueKey(2))

                        If lobjContract IsNot Nothing Then
                            ' The calculator takes the row's dividend yield, the CMP column as its
                            ' actual value, the shared interest rate, the contract strike price,
                            ' and days to expiry from the contract's display expiry date.
                            Dim objOptionCalculator As New OptionCalculator
                            objOptionCalculator.DividentYield = ldblDividentYield
                            objOptionCalculator.ActualValue = ldblCMPValue
                            objOptionCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
                            'Option pricing Parameters
                            objOptionCalculator.StrikePrice = lobjContract.StrikePrice
                            objOptionCalculator.TimeToExpiry = CalculatorUtils.CalculateDay(lobjContract.DisplayExpiryDate)
                        End If
                    End If
                End If

            Next
        End If
    End Sub


    ''' <summary>
    ''' Broadcasts arriving before mblnLoadCompleted is set are dropped. Column indexes are
    ''' recomputed on every refresh so that row parsing uses the current column layout.
    ''' </summary>
    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        If mblnLoadCompleted = True Then
            SyncLock Me
                Try
                    InitializeColumnIndexes()
                    AutoRefreshForServer(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                Catch ex As Exception
                    Logger.WriteLog("Error in NetPosition_TradeWise : AutoRefreshNetBook " & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)

        ' A record that fails checkForFilter is not applied. Instead, the record and all six
        ' filter parameters are written to the log.
        If checkForFilter(pobjRecordHelper) = True Then

            Dim strListViewInput As String = ""
            Try
                Dim strListviewData As String
                Dim lblnDeleted As Boolean = False
                Dim lblnFoundRecord As Boolean = False
                Dim lintErrorCode As Short = 0
                Dim llngKey As Long = -1

                ' The first parser reports the row key through llngKey. If it leaves the key at
                ' -1, the second parser is tried and its row goes through addUpdEntryNew.
                strListviewData = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, llngKey)
                addUpdEntry(strListviewData, pstrUsID, pstrExch, pstrToken, llngKey)

                If llngKey = -1 Then

                    strListviewData = GetListViewRecordFromBroadcastMessageNew(pobjRecordHelper, llngKey)
                    addUpdEntryNew(strListviewData, pstrUsID, pstrExch, pstrToken, llngKey)

                End If
                ' The market ID comes from the segment in field 4 and the trimmed instrument name
                ' in field 35 of the first record.
                Dim lintMarketId As Integer = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4)), pobjRecordHelper.getField(0, 35).Trim())

                ' Two keys are built. The "||" form is used in the MBP message, and the "^" form
                ' tracks subscriptions. For example, token "123", exchange "NSE" and market 2 give
                ' the subject key "123^NSE^2".
                Dim lstrTokenNExch As String = lintMarketId & "||" & pstrToken & "||" & gobjUtilityEMS.GetExchangeString(pstrExch)
                Dim lstrSubjectKey As String = pstrToken & "^" & pstrExch & "^" & lintMarketId
                If mobjTokenColl_For_OPENMBP Is Nothing Then mobjTokenColl_For_OPENMBP = New ArrayList
                If mobjTotalTokenColl Is Nothing Then mobjTotalTokenColl = New ArrayList
                ' mobjTotalTokenColl records every key seen. A key joins mobjTokenColl_For_OPENMBP
                ' only after a non-blank message has been sent for it, so a blank message is
                ' retried on the next broadcast for that token.
                If Not mobjTotalTokenColl.Contains(lstrSubjectKey.Trim()) Then mobjTotalTokenColl.Add(lstrSubjectKey.Trim())
                If Not mobjTokenColl_For_OPENMBP.Contains(lstrSubjectKey.Trim()) Then
                    Dim lstrMBPMsg As String = GetMBPMessageString(MBPMessageCalledFrom.NetPosition_TradeWise, True, lstrTokenNExch)

                    If Not String.IsNullOrWhiteSpace(lstrMBPMsg) Then
                        SendMessagesOverSocket(lstrMBPMsg)
                        mobjTokenColl_For_OPENMBP.Add(lstrSubjectKey.Trim())
                    End If

                End If
            Catch ex As Exception
                Logger.WriteLog("Error in NetPosition_TradeWise Refresh for " & ex.Message)
            End Try
        Else
            Logger.WriteLog("By passed filter in Net Position_TradeWise for ." & pobjRecordHelper.GetActualData())
            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
            Logger.WriteLog("Filter 6" & mstrFilterParam(5))

        End If
    End Sub

End Class
