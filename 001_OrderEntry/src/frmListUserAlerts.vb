' Lists the current user's saved alerts from a local SQLite database and lets the user add, edit
' or delete them. On load, a background task opens the per-user alert database. Only if that
' succeeds is FillListView run back on the UI thread. Separately, index names are requested from
' the server; they arrive through a callback that marshals itself onto the UI thread to fill the
' index combo. FillListView takes a header from CreateHeader plus rows built by FetchDataFromDB,
' filtered by FetchWhereClause, and passes the whole string to the list control. Every database
' access locks the shared gobjUserAlertConnection. Add and edit subscribe FillListView to
' frmUserAlerts.AlertSaved so that a save refreshes the list.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports Utilities.UtilitiesHelper
Imports Infrastructure
Imports Infrastructure.Utilities
Imports System.Data.Common
Imports GUI
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Constants.UserAlertBean
Imports InheritedList
Imports Downloads
Imports Finisar.SQLite
Imports System.Threading.Tasks

Partial Public Class frmListUserAlerts

    ' AA020
    '   Format: TSN||UserAlerts
    '
    '   Allows user to view the details of the activated alerts.
    '
    ' Parameters to search on:
    '   Exchange , Market,Description,
    '
    '
    ' Columns Shown:
    '   Exchange , Market, Description,

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' Fill ListView according to selected exch,segment
    Public Sub FillListView()
        ' Clearing first means a fetch that returns only the success flag leaves the list empty
        ' rather than showing stale rows.
        ctlInheritedList.Clear()
        Cursor = Cursors.WaitCursor

        Dim strMessage As String = FetchDataFromDB()
        'to set value
        If strMessage.Trim.Substring(0, 1) = SUCCESS_FLAG Then
            ' The list is given the message only when its first non-blank character equals
            ' SUCCESS_FLAG; both return paths of FetchDataFromDB are built to start that way.
            ctlInheritedList.SetMessage(strMessage)
        End If
        Cursor = Cursors.Default
    End Sub

    Private Function FetchDataFromDB() As String
        ' Serialises use of the shared connection with DeleteAlert and any other code that locks
        ' the same object; the connection is opened by the load-time task before the first fill.
        SyncLock gobjUserAlertConnection

            Dim strMessage As String
            Dim strExpiryDate As String
            Dim strExchangeString As String
            Dim strSegmentString As String

            Dim lobjSQLiteCommand As SQLiteCommand = Nothing
            Dim lobjDataAdapter As SQLiteDataAdapter = Nothing
            Dim lobjDataSet As DataSet = New DataSet
            Dim lsbMessage As New System.Text.StringBuilder

            Try
                lobjSQLiteCommand = gobjUserAlertConnection.CreateCommand()
                lobjSQLiteCommand.CommandType = CommandType.Text
                ' Only rows with UAROWSTATE above zero are listed, and UAActive becomes
                ' 'Suspended' for 0 and 'Active' for any other value; the text from
                ' FetchWhereClause is appended as is, so each of its conditions must start with "
                ' And ".
                lobjSQLiteCommand.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASymbol,UASeries,UAInstrumentName,UAExpiryDate,UAStrikePrice,UAOptionType,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS,CASE UAActive WHEN 0 THEN 'Suspended' ELSE 'Active' END UAActive FROM UserAlerts Where  UAROWSTATE >0 " & FetchWhereClause()

                lobjDataAdapter = New SQLiteDataAdapter(lobjSQLiteCommand)
                lobjDataAdapter.Fill(lobjDataSet)

                Dim lobjDataRow As DataRow
                ' Each row becomes one record led by RECORD_SEPERATOR, with 16 fields joined by
                ' COL_SEPERATOR in the same order as the header columns from CreateHeader; adding
                ' a field means changing the header count and all four header lines as well.
                For lintIndex As Integer = 0 To lobjDataSet.Tables(0).Rows.Count - 1
                    lobjDataRow = lobjDataSet.Tables(0).Rows(lintIndex)

                    lsbMessage.Append(RECORD_SEPERATOR)


                    lsbMessage.Append(lobjDataRow("UAID")) 'Id
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(lobjDataRow("UAUSID"))  'Userid
                    lsbMessage.Append(COL_SEPERATOR)
                    strExchangeString = lobjDataRow("UAEXID")
                    ' The raw exchange and segment ids are kept in strings because
                    ' GetStringExpiryDate below also needs them, so the expiry text is formatted
                    ' per exchange and segment.
                    lsbMessage.Append(gobjUtilityEMS.GetExchangeString(strExchangeString))
                    lsbMessage.Append(COL_SEPERATOR)


                    strSegmentString = lobjDataRow("UASegmentId")
                    lsbMessage.Append(gobjUtilityEMS.GetMarketString(strSegmentString))
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UASymbol")))
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UASeries")))
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UAInstrumentName")))
                    lsbMessage.Append(COL_SEPERATOR)

                    strExpiryDate = LocalDbUtility.GetStringValue(lobjDataRow("UAExpiryDate"))


                    'If the expiry date is empty, push -1 as strExpiryDate
                    If String.IsNullOrWhiteSpace(strExpiryDate) Then
                        lsbMessage.Append("-1")
                        'in short, there'd be no expiry date.
                        '-1 for Expiry denotes an invalid date!NOTE.
                    Else
                        ' Formatting uses the raw exchange and segment ids captured above, so
                        ' those assignments must stay ahead of this call.
                        lsbMessage.Append(gobjUtilityScript.GetStringExpiryDate(strExchangeString, strExpiryDate, strSegmentString))
                    End If

                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UAStrikePrice")))
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UAOptionType")))
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UAIndexName")))
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UACount")))
                    lsbMessage.Append(COL_SEPERATOR)
                    ' These two values are appended as the raw column objects without
                    ' GetStringValue; a DBNull would append as an empty string through its
                    ' ToString.
                    lsbMessage.Append(lobjDataRow("UAValidUpto")) 'Valid upto 
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(lobjDataRow("UAInterval"))   'Interval
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UAREMARKS"))) 'Remarks
                    lsbMessage.Append(COL_SEPERATOR)
                    lsbMessage.Append(LocalDbUtility.GetStringValue(lobjDataRow("UAActive"))) 'Active
                Next

                ' Example: with three rows the result is "0||3|16~" followed by the four header
                ' lines, then three records each led by RECORD_SEPERATOR; the Finally block still
                ' runs before this value is returned.
                Return CreateHeader(lobjDataSet.Tables(0).Rows.Count) & lsbMessage.ToString

            Catch ex As Exception
                ' After logging, control falls through to the return below the Try, so a failure
                ' still yields a success-flagged message with no header and no rows.
                Logger.WriteLog("Some thing went wrong while caching Alerts in frmListUserAlerts." & ex.Message)
            Finally
                If Not lobjDataAdapter Is Nothing Then
                    lobjDataAdapter.Dispose()
                    lobjDataAdapter = Nothing
                End If

                If Not lobjSQLiteCommand Is Nothing Then
                    lobjSQLiteCommand.Dispose()
                    lobjSQLiteCommand = Nothing
                End If

                If Not lobjDataSet Is Nothing Then
                    lobjDataSet = Nothing
                End If

            End Try

            ' Reached only when the Try block threw; SUCCESS_FLAG plus MESSAGE_SEPERATOR lets
            ' FillListView pass it on, leaving the just-cleared list empty.
            Return SUCCESS_FLAG & MESSAGE_SEPERATOR

        End SyncLock
    End Function

    ''' <summary>
    ''' Returns an empty string when nothing is chosen. Exchange and market ids apply only when
    ''' above zero, and a non-blank index name replaces every instrument filter in the Else branch.
    ''' Quoted text values have single quotes doubled; for example, exchange 1 and symbol O'X give "
    ''' And  UAEXID = 1 And  UASYMBOL = 'O''X'".
    ''' </summary>
    Private Function FetchWhereClause() As String
        Dim lobjStringBuilder As New System.Text.StringBuilder()

        If ctlSearchControl.SelectedExchangeId > 0 Then
            lobjStringBuilder.Append(" And ")
            lobjStringBuilder.Append(" UAEXID = " & ctlSearchControl.SelectedExchangeId)
        End If

        If ctlSearchControl.SelectedMarketId > 0 Then
            lobjStringBuilder.Append(" And ")
            lobjStringBuilder.Append(" UASEGMENTID = " & ctlSearchControl.SelectedMarketId)
        End If

        If cboIndexNames.Text.Trim.Length > 0 Then
            lobjStringBuilder.Append(" And ")
            lobjStringBuilder.Append(" UAINDEXNAME = '" & cboIndexNames.Text.Replace("'", "''") & "'")
        Else
            If ctlSearchControl.SelectedSymbol.Trim.Length > 0 Then
                lobjStringBuilder.Append(" And ")
                lobjStringBuilder.Append(" UASYMBOL = '" & ctlSearchControl.SelectedSymbol.Replace("'", "''") & "'")
            End If

            If ctlSearchControl.SelectedSeries.Trim.Length > 0 Then
                lobjStringBuilder.Append(" And ")
                lobjStringBuilder.Append(" UASERIES = '" & ctlSearchControl.SelectedSeries.Replace("'", "''") & "'")
            End If

            If ctlSearchControl.SelectedInstrumentName.Trim.Length > 0 Then
                lobjStringBuilder.Append(" And ")
                lobjStringBuilder.Append(" UAINSTRUMENTNAME = '" & ctlSearchControl.SelectedInstrumentName.Replace("'", "''") & "'")
            End If

            ' The expiry filter uses the numeric long form of the date and compares it unquoted
            ' against UAEXPIRYDATE.
            If ctlSearchControl.SelectedLongExpiryDate > 0 Then
                lobjStringBuilder.Append(" And ")
                lobjStringBuilder.Append(" UAEXPIRYDATE = " & CStr(ctlSearchControl.SelectedLongExpiryDate))
            End If

            ' Presence is tested on SelectedStrikePrice, but the value inserted, unquoted, is
            ' SelectedDisplayStrikePrice.
            If ctlSearchControl.SelectedStrikePrice.Trim.Length > 0 Then
                lobjStringBuilder.Append(" And ")
                lobjStringBuilder.Append(" UASTRIKEPRICE = " & ctlSearchControl.SelectedDisplayStrikePrice)
            End If

            If ctlSearchControl.SelectedOptionType.Trim.Length > 0 Then
                lobjStringBuilder.Append(" And ")
                lobjStringBuilder.Append(" UAOPTIONTYPE = '" & ctlSearchControl.SelectedOptionType.Replace("'", "''") & "'")
            End If
        End If

        Return lobjStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Form To create header in TSN||16~..Format
    ''' </summary>
    ''' <param name="pintNoOfRecords">No of records fetched</param>
    ''' <returns>Message to be send to client</returns>
    ''' <remarks></remarks>
    Private Function CreateHeader(ByVal pintNoOfRecords As Integer) As String
        ' The layout is "0||", the record count, "|16~", then four "~"-separated lines of 16
        ' pipe-separated entries: captions, column attributes, widths and field ids. Changing the
        ' column count means editing all five places together with FetchDataFromDB.
        Dim lsbHeader As New System.Text.StringBuilder
        Try

            lsbHeader.Append("0||")                             '1. TSN||
            lsbHeader.Append(pintNoOfRecords)                   '2 set 2, No of records fetched
            lsbHeader.Append("|16~")

            lsbHeader.Append("Id|User |Exchange|Segment|Symbol|Series|Instrument Name|Expiry Date|Strike Price|Option Type|IndexName|Count|Valid Upto|Interval|Remarks|Active")
            lsbHeader.Append("~")

            'next line is a col header for column attributes(i.e. "SLAO" OR "SLDO" etc.)
            lsbHeader.Append("SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLDO|SLAO|SLAO|SLAO")
            lsbHeader.Append("~")

            'next line is a col header for column sizes (i.e. 85, 100 etc.)
            lsbHeader.Append("0|0|60|70|80|50|80|80|50|50|80|50|120|50|180|80")
            lsbHeader.Append("~")

            'next line is a col header for column Ids/fields which will be displayed 
            'in the column i.e. LTP, LTT, TRDVOL etc.
            lsbHeader.Append("1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16")
        Catch ex As Exception
            ' On failure, a bare "1|" is returned in place of a header.
            Return "1|"
        End Try
        Return lsbHeader.ToString
    End Function

    Private Sub OpenMessage()

    End Sub

    Private Sub CloseMessage()

    End Sub

    Private Sub frmListUserAlerts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With single selection, SelectedItems(0) in the edit and delete handlers is always the
        ' only selected row.
        ctlInheritedList.MultiSelect = False

        AcceptButton = btnRefresh
        CancelButton = btnClose
        ShowDockableMsgPnl(Me, pnlSearch, "Alert Search.", 3, ctlInheritedList, dockmanger)

        ' Zero ids mean FetchWhereClause adds no exchange or market condition on the first fill.
        ctlSearchControl.SelectedExchangeId = 0
        ctlSearchControl.SelectedMarketId = 0
        ctlSearchControl.SelectedSegmentId = 0

        ' The database is opened off the UI thread. The continuation runs FillListView only if
        ' opening ran to completion, and on the captured UI synchronization context so it may
        ' touch controls. If opening faults or is cancelled, the list stays empty until Refresh is
        ' pressed.
        Task.Factory.StartNew(
               Sub()
                   LocalDbUtility.OpenUserSpecificDatabase(gobjUserAlertConnection, gobjUtilityLoginDetails.UserId, DATABASE_USER_ALERTS, True)
               End Sub).ContinueWith(Sub(pobjPreviousTask) FillListView(), Threading.CancellationToken.None, TaskContinuationOptions.OnlyOnRanToCompletion, TaskScheduler.FromCurrentSynchronizationContext)

        ' Runs at once without waiting for the database task; the reply comes back through
        ' mobjDelegate.
        GetIndices()

    End Sub

    Private Sub GetIndices()
        ' Dim with an upper bound of 2 gives three elements each, all left unset.
        Dim lstrKeys(2) As String
        Dim lstrValues(2) As String
        Try
            ' mobjDelegate is passed as the callback, so GotIndices receives the raw reply string.
            GetDataFromServer(SERVLET_PREADD_USERALERT, lstrKeys, lstrValues, False, mobjDelegate, False, "")
        Catch ex As Exception
            Logger.WriteLog("Error in GetIndices" & ex.Message)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The same delegate serves as the server callback and as the BeginInvoke target, so a call
    ''' arriving off the UI thread re-enters GotIndices on the UI thread.
    ''' </summary>
    Private mobjDelegate As ResponseReturned = New ResponseReturned(AddressOf GotIndices)

    Private Sub GotIndices(ByVal pstrResult As String)
        Dim lobjAsync As IAsyncResult

        If InvokeRequired = True Then
            ' The calling thread then polls IsCompleted every 5 ms, blocking until the UI thread
            ' has filled the combo; EndInvoke rethrows any exception raised there.
            lobjAsync = BeginInvoke(mobjDelegate, New Object() {pstrResult})

            While Not lobjAsync.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While

            EndInvoke(lobjAsync)
        Else
            SyncLock Me
                Dim lobjMessage As RecordHelper
                Dim lobjIndexItem As IndexItem

                Try
                    lobjMessage = New RecordHelper(pstrResult)
                    ' Field (0,0) must be 0, and field (0,2) is the number of index entries, which
                    ' start at record 2. A count of 3 reads records 2, 3 and 4, each giving an
                    ' IndexItem from fields 0 and 1. The combo is cleared only for a positive
                    ' count, so a zero-count reply keeps earlier items.
                    If CDbl(lobjMessage.getField(0, 0)) = 0 Then
                        If CDbl(lobjMessage.getField(0, 2)) > 0 Then
                            cboIndexNames.Items.Clear()
                            For lintSetCtr As Integer = 2 To lobjMessage.getField(0, 2) + 1
                                lobjIndexItem = New IndexItem(lobjMessage.getField(lintSetCtr, 0), lobjMessage.getField(lintSetCtr, 1))
                                cboIndexNames.Items.Add(lobjIndexItem)
                            Next
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListUserAlert GotIndices Exception" & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillListView()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lobjfrmUserAlert As New frmUserAlerts()

        ' Removing before adding keeps FillListView subscribed once, so a save refreshes the list
        ' a single time.
        RemoveHandler lobjfrmUserAlert.AlertSaved, New frmUserAlerts.AlertSavedEventHandler(AddressOf FillListView)
        AddHandler lobjfrmUserAlert.AlertSaved, New frmUserAlerts.AlertSavedEventHandler(AddressOf FillListView)
        ' ADD_MODE in place of a real id makes frmUserAlerts open for a new alert.
        lobjfrmUserAlert.UserAlertId = ADD_MODE
        lobjfrmUserAlert.ListUserAlertsForm = Me

        If gblnMDIChild = True Then lobjfrmUserAlert.MdiParent = Me.MdiParent
        lobjfrmUserAlert.Show()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.GetItemCount > 0 And ctlInheritedList.SelectedItems.Count > 0 Then
            Dim lobjfrmUserAlert As New frmUserAlerts()

            RemoveHandler lobjfrmUserAlert.AlertSaved, New frmUserAlerts.AlertSavedEventHandler(AddressOf FillListView)
            AddHandler lobjfrmUserAlert.AlertSaved, New frmUserAlerts.AlertSavedEventHandler(AddressOf FillListView)
            lobjfrmUserAlert.ListUserAlertsForm = Me
            ' The first column of the selected row holds UAID, which CInt turns into the id the
            ' edit form loads.
            lobjfrmUserAlert.UserAlertId = CInt(ctlInheritedList.SelectedItems(0).Text)

            If gblnMDIChild = True Then lobjfrmUserAlert.MdiParent = Me.MdiParent
            lobjfrmUserAlert.Show()

        Else
            MyMessage.Show("Please select User Alert", gstrMyTitle, Text, CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If ctlInheritedList.GetItemCount > 0 And ctlInheritedList.SelectedItems.Count > 0 Then

            ' The id is read before the delete because the row is removed locally afterwards
            ' instead of re-querying the database.
            Dim stralertId As String = ctlInheritedList.SelectedItems(0).Text
            If Not DeleteAlert(stralertId) Then
                MyMessage.Show("Alert could not be deleted", gstrMyTitle, Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            If ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.SuspendLayout()
                ctlInheritedList.BeginUpdate()
                Dim index As Integer = ctlInheritedList.SelectedIndices(0)
                ' The record count is decremented alongside the removal so the list's count stays
                ' in step with its rows.
                ctlInheritedList.DecrementRecordCount()
                ctlInheritedList.RemoveObjectAt(index)
                ctlInheritedList.EndUpdate()
                ctlInheritedList.ResumeLayout(True)
            Else
                ctlInheritedList.Refresh()
            End If

            MyMessage.Show("Alert Successfully Deleted", gstrMyTitle, Text, CustomDialogIcons.Information)
        Else
            MyMessage.Show("Please select an Alert to Delete!", gstrMyTitle, Text, CustomDialogIcons.Information)

        End If
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form instance. Detail rows keyed by UADUAID are
    ''' deleted before the UserAlerts row. Non-numeric text makes CLng throw, which is caught,
    ''' logged and reported as False.
    ''' </summary>
    Public Shared Function DeleteAlert(ByVal lstrAlertId As String) As Boolean
        Try
            SyncLock gobjUserAlertConnection
                Using lobjSQLiteCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
                    lobjSQLiteCommand.CommandType = CommandType.Text
                    lobjSQLiteCommand.CommandText = "Delete from UserAlertDetail Where UADUAID = " & CLng(lstrAlertId)
                    lobjSQLiteCommand.ExecuteNonQuery()
                    lobjSQLiteCommand.CommandText = "Delete from UserAlerts Where UAID = " & CLng(lstrAlertId)
                    lobjSQLiteCommand.ExecuteNonQuery()
                    ' The controller is notified only after both deletes have succeeded.
                    gobjUserAlertController.AlertDeleted(CLng(lstrAlertId))
                End Using
            End SyncLock
            Return True
        Catch ex As Exception
            Logger.WriteLog("DeleteAlerts : " & ex.Message)
            Return False
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub ctlInheritedList_DoubleClick(sender As Object, e As EventArgs) Handles ctlInheritedList.DoubleClick
        ' The edit handler ignores its arguments, so passing Nothing reuses its selection check
        ' and form opening.
        btnEdit_Click(Nothing, Nothing)
    End Sub

End Class
