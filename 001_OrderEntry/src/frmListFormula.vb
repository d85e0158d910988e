' Lists saved formulas and lets the user search, add, edit and delete them, either through a
' server request or against a local database, chosen by gblnMarketWatchLocal. A search copies the
' name and back-office id from the controls into two parallel parameter and value arrays. On the
' server path, a reply arrives through mobjDelegate into RefreshBook, which fills the list and the
' dctFormula dictionary. On the local path, the arrays become a LIKE where clause for the screen
' query. Add and edit open a formula builder dialog that calls back into SaveTolocal or Cancel,
' and each of these reruns the search.
Imports System.Text
Imports System.Data.SqlClient
Imports Utilities
Imports GUI
Imports CommonDialog
Imports Infrastructure
Imports Infrastructure.Interface
Imports Infrastructure.Delegates
Imports Finisar.SQLite

Public Class frmListFormula

#Region "   Variables   "

    ''' <summary>
    ''' Parallel to mstrListFormulaValues: slot n holds a field name and the matching value sits at
    ''' the same slot there. Each array has five slots (indices 0 to 4), but only slots 0 and 1 are
    ''' set here.
    ''' </summary>
    Private mstrListFormulaParameters(4) As String
    Private mstrListFormulaValues(4) As String
    ''' <summary>
    ''' Created on the first local search and reused by later searches, so its connection handler is
    ''' attached only once.
    ''' </summary>
    Private mobjFormulaScreen As LocalDb.ScreenSQL
    Private mobjFormulaMasterConn As SQLiteConnection
    Private mintOriginalColumnWidths() As Integer
    Private mobjFrmFormulaEvaluator As MultiLegMW.frmFormulaBuilder
    ''' <summary>
    ''' Formulas keyed by name, built from server replies and handed to each builder dialog opened
    ''' from this form.
    ''' </summary>
    Public dctFormula As Dictionary(Of String, MultiLegMW.struFormula)
    ''' <summary>
    ''' Points at RefreshBook, so both the async server reply and the re-marshalled UI-thread call
    ''' reach the same method.
    ''' </summary>
    Private mobjDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

#End Region

#Region "   Properties   "

    Public ReadOnly Property ScreenId() As String
        Get
            Return Constants.ScreenConstants.SCREEN_LIST_FORMULA
        End Get
    End Property

#End Region

    Public Sub New()
        ' The delegate is built before the designer code runs, so it exists before the Load
        ' event's first search can use it.
        mobjDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)
        Me.InitializeComponent()
    End Sub

    Private Sub frmListFormula_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Enter runs a search, and the click below fills the list as soon as the form
        ' opens.
        Me.AcceptButton = cmdFind
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_FORMULA
        ctlInheritedList.FetchNSaveToZALRORO = gblnMarketWatchLocal
        AddHandler ctlInheritedList.GetColumnProperties, AddressOf GenerateColumnProperties
        ctlBackOfficeId.Focus()
        cmdFind.PerformClick()
    End Sub
    ''' <summary>
    ''' Supplies the list control's column layout when it raises GetColumnProperties. The columns
    ''' are cloned into a throwaway ListView so width changes never touch the visible list. Hidden
    ''' columns (width 0) get back their width from mintOriginalColumnWidths when that width is
    ''' positive. If that array is unset or too short, the exception is logged and pobjColHeader
    ''' keeps the value it came in with.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As ListView.ColumnHeaderCollection)
        ' This routine Sets The DisplayFields in objColheader
        Dim lobjTempListView As New ListView
        Try
            For Each objClmHeader As ColumnHeader In ctlInheritedList.Columns
                lobjTempListView.Columns.Add(objClmHeader.Clone())
            Next
            For Each objClmHeader As ColumnHeader In lobjTempListView.Columns
                If objClmHeader.Width = 0 AndAlso mintOriginalColumnWidths(objClmHeader.Index) > 0 Then
                    objClmHeader.Width = mintOriginalColumnWidths(objClmHeader.Index)
                End If
            Next
            ' The clones are handed back by reference; the log loop below only records each
            ' column's text and width.
            pobjColHeader = lobjTempListView.Columns
            For Each objCLmHeader As ColumnHeader In lobjTempListView.Columns
                Logger.WriteLog(objCLmHeader.Text & " : " & objCLmHeader.Width)
            Next

        Catch ex As Exception
            Logger.WriteLog("Error in GenerateColumnProperties.")
        End Try
    End Sub
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            ' This must run first, because cmdDelete_Click overwrites slot 0 of both arrays with
            ' the formula id, and this call restores the name filter.
            SetValueParametersFromControl()
            If Not gblnMarketWatchLocal Then
                Me.Cursor = Cursors.WaitCursor
                ' Asynchronous: the reply is handled later by RefreshBook through mobjDelegate,
                ' not by this method.
                GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, mobjDelegate, False, "")
            Else
                Dim lstrError As String = ""
                Try 'This Needs to query the specific User Screen and return.
                    If mobjFormulaScreen Is Nothing Then
                        ' The screen query is keyed by the current user id and this screen's
                        ' constant.
                        mobjFormulaScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_FORMULA), gobjSQLScreensConn, gobjUserScreenFieldsConn)

                        ' The screen asks for its database connection through this event, which
                        ' GetFormulasDbConnection answers.
                        AddHandler mobjFormulaScreen.GetDatabaseConnection, AddressOf GetFormulasDbConnection
                    End If

                    mobjFormulaScreen.ProcessHeaderData(GetWhereClauseForZALRORO(), Nothing)
                    ' The query's full result is kept in lstrError, so the message box below can
                    ' show it if loading into the list fails.
                    lstrError = mobjFormulaScreen.FullData
                    ctlInheritedList.Clear()
                    ctlInheritedList.SetMessage(lstrError)

                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in frmListFormula.Find : " & ex.Message)
                    MyMessage.Show("Error While Retrieving from Local Database : " & lstrError, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End Try
              
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured trying to get list of Formulas", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        ' Runs on every path, so the wait cursor never outlives the request call.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Applies a server reply. Off the UI thread, it re-posts itself with BeginInvoke and polls
    ''' every 5 ms until that call is done, so the caller waits for the UI update. On the UI thread,
    ''' a first field greater than 0 means an error, and the second field is the message; otherwise
    ''' the rows fill the list and dctFormula.
    ''' </summary>
    Private Sub RefreshBook(ByVal pstrResult As String)

        If Me.InvokeRequired Then
            Dim lobjIAsyncResult As System.IAsyncResult = Me.BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While Not lobjIAsyncResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(lobjIAsyncResult)
        Else
            SyncLock Me
                Try
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                    If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        ctlInheritedList.SetMessage(lobjRecordHelper)
                        FillDictionaryData(lobjRecordHelper)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListLoginInfo RefreshBook Exception" & ex.Message)
                End Try
            End SyncLock
        End If

    End Sub

    ''' <summary>
    ''' Merges reply records into dctFormula, starting at record index 5 and skipping records with a
    ''' blank name. A name not yet present adds a new entry with its ID. A repeated name keeps its
    ''' first ID but takes the newer formula, user and display text. A failing record is logged, and
    ''' the loop goes on to the next one.
    ''' </summary>
    Public Sub FillDictionaryData(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        If dctFormula Is Nothing Then dctFormula = New Dictionary(Of String, MultiLegMW.struFormula)

        For i As Integer = 5 To pobjRecordHelper.records.Length - 1

            Try
                Dim lobjstruFormula As New MultiLegMW.struFormula
                Dim lstrFormulaName As String
                lstrFormulaName = pobjRecordHelper.getFieldByName(i, "Name", 1)
                If Not String.IsNullOrWhiteSpace(lstrFormulaName) Then
                    If Not dctFormula.ContainsKey(lstrFormulaName) Then
                        lobjstruFormula.intFormulaId = CInt(pobjRecordHelper.getFieldByName(i, "ID", 1))
                        lobjstruFormula.strFormulaName = pobjRecordHelper.getFieldByName(i, "Name", 1)
                        lobjstruFormula.strFormula = pobjRecordHelper.getFieldByName(i, "Formula", 1)
                        lobjstruFormula.strUser = pobjRecordHelper.getFieldByName(i, "User", 1)
                        lobjstruFormula.strFormulaDesc = pobjRecordHelper.getFieldByName(i, "Display Formula", 1)
                        dctFormula.Add(lobjstruFormula.strFormulaName, lobjstruFormula)
                    Else
                        dctFormula(lstrFormulaName).strFormula = pobjRecordHelper.getFieldByName(i, "Formula", 1)
                        dctFormula(lstrFormulaName).strUser = pobjRecordHelper.getFieldByName(i, "User", 1)
                        dctFormula(lstrFormulaName).strFormulaDesc = pobjRecordHelper.getFieldByName(i, "Display Formula", 1)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error While getting record from ")
            End Try
        Next
    End Sub

    Private Sub SetValueParametersFromControl()
        mstrListFormulaParameters(0) = Constants.Formula.f_Name
        mstrListFormulaParameters(1) = Constants.Formula.f_UsBackOfficeid

        ' The name is trimmed and upper-cased here; the back-office id is upper-cased later, when
        ' the where clause is built.
        mstrListFormulaValues(0) = txtFormulaName.Text.Trim().ToUpper()
        mstrListFormulaValues(1) = ctlBackOfficeId.SubUserBackOfficeId
    End Sub

    ''' <summary>
    ''' Builds the local-database filter from the value arrays. Each value that is neither blank nor
    ''' "0" adds "field LIKE value", with " AND " between terms; if neither qualifies, the result is
    ''' empty. For example, name "ABC" with back-office id "0" gives only the name term. Any error
    ''' yields an empty clause.
    ''' </summary>
    Private Function GetWhereClauseForZALRORO() As String
        Dim lstrWhereClause As String
        Dim lstrBuilder As New StringBuilder
        Try
            lstrBuilder.Append("")

            ' Without this guard, an empty or "0" value would add a term that filters out every
            ' row.
            If mstrListFormulaValues(0).Trim <> "" AndAlso mstrListFormulaValues(0).Trim <> "0" Then

                If lstrBuilder.Length > 0 Then
                    lstrBuilder.Append(" AND ")
                End If
                lstrBuilder.Append(mstrListFormulaParameters(0))
                lstrBuilder.Append(" LIKE ")
                lstrBuilder.Append(LocalDbUtility.GetSQLStringValue(mstrListFormulaValues(0).Trim.ToUpper))

            End If

            If mstrListFormulaValues(1).Trim <> "" AndAlso mstrListFormulaValues(1).Trim <> "0" Then

                If lstrBuilder.Length > 0 Then
                    lstrBuilder.Append(" AND ")
                End If
                lstrBuilder.Append(mstrListFormulaParameters(1))
                lstrBuilder.Append(" LIKE ")
                lstrBuilder.Append(LocalDbUtility.GetSQLStringValue(mstrListFormulaValues(1).Trim.ToUpper))

            End If

            lstrWhereClause = lstrBuilder.ToString
        Catch ex As Exception
            Logger.WriteLog("Error while constructing Where Clause in ListFormula .")
            lstrWhereClause = ""
        End Try
        Return lstrWhereClause
    End Function

    ''' <summary>
    ''' Answers the screen's connection request with the shared transaction connection; the screen
    ''' id argument is not consulted.
    ''' </summary>
    Private Sub GetFormulasDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        Dim lobjFormulaLocal As New ZALRORO.FormulaLocal(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        pobjDatabaseConn = gobjTransactionConn
    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            mobjFrmFormulaEvaluator = New MultiLegMW.frmFormulaBuilder
            mobjFrmFormulaEvaluator.LoadFromLocal = gblnMarketWatchLocal
            ' An id of -1 marks a new formula, which SaveTolocal later treats as an add rather
            ' than an edit.
            mobjFrmFormulaEvaluator.FormulaID = -1
            If gblnMarketWatchLocal Then
                Dim lobjFormulaData As ZALRORO.FormulaLocal
                lobjFormulaData = New ZALRORO.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
                Dim lobjFormulas As ArrayList
                lobjFormulas = ZALRORO.FormulaLocal.GetFormulas(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserBackOfficeId)
                mobjFrmFormulaEvaluator.FormulaCollection = lobjFormulas
            End If
            mobjFrmFormulaEvaluator.dctFormulaColl = Me.dctFormula
            ' The handlers are added on each open, and SaveTolocal or Cancel removes them, so one
            ' dialog never calls back twice per event.
            AddHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
            AddHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
            ' Modal: the builder's save and cancel callbacks run while this call is still waiting.
            mobjFrmFormulaEvaluator.ShowDialog()

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            mobjFrmFormulaEvaluator = New MultiLegMW.frmFormulaBuilder
            ' The edit reads the selected row's values by column caption, so the list must have
            ' ID, Name, Display Formula, No of Legs and User columns.
            If ctlInheritedList.SelectedIndices.Count > 0 Then
                Logger.WriteLog(ctlInheritedList.Items(ctlInheritedList.SelectedIndices(0)).SubItems(1).Text)
                mobjFrmFormulaEvaluator.LoadFromLocal = gblnMarketWatchLocal
                ' A real row id is not -1, so SaveTolocal takes the edit branch for it.
                mobjFrmFormulaEvaluator.FormulaID = CInt(ctlInheritedList.GetSelectedValue("ID"))
                mobjFrmFormulaEvaluator.FormulaName = CStr(ctlInheritedList.GetSelectedValue("Name"))
                mobjFrmFormulaEvaluator.Formula = ctlInheritedList.GetSelectedValue("Display Formula")
                mobjFrmFormulaEvaluator.NoOfLegs = CInt(ctlInheritedList.GetSelectedValue("No of Legs"))
                mobjFrmFormulaEvaluator.BackOfficeId = ctlInheritedList.GetSelectedValue("User")

                If gblnMarketWatchLocal Then
                    Dim lobjFormulaData As ZALRORO.FormulaLocal
                    lobjFormulaData = New ZALRORO.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
                    Dim lobjFormulas As ArrayList
                    lobjFormulas = ZALRORO.FormulaLocal.GetFormulas(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserBackOfficeId)
                    mobjFrmFormulaEvaluator.FormulaCollection = lobjFormulas
                End If
                mobjFrmFormulaEvaluator.dctFormulaColl = Me.dctFormula
                AddHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
                AddHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
                mobjFrmFormulaEvaluator.ShowDialog()
            Else
                MyMessage.Show("Please select a Row to Edit", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the form visible again and reruns the search with whatever filter the controls now
    ''' hold.
    ''' </summary>
    Public Sub RefreshList()
        Me.Visible = True
        cmdFind.PerformClick()
    End Sub
    ''' <summary>
    ''' Called by the builder dialog. An id of -1 adds the formula with the current user as creator;
    ''' any other id edits it. The dialog is closed only when the add or edit succeeds. The list is
    ''' refreshed in both cases.
    ''' </summary>
    Private Sub SaveTolocal(ByVal lobjFormulaData As MultiLegMW.FormulaData)
        Dim lobjFormulaDBDdata As ZALRORO.FormulaLocal
        Dim lblnSaved As Boolean
        lobjFormulaDBDdata = New ZALRORO.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)

        Try
            If lobjFormulaData.Id = -1 Then
                lobjFormulaData.CreatedBy = CInt(gobjUtilityLoginDetails.UserId)
                If Not ZALRORO.FormulaLocal.ADDFormula(mobjFormulaMasterConn, lobjFormulaData) Then
                    MyMessage.Show("Error in AddingFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    MyMessage.Show("Formula Successfully Added.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjFrmFormulaEvaluator.Close()
                    lblnSaved = True
                End If
            Else
                If Not ZALRORO.FormulaLocal.EditFormula(mobjFormulaMasterConn, lobjFormulaData) Then
                    MyMessage.Show("Error in EditingFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    MyMessage.Show("Formula Successfully Edited.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjFrmFormulaEvaluator.Close()
                    lblnSaved = True
                End If
            End If
            RefreshList()
        Catch ex As Exception
            Logger.WriteLog("Error in SaveToLocal in ListFormulas .")

        End Try
        ' Both handlers are removed once a save has closed the builder. After a failed save it
        ' stays open, and a second save from it reaches this form again.
        If lblnSaved Then
            RemoveHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
            RemoveHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
        End If

    End Sub


    ''' <summary>
    ''' Deletes one formula in the local database. An Integer compared with Nothing is compared with
    ''' 0, so an id of 0 deletes nothing. Failures from the delete call show a message, and
    ''' exceptions end here without one.
    ''' </summary>
    Private Sub DeleteFromLocal(ByVal lintFormulaId As Integer)
        Try
            Dim lobjFormulaDBDdata As ZALRORO.FormulaLocal
            lobjFormulaDBDdata = New ZALRORO.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
            If lintFormulaId <> Nothing Then
                If Not ZALRORO.FormulaLocal.DeleteFormula(mobjFormulaMasterConn, lintFormulaId) Then
                    MyMessage.Show("Error in DeleteFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs when the builder is cancelled: it refreshes the list and detaches both handlers, like a
    ''' successful save.
    ''' </summary>
    Private Sub Cancel()

        RefreshList()
        RemoveHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
        RemoveHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
    End Sub

    Private Sub frmListFormula_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    ''' <summary>
    ''' Any column resize or move reruns the search, so the list is rebuilt with the new layout.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        cmdFind_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' On the server path, the selected row's first column is sent as the id under the f_Id field,
    ''' using the shared arrays, and a reply whose first field is greater than 0 is shown as an
    ''' error. On the local path, the delete goes through DeleteFromLocal.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            If Not gblnMarketWatchLocal Then
                Me.Cursor = Cursors.WaitCursor
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    mstrListFormulaParameters(0) = Constants.Formula.f_Id

                    ' The first column's text is converted to a 16-bit integer, so non-numeric
                    ' text or a value beyond the Int16 range throws and lands in the catch below.
                    mstrListFormulaValues(0) = Convert.ToInt16(ctlInheritedList.Items(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text)
                    Dim strResponse As String
                    ' No delegate is passed, and the returned reply is read at once, unlike the
                    ' asynchronous search.
                    strResponse = GetDataFromServer(Constants.UserConstants.URL_DELETE_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, Nothing, False, "")
                    Dim lobjRecordHelper As New RecordSplitter.RecordHelper(strResponse)
                    If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Else
                        ctlInheritedList.SetMessage(lobjRecordHelper)
                    End If
                Else
                    Me.Cursor = Cursors.Default
                    MyMessage.Show("Please select any formula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End If
            Else
                DeleteFromLocal(CInt(ctlInheritedList.GetSelectedValue("ID")))
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occured trying to get list of Formulas", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
        ' A new search rebuilds the list and, through SetValueParametersFromControl, swaps slot 0
        ' back from the id to the name filter.
        cmdFind_Click(New Object, New EventArgs)
    End Sub

End Class
