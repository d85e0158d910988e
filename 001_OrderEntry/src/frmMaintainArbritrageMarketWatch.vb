' Creates or edits a market watch made of one or more legs: the user sets the leg count, each
' leg's name, exchange, market and shown fields, and which formula columns to add. When
' gblnMarketWatchLocal or IsTemporaryMarketWatch is set, a MarketWatchController supplies and
' saves everything, with one MarketWatchLegInfo control per leg whose rows are ScreenFieldListView
' items. Otherwise a background request fills mobjRecordHelper, whose blocks are read in response
' order through a shared record pointer, and SaveData posts MarketWatchParameter and
' MarketWatchFieldParameter values as parallel name and value arrays. MarketWatchId and
' IsTemporaryMarketWatch must be set before the form loads.
Imports GUI
Imports MultiLegMW
Imports ZALRORO
Imports Utilities
Imports RecordSplitter
Imports CommonDialog
Imports Finisar.SQLite
Imports Constants

Public Class frmMaintainArbritrageMarketWatch

    ''' <summary>
    ''' Server-path leg list views in leg order. CreateListViews keeps mCboExchangeList,
    ''' mCboMarketList and mTxtNameList in step with this list, so index n of each holds leg n's
    ''' control, and getLegInfo and setMarketWatchField rely on reading leg n from the same index in
    ''' all four lists.
    ''' </summary>
    Private mListviewList As New ArrayList
    Private mCboExchangeList As New ArrayList
    Private mCboMarketList As New ArrayList
    Private mUpDownButtons As New ArrayList
    Private mTxtNameList As New ArrayList
    Private mobjMarketWatchParameter As MarketWatchParameter
    ''' <summary>
    ''' Saved leg fields, and in add mode the default ones, keyed "legIndex|fieldId", for example
    ''' "1|25" for field 25 of leg 1. setMarketWatchField reuses an entry found here instead of
    ''' building a new one, so the entry keeps its stored Position.
    ''' </summary>
    Private mobjSelectedMWFParam As New Generic.Dictionary(Of String, MarketWatchFieldParameter)
    ''' <summary>
    ''' Saved formula columns keyed by formula id. A key here marks a formula as already part of the
    ''' watch: list fills pre-check it, FormulaItemChecked does not add it to mobjFormulaCollection
    ''' again, and setMarketWatchField reuses the stored entry.
    ''' </summary>
    Private mobjSelectedMWFFormulaParam As New Generic.Dictionary(Of Integer, MarketWatchFieldParameter)
    ''' <summary>
    ''' Formula fields checked on the local path since the collection was last created;
    ''' SaveDataLocal hands it to the controller and then empties it.
    ''' </summary>
    Private mobjFormulaCollection As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    ''' <summary>
    ''' URL for the pre-load request, chosen by LoadServerSideMarketWatch from whether MarketWatchId
    ''' is above 0 and read inside the background task.
    ''' </summary>
    Private mURL As String = ""
    ''' <summary>
    ''' Parsed server response. It first holds the pre-add or pre-edit records read by
    ''' LoadMarketWatch, CreateListViews and FillColumns; SaveData later replaces it with the save
    ''' response.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' 0 means a new watch and a positive id means an edit; nearly every method branches on this.
    ''' SaveData sets it to the new id after a successful server add.
    ''' </summary>
    Private mlngMarketWatchId As Long
    ''' <summary>
    ''' Becomes True once loading has finished. On the server path it is set only in the request
    ''' continuation, so it stays False until the response has been applied, and any load error
    ''' leaves it False.
    ''' </summary>
    Public mLoaded As Boolean
    ''' <summary>
    ''' Tracks whether mobjFormulaCollection has been created: FormulaItemChecked creates the
    ''' collection and moves this from 0 to 1, and SaveDataLocal sets it back to 0.
    ''' </summary>
    Private mintNoOfTimesMWCreated As Integer = 0
    ''' <summary>
    ''' Set True when a save creates a new watch, by SaveData or SaveDataLocal; cmdSave_Click then
    ''' offers to open it.
    ''' </summary>
    Private mblnAddMode As Boolean
    Private mblnIsTemporaryMarketWatch As Boolean
    ''' <summary>
    ''' Raised with the watch id after a successful save; the id is held as a Long and narrowed to
    ''' Integer when raised.
    ''' </summary>
    Public Event MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
    ''' <summary>
    ''' Used only on the local path; created in LoadMarketWatchLocal.
    ''' </summary>
    Private mobjMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController
    Private mobjFormulaBuilder As frmFormulaBuilder
    ''' <summary>
    ''' Five-slot name and value arrays for the formula list request; SetValueParametersFromControl
    ''' fills only the first two slots.
    ''' </summary>
    Private mstrListFormulaParameters(4) As String
    Private mstrListFormulaValues(4) As String
    ''' <summary>
    ''' Formula details keyed by formula name, filled by FillDictionaryData and handed to the
    ''' formula builder.
    ''' </summary>
    Public dctFormula As Dictionary(Of String, struFormula)
    Private mobjFormulaMasterConn As SQLiteConnection
    ''' <summary>
    ''' Must be set before the form loads, since Load and the list fills read it to tell an add from
    ''' an edit.
    ''' </summary>
    Public Property MarketWatchId() As Long
        Get
            Return Me.mlngMarketWatchId
        End Get
        Set(ByVal pintMarketWatchId As Long)
            Me.mlngMarketWatchId = pintMarketWatchId
        End Set
    End Property
    ''' <summary>
    ''' A temporary watch takes the local path in Load and in cmdSave_Click, and Load hides the
    ''' arbitrage option for it.
    ''' </summary>
    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return Me.mblnIsTemporaryMarketWatch
        End Get
        Set(ByVal value As Boolean)
            mblnIsTemporaryMarketWatch = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the leg views for the typed leg count. It is also called directly with Nothing
    ''' arguments from Load, from the server continuation and from chkArbitrageMW_CheckedChanged. A
    ''' count of 0 becomes 1, while a negative or non-numeric value only shows a message and leaves
    ''' the views as they are.
    ''' </summary>
    Private Sub txtNoOfLegs_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNoOfLegs.LostFocus
        If gblnMarketWatchLocal OrElse Me.mblnIsTemporaryMarketWatch Then
            If Not IsNumeric(txtNoOfLegs.Text) OrElse CInt(txtNoOfLegs.Text) < 0 Then
                MyMessage.Show("Please Insert Numric Value", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                If txtNoOfLegs.Text = 0.0 Then txtNoOfLegs.Text = 1
                cmdSave.Enabled = True
                ' The leg count and GenerateMWFieldList have to run before CreateListViewsLocal,
                ' because FillColumnsLocal lists each leg from the controller's MarketWatchFields.
                mobjMarketWatchController.MarketWatch.NoOfLegs = CInt(txtNoOfLegs.Text)
                mobjMarketWatchController.GenerateMWFieldList()
                CreateListViewsLocal(Integer.Parse(txtNoOfLegs.Text))
                ' Replaces the formula collection after the views are rebuilt.
                ' mintNoOfTimesMWCreated is not reset here, so FormulaItemChecked keeps adding to
                ' this new collection instead of creating another.
                mobjFormulaCollection = New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
                cmdSave.Enabled = True
            End If
        Else
            If Not (IsNumeric(txtNoOfLegs.Text) AndAlso CInt(txtNoOfLegs.Text) >= 0) Then
                MyMessage.Show("Please provide valid number of Legs.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                If txtNoOfLegs.Text = 0.0 Then txtNoOfLegs.Text = 1
                cmdSave.Enabled = True
                ' Passing 0 makes every leg read the field block whose header is record 0, which
                ' is how the pre-add response is laid out (see LoadMarketWatch).
                CreateListViews(0)
                ' With a single leg, leg 0's exchange, market and name controls are hidden and the
                ' option to copy an existing watch as a template is offered; with more legs the
                ' template option is unchecked and hidden.
                If txtNoOfLegs.Text = "1" Then
                    EnableDisableFirstLegExchangeMaster(False)
                Else
                    chkreferancemw.Checked = False
                    EnableDisableFirstLegExchangeMaster(True)
                End If
                cmdSave.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds leg 0's controls by the "0" suffix CreateListViews gives their names, shows or hides
    ''' them, and gives the template checkbox the opposite visibility. The template combo follows
    ''' the checkbox's checked state.
    ''' </summary>
    Private Sub EnableDisableFirstLegExchangeMaster(ByVal pblnShow As Boolean)
        Dim lobjControl As Control
        For Each lobjControl In plnListView.Controls
            If lobjControl.Name = "lblExchange0" OrElse lobjControl.Name = "lblMarket0" OrElse lobjControl.Name = "cboMarket0" OrElse lobjControl.Name = "cboExchange0" OrElse lobjControl.Name = "ltxtName0" OrElse lobjControl.Name = "lblName0" Then
                lobjControl.Visible = pblnShow
            End If
        Next
        chkreferancemw.Visible = Not pblnShow
        cmbMarketWatch.Visible = chkreferancemw.Checked
    End Sub

    Private Sub chkMarkUnmarkAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMarkUnmarkAll.CheckedChanged

        ' The last character of the sender's name picks the list. A dynamic leg checkbox is named
        ' chkMarkUnmarkAll plus its leg index, so "chkMarkUnmarkAll2" checks or clears leg 2's
        ' view, while the designer checkbox has no digit and targets the formula list.
        Dim pintlvLst As ListView
        Dim lsrt As String = sender.Name
        lsrt = lsrt.Substring(lsrt.Length - 1)

        If IsNumeric(lsrt) Then
            pintlvLst = mListviewList(lsrt)
        Else
            pintlvLst = lvwFormulaColumns
        End If
        ' Any state other than Checked, including the Indeterminate state new leg checkboxes start
        ' in, is treated as Unchecked and written back, and every item in the list is set to
        ' match.
        Dim pblnCheckAll As CheckState
        If sender.CheckState = CheckState.Checked Then
            pblnCheckAll = CheckState.Checked
        Else
            pblnCheckAll = CheckState.Unchecked
        End If
        sender.CheckState = pblnCheckAll

        Dim i As Int16
        For i = 0 To pintlvLst.Items.Count - 1
            pintlvLst.Items(i).Checked = pblnCheckAll
        Next
    End Sub

    ''' <summary>
    ''' Refuses a formula that needs more legs than the watch has: the row text is read as the
    ''' formula's leg count, and a value above txtNoOfLegs resets the new state to Unchecked after a
    ''' message. Example: text "3" on a 2-leg watch is rejected.
    ''' </summary>
    Private Sub lvwFormulaColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim lvwColumns As ListViewItem = sender.Items(e.Index)
        If CInt(lvwColumns.Text) > CInt(txtNoOfLegs.Text) Then
            MyMessage.Show("This Formula Supports Minimum " & lvwColumns.Text & " Legs.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            e.NewValue = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Attached to each server-path leg view only after FillColumns, so the checks made while
    ''' filling do not pass through it. A row whose text does not equal 1 is forced back to Checked,
    ''' so only rows whose text equals 1 can be cleared by the user.
    ''' </summary>
    Private Sub lvwColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim lvwColumns As ListViewItem = sender.Items(e.Index)
        If lvwColumns.Text <> 1 Then
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Local and temporary watches load synchronously. Server watches load asynchronously, so the
    ''' form appears before the response is applied. Any exception thrown here disables Save, makes
    ''' Cancel the accept button and shows the message.
    ''' </summary>
    Private Sub frmMaintainArbritrageMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Me.mblnIsTemporaryMarketWatch Then
                chkArbitrageMW.Visible = False
            End If
            AddHandler txtNoOfLegs.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            If gblnMarketWatchLocal OrElse Me.mblnIsTemporaryMarketWatch Then
                LoadMarketWatchLocal()
                mLoaded = True
                ' A new local watch has no leg views yet, so the leg count handler is run directly
                ' to build them from the current txtNoOfLegs value.
                If mlngMarketWatchId = 0 Then txtNoOfLegs_LostFocus(Nothing, Nothing)
            Else
                If Not gblnMarketWatchLocal Then LoadServerSideMarketWatch()
            End If
        Catch ex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = Me.cmdCancel
            mLoaded = False
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the template combo and the request URL, then fetches the pre-add or pre-edit
    ''' records on a worker task and applies them on the UI thread. It returns before the data
    ''' arrives.
    ''' </summary>
    Private Sub LoadServerSideMarketWatch()

        cmbMarketWatch.Items.Clear()

        If mlngMarketWatchId > 0 Then

            chkreferancemw.Visible = False
            cmbMarketWatch.Visible = False
            mURL = Constants.MarketwatchConstants.URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH
        Else

            chkreferancemw.Visible = True
            cmbMarketWatch.Visible = True
            Dim lint As Integer
            Dim lobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
            ' Only the first gintNumberOfMarketWatch entries of gobjMarketWatchColl are
            ' considered, and of those only watches of Type 1 are offered as templates.
            For Each lobjMarketWatch In gobjMarketWatchColl
                lint = lint + 1
                If lint <= gintNumberOfMarketWatch Then
                    If lobjMarketWatch.Type = 1 Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(lobjMarketWatch.Id, lobjMarketWatch.Name))
                    End If
                End If
            Next
            cmbMarketWatch.Sorted = True

            mURL = Constants.MarketwatchConstants.URL_PRE_ADD_ARBITRAGE_MARKET_WATCH
        End If

        ' The task body runs off the UI thread and passes only the watch id and the user's login
        ' id; the other three key and value slots stay Nothing. For a new watch the id passed is
        ' 0.
        Dim PreviousTask As New Task(Of String)(Function()
                                                    Dim lstrKeys(4) As String
                                                    Dim lstrValues(4) As String

                                                    lstrKeys(0) = MarketWatchBean.f_Id
                                                    lstrKeys(1) = MarketWatchBean.f_UsId

                                                    lstrValues(0) = mlngMarketWatchId
                                                    lstrValues(1) = gobjUtilityLoginDetails.UserLoginId

                                                    Return GetDataFromServer(mURL, lstrKeys, lstrValues, False, Nothing, False, "")
                                                End Function)
        ' The continuation runs on the UI thread whether the request completed or failed. A
        ' failed request, or an exception thrown inside the continuation, including the
        ' PRE_ADD_EDIT one, is shown to the user, disables Save and leaves mLoaded False.
        PreviousTask.ContinueWith(Function(pobjPreviouTask)
                                      Try
                                          ' Reading Result of a failed task throws
                                          ' AggregateException, which the Catch below unwraps.
                                          ' Field 0 of record 0 is a status code: any non-zero
                                          ' value aborts the load, with field 1 as the message.
                                          mobjRecordHelper = New RecordHelper(pobjPreviouTask.Result)
                                          If CInt(mobjRecordHelper.getField(0, 0)) <> 0 Then
                                              Throw New Exception("PRE_ADD_EDIT : " & mobjRecordHelper.getField(0, 1))
                                          End If
                                          ' mLoaded is set only after LoadMarketWatch has applied
                                          ' every record, and new watches then get their initial
                                          ' leg views.
                                          LoadMarketWatch()
                                          mLoaded = True
                                          If mlngMarketWatchId = 0 Then txtNoOfLegs_LostFocus(Nothing, Nothing)
                                      Catch ex As Exception
                                          Dim lobjEx As Exception = ex
                                          If TypeOf ex Is AggregateException AndAlso ex.InnerException IsNot Nothing Then lobjEx = ex.InnerException
                                          cmdSave.Enabled = False
                                          Me.AcceptButton = Me.cmdCancel
                                          mLoaded = False
                                          MyMessage.Show(lobjEx.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                                      End Try
                                      Return ""
                                  End Function, Threading.CancellationToken.None, TaskContinuationOptions.None, TaskScheduler.FromCurrentSynchronizationContext)
        ' A task built with New does not run until Start is called.
        PreviousTask.Start()

    End Sub

    ''' <summary>
    ''' Reads mobjRecordHelper through a single record pointer. Each block read here or by a callee
    ''' moves the pointer past itself, so the order of the calls below must follow the order of the
    ''' response. Any error disables Save and is rethrown with a prefix for the continuation to
    ''' show.
    ''' </summary>
    Private Sub LoadMarketWatch()

        Dim lintRecordPointer As Int16

        Try
            lintRecordPointer = 0

            ' Edit layout: record 0 is the status, record 1 the watch parameters, record 2 the
            ' saved-field header with its count in field 2, then the saved field records, then the
            ' field block read by CreateListViews and the formula block read by
            ' FillFormulaColumns. Example: 4 saved fields occupy records 3 to 6 and
            ' CreateListViews starts at record 7.
            If mlngMarketWatchId > 0 Then
                'SAVING PREEDIT MARKET WATCH RECORDS
                If CDbl(mobjRecordHelper.getField(lintRecordPointer, 0)) = 0 Then
                    lintRecordPointer = lintRecordPointer + 1
                    Save_PreEdit_MW_Parms(lintRecordPointer)
                End If
                lintRecordPointer = lintRecordPointer + 1

                'SAVING PREEDIT MARKET WATCH FIELD RECORDS
                If CDbl(mobjRecordHelper.getField(lintRecordPointer, 0)) = 0 Then
                    Dim lintNoOfMarketWatchFields As Int16
                    lintNoOfMarketWatchFields = mobjRecordHelper.getField(lintRecordPointer, 2)
                    lintRecordPointer = lintRecordPointer + 1
                    ' Both saved-field dictionaries are emptied before they are refilled, so a
                    ' second load does not hit duplicate keys left by an earlier one.
                    mobjSelectedMWFParam.Clear()
                    mobjSelectedMWFFormulaParam.Clear()
                    Dim li As Int16
                    For li = 0 To lintNoOfMarketWatchFields - 1
                        Save_PreEdit_MWF_Parms(lintRecordPointer)
                        lintRecordPointer = lintRecordPointer + 1
                    Next
                End If

                'PLACING GROUPS ON SCREEN
                txtMWName.Text = mobjMarketWatchParameter.lstrMWName
                ' These values come from the record stored by Save_PreEdit_MW_Parms. The leg count
                ' is locked while editing.
                txtNoOfLegs.Text = mobjMarketWatchParameter.lstrMWNoOfLegs
                txtNoOfLegs.Enabled = False

                ' CreateListViews fills every leg from the same field block and returns the
                ' pointer just past it, where the formula block header sits.
                lintRecordPointer = CreateListViews(lintRecordPointer)
                lintRecordPointer = FillFormulaColumns(lintRecordPointer)

            Else
                Dim lintUniqueFormulaCount As Int16
                ' In add mode record 0 is the field block header: its field 2 is the field count
                ' N, the fields are records 1 to N, and the formula header is record N+1. Example:
                ' 20 fields put the formula header at record 21.
                lintUniqueFormulaCount = mobjRecordHelper.getField(lintRecordPointer, 2) + 1
                lintRecordPointer = FillFormulaColumns(lintUniqueFormulaCount)
            End If

            ' Removing the handler before adding it keeps a single subscription even when the form
            ' is loaded again.
            RemoveHandler txtMWName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCustom_KeyPress
            AddHandler txtMWName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCustom_KeyPress

        Catch ex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = Me.cmdCancel
            Throw New Exception("LoadMarketWatch : " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the watch parameters from the whole record at the pointer. The pointer is ByRef but
    ''' is not moved here; LoadMarketWatch advances it.
    ''' </summary>
    Sub Save_PreEdit_MW_Parms(ByRef pintRecordPointer As Int16)
        mobjMarketWatchParameter = New MarketWatchParameter(mobjRecordHelper.getRecord(pintRecordPointer))
    End Sub

    ''' <summary>
    ''' Sorts a saved field record into one of two dictionaries: an empty formula text marks a plain
    ''' leg field, keyed "LegId|FieldId"; anything else is a formula, keyed by FMId. A repeated key
    ''' makes Add throw, which aborts the load through LoadMarketWatch.
    ''' </summary>
    Sub Save_PreEdit_MWF_Parms(ByRef pintRecordPointer As Int16)
        Dim lobjMWFParam As New MarketWatchFieldParameter(mobjRecordHelper.getRecord(pintRecordPointer))
        If lobjMWFParam.ForumlaText = "" Then
            mobjSelectedMWFParam.Add(lobjMWFParam.LegId & "|" & lobjMWFParam.FieldId, lobjMWFParam)
        Else
            mobjSelectedMWFFormulaParam.Add(lobjMWFParam.FMId, lobjMWFParam)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwFormulaColumns from a header record whose field 2 is the row count, reads the
    ''' rows that follow and returns the index just past them.
    ''' </summary>
    Function FillFormulaColumns(ByVal pintRecordPointer As Int16) As Int16
        ' The handler is removed and re-added so it is attached once however often the list is
        ' refilled. It is attached before rows are pre-checked, so those checks run
        ' FormulaItemChecked too.
        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf Me.FormulaItemChecked
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf Me.FormulaItemChecked
        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Columns.Add("", 20, HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add("Columns", lvwFormulaColumns.Width, HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add("Id", 10, HorizontalAlignment.Left)
        lvwFormulaColumns.CheckBoxes = True

        Dim lintNoOfFields As Int16
        lintNoOfFields = mobjRecordHelper.getField(pintRecordPointer, 2)
        pintRecordPointer = pintRecordPointer + 1
        ' The count becomes an exclusive end index. Example: a header at record 10 with 3 rows
        ' gives 3 + 11 = 14, so records 11 to 13 are read and 14 is returned.
        lintNoOfFields = lintNoOfFields + pintRecordPointer

        While pintRecordPointer < lintNoOfFields
            lvwFormulaColumns.Items.Add("")
            Dim lstrId As String = mobjRecordHelper.getField(pintRecordPointer, 0)
            Dim lstrLegId As String = mobjRecordHelper.getField(pintRecordPointer, 1)
            Dim lstrDiaplyName As String = mobjRecordHelper.getField(pintRecordPointer, 3)

            ' Field 3 becomes the row text, field 1 the first sub-item and field 0 the second
            ' sub-item, which FormulaItemChecked and setMarketWatchField read as the formula id.
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = lstrDiaplyName
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lstrLegId)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lstrId)

            If mlngMarketWatchId > 0 Then
                ' The dictionary has Integer keys, so the string id is converted for the lookup. A
                ' match pre-checks the row, and FormulaItemChecked then skips it because it is
                ' already saved.
                If mobjSelectedMWFFormulaParam.ContainsKey(lstrId) Then
                    lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Checked = True
                End If
            End If

            pintRecordPointer = pintRecordPointer + 1
        End While

        ' An empty list unchecks chkShowFormulas; a non-empty one checks it and shows the formula
        ' panel.
        If lvwFormulaColumns.Items.Count > 0 Then chkShowFormulas.CheckState = CheckState.Checked : pnlFormula.Visible = True Else chkShowFormulas.CheckState = CheckState.Unchecked

        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Local counterpart of FillFormulaColumns. Each formula from the local store becomes a row
    ''' with its leg count as text, then its name and its id, the layout FormulaItemChecked and
    ''' setMarketWatchField expect. In edit mode, rows whose id is in mobjSelectedMWFFormulaParam
    ''' are pre-checked, so CreateListViewsLocal fills that dictionary first.
    ''' </summary>
    Public Sub FillFormulaColumnsLocal()
        Dim lconFormula As SQLiteConnection = Nothing
        Dim lobjFormulaLocal As New ZALRORO.FormulaLocal(lconFormula, gobjUtilityLoginDetails.UserId)
        Dim FormulaDatas As ArrayList = ZALRORO.FormulaLocal.GetFormulas(lconFormula, gobjUtilityLoginDetails.UserBackOfficeId)
        Dim lobjData As FormulaData

        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf Me.FormulaItemChecked
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf Me.FormulaItemChecked
        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Enabled = True
        lvwFormulaColumns.Columns.Add("", 20, HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add("Columns", lvwFormulaColumns.Width, HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add("Id", 10, HorizontalAlignment.Left)
        lvwFormulaColumns.CheckBoxes = True
        Dim li As Integer
        For li = 0 To FormulaDatas.Count - 1
            lvwFormulaColumns.Items.Add("")
            lobjData = FormulaDatas.Item(li)

            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = lobjData.NoOfLegs
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjData.FormulaName)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjData.Id)

            If mlngMarketWatchId > 0 Then
                If mobjSelectedMWFFormulaParam.ContainsKey(lobjData.Id) Then
                    lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Checked = True
                End If
            End If
        Next
        If lvwFormulaColumns.Items.Count > 0 Then chkShowFormulas.CheckState = CheckState.Checked : pnlFormula.Visible = True Else chkShowFormulas.CheckState = CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' Runs for every check change in lvwFormulaColumns, including pre-checks made while the list
    ''' is filled. A formula needing more legs than txtNoOfLegs is refused. Otherwise a formula
    ''' field on leg 0 is built; it is added to mobjFormulaCollection when checked and not already
    ''' saved, and an unchecked formula is dropped from the saved dictionary.
    ''' </summary>
    Private Sub FormulaItemChecked(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        ' The collection is created on the first change after the form opens, or after
        ' SaveDataLocal has reset the counter. The counter then stays at 1, so every field built
        ' below gets Position 1.
        If mintNoOfTimesMWCreated = 0 Then
            mobjFormulaCollection = New ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
            mintNoOfTimesMWCreated += 1
        End If
        ' SubItems(0) is the row's own text, here the formula's leg count; SubItems(2) must parse
        ' as an integer id.
        Dim lintNoOfLeg As Integer = CInt(lvwFormulaColumns.Items(e.Index).SubItems(0).Text)
        Dim lstrName As String = lvwFormulaColumns.Items(e.Index).SubItems(1).Text
        Dim lintId As Integer = CInt(lvwFormulaColumns.Items(e.Index).SubItems(2).Text)
        ' Example: a 3-leg formula on a 2-leg watch shows the message and reverts the change to
        ' Unchecked.
        If lintNoOfLeg > CDbl(txtNoOfLegs.Text) Then
            MyMessage.Show("Formula " & lstrName & " can only be applied to  " & CStr(lintNoOfLeg) & " Legged MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            e.NewValue = CheckState.Unchecked
        Else
            Dim lobjField As New ZALRORO.LocalMarketWatch.MarketWatchField
            lobjField.LegId = 0 'LegId is always 0 for a formula
            lobjField.MarketWatchType = 0 ' 0 for Normal Marketwatch
            lobjField.Field3 = 80
            lobjField.MarketWatchId = mlngMarketWatchId
            lobjField.Position = mintNoOfTimesMWCreated
            lobjField.Removeable = False
            lobjField.DefaultField = True
            lobjField.DisplayName = lstrName
            lobjField.Name = lstrName
            lobjField.FormulaID = lintId
            ' e.NewValue is the state the row is about to take, because ItemCheck fires before
            ' Checked changes.
            If e.NewValue = CheckState.Checked Then
                lobjField.Selected = True
                If Not mobjSelectedMWFFormulaParam.ContainsKey(lobjField.FormulaID) Then
                    mobjFormulaCollection.Add(lobjField)
                End If
            Else
                ' Unchecking only removes a saved formula from the dictionary, so
                ' setMarketWatchField no longer treats it as saved.
                If mobjSelectedMWFFormulaParam.ContainsKey(lobjField.FormulaID) Then
                    mobjSelectedMWFFormulaParam.Remove(lobjField.FormulaID)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills one server-path leg view from a field block. The header's field 2 gives the count, and
    ''' each following record supplies field 3 as row text, field 2 as first sub-item and field 0 as
    ''' the field id. The leg index is the last character of the view's name, and the method returns
    ''' the pointer just past the block.
    ''' </summary>
    Private Function FillColumns(ByRef pobjListView As ListView, ByVal pintRecordPointer As Int16) As Int16
        pobjListView.Clear()
        pobjListView.Columns.Add("", 20, HorizontalAlignment.Right)
        pobjListView.Columns.Add("Columns", pobjListView.Width, HorizontalAlignment.Left)
        pobjListView.Columns.Add("Id", 10, HorizontalAlignment.Left)
        pobjListView.CheckBoxes = True

        Dim lintNoOfFields As Int16 = mobjRecordHelper.getField(pintRecordPointer, 2)
        pintRecordPointer = pintRecordPointer + 1
        Dim i As Integer = 0

        Dim lstrName As String = pobjListView.Name.Substring(pobjListView.Name.Length - 1)

        Dim li As Integer
        For li = 0 To lintNoOfFields - 1
            Dim lstrFieldId As String = mobjRecordHelper.getField(pintRecordPointer, 0)
            Dim lstrLegId As String = mobjRecordHelper.getField(pintRecordPointer, 2)
            Dim lstrDiaplyName As String = mobjRecordHelper.getField(pintRecordPointer, 3)

            ' Editing: a field already saved for this leg, found by "legIndex|fieldId", is
            ' inserted checked at the top in block order, and the rest are appended unchecked. A
            ' view whose name does not end in a digit gets no rows.
            If mlngMarketWatchId > 0 Then
                If IsNumeric(lstrName) Then
                    If mobjSelectedMWFParam.ContainsKey(lstrName & "|" & lstrFieldId) Then
                        Dim lpobjFieldCol As New ListViewItem
                        lpobjFieldCol.Text = lstrDiaplyName
                        lpobjFieldCol.SubItems.Add(lstrLegId)
                        lpobjFieldCol.SubItems.Add(lstrFieldId)
                        pobjListView.Items.Insert(i, lpobjFieldCol)
                        pobjListView.Items(i).Checked = True
                        i = i + 1
                    Else
                        pobjListView.Items.Add("")
                        pobjListView.Items(pobjListView.Items.Count - 1).Text = lstrDiaplyName
                        pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrLegId)
                        pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrFieldId)
                    End If
                End If
            Else

                ' Adding: a record whose field 4 is "1" is inserted checked at the top and
                ' registered in mobjSelectedMWFParam under "legIndex|fieldId". setMarketWatchField
                ' later reuses that entry, with its default Position of "0", rather than building
                ' a new one.
                If mobjRecordHelper.getField(pintRecordPointer, 4) = "1" Then
                    Dim lpobjFieldCol As New ListViewItem
                    lpobjFieldCol.Text = lstrDiaplyName
                    lpobjFieldCol.SubItems.Add(lstrLegId)
                    lpobjFieldCol.SubItems.Add(lstrFieldId)
                    pobjListView.Items.Insert(i, lpobjFieldCol)
                    pobjListView.Items(i).Checked = True
                    i = i + 1
                    If Not mobjSelectedMWFParam.ContainsKey(lstrName & "|" & lstrFieldId) Then
                        mobjSelectedMWFParam.Add(lstrName & "|" & lstrFieldId, New MarketWatchFieldParameter(lstrFieldId, lstrName, lstrLegId))
                    End If
                Else
                    pobjListView.Items.Add("")
                    pobjListView.Items(pobjListView.Items.Count - 1).Text = lstrDiaplyName
                    pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrLegId)
                    pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrFieldId)
                End If
            End If
            pintRecordPointer = pintRecordPointer + 1
        Next
        ' Sorting runs once, after every row has been added.
        pobjListView.ListViewItemSorter = New ListViewItemComparer(1)
        pobjListView.Sort()

        i = 0

        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Saves on the same path Load chose. After a successful save, both paths refresh the watch
    ''' combos of any open frmMasters and frmMultipleMW, ignoring errors there, raise
    ''' MarketWatchUpdated, offer to open a new watch, and close the form. A failed save keeps the
    ''' form open. Exceptions from either path, such as a non-numeric leg count, are shown as
    ''' messages.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim lblnSave As Boolean
            If gblnMarketWatchLocal OrElse Me.mblnIsTemporaryMarketWatch Then
                lblnSave = SaveDataLocal()
                If lblnSave Then
                    RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                    MyMessage.Show("Market Watch Successfully saved.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    ' mblnAddMode was set by SaveDataLocal, so the offer to open appears only for
                    ' a watch that was just created.
                    If mblnAddMode Then
                        Dim lblnOpenwin As Boolean = MyMessage.Show("Do you want to open this Market Watch", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes
                        If lblnOpenwin Then
                            Dim lobjfrm As New frmListMarketWatch
                            lobjfrm.OpenMarketWatch(mobjMarketWatchController.MarketWatch.Id, mobjMarketWatchController.MarketWatch.Name.Trim, False)
                            lobjfrm = Nothing
                        End If
                        Try
                            Dim llobjFormMasters As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                            Dim llobjFormMultipleMW As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))
                            If Not llobjFormMasters Is Nothing Then
                                llobjFormMasters.FillMarketWatchCombo()
                            End If
                            If Not llobjFormMultipleMW Is Nothing Then
                                llobjFormMultipleMW.FillMarketWatchCombo()
                            End If
                            llobjFormMultipleMW = Nothing
                            llobjFormMasters = Nothing
                        Catch ex As Exception
                        End Try
                    End If
                    Me.Close()
                End If
            Else
                ' Server-path checks run in order and stop at the first failure: the name, a leg
                ' count of at least 1, a template choice when that option is shown and checked,
                ' then the leg names from getLegInfo.
                If txtMWName.Text.Trim.Length = 0 Then
                    MyMessage.Show("Please enter a valid Market Watch Name", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                ElseIf CInt(txtNoOfLegs.Text.Trim) < 1 Then
                    MyMessage.Show("Please enter a valid Leg, It should be more then 0", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                ElseIf (chkreferancemw.Visible AndAlso chkreferancemw.Checked) AndAlso (cmbMarketWatch.SelectedIndex < 0) Then
                    MyMessage.Show("Please Select a Existing Marketwatch for use as aTemplate", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    cmbMarketWatch.Focus()
                    Exit Sub
                Else
                    Dim lstrLegInfo = getLegInfo()
                    If lstrLegInfo.Trim.ToUpper = "ERROR".Trim Then
                        MyMessage.Show("Please specify the names for each leg.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        Exit Sub
                    ElseIf lstrLegInfo.Trim.ToUpper = "CONSTRAINT".Trim Then
                        MyMessage.Show("Please select a Exchange.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        Exit Sub
                    End If
                    ' An edit keeps the parameters loaded from the server and refreshes only the
                    ' name and leg count; a new watch starts from the defaults plus the user id.
                    If mobjMarketWatchParameter Is Nothing Then
                        mobjMarketWatchParameter = New MarketWatchParameter(txtMWName.Text.Trim, txtNoOfLegs.Text.Trim, gobjUtilityLoginDetails.UserId)
                    Else
                        mobjMarketWatchParameter.lstrMWName = txtMWName.Text.Trim
                        mobjMarketWatchParameter.lstrMWNoOfLegs = txtNoOfLegs.Text.Trim
                    End If

                    ' The leg info travels as FIELD4, in the comma and caret format that
                    ' CreateListViews splits when the watch is edited.
                    mobjMarketWatchParameter.lstrMWFIELD4 = lstrLegInfo

                    ' SaveData shows its own success or failure message and, for a new watch, sets
                    ' mlngMarketWatchId and mblnAddMode, so the event and the open offer below use
                    ' the new id.
                    lblnSave = SaveData()
                    If lblnSave Then
                        Try
                            Dim llobjFormMasters As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                            Dim llobjFormMultipleMW As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))
                            If Not llobjFormMasters Is Nothing Then
                                llobjFormMasters.FillMarketWatchCombo()
                            End If
                            If Not llobjFormMultipleMW Is Nothing Then
                                llobjFormMultipleMW.FillMarketWatchCombo()
                            End If
                            llobjFormMultipleMW = Nothing
                            llobjFormMasters = Nothing
                        Catch ex As Exception
                        End Try
                        RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                        If mblnAddMode Then
                            Dim msgg = MyMessage.Show("Do you want to open this Market Watch", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes
                            If msgg Then
                                Dim frm As New frmListMarketWatch
                                frm.OpenMarketWatch(mlngMarketWatchId, mobjMarketWatchParameter.lstrMWName, False)
                                frm = Nothing
                            End If
                        End If
                        Me.Close()
                    End If
                End If
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub
#Region "FIELD Setters"
    ''' <summary>
    ''' Appends the parameter names in the exact order SetMW_ParameterValues appends the values. The
    ''' two lists are sent as parallel arrays, so a name added to one must be added to the other at
    ''' the same place. Editing adds the id and three sort names, giving 16 names instead of 12.
    ''' </summary>
    Private Sub SetMW_ParameterName(ByRef pstrArrMWParameterNames As ArrayList)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_UsId)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Name)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_SegmentId)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Format)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_NoOfLegs)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Type)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Admin)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Field1)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Field2)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Field3)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_Field4)
        pstrArrMWParameterNames.Add(MarketWatchBean.f_RowState)
        If mlngMarketWatchId > 0 Then
            pstrArrMWParameterNames.Add(MarketWatchBean.f_Id)
            pstrArrMWParameterNames.Add(MarketWatchBean.f_SortType)
            pstrArrMWParameterNames.Add(MarketWatchBean.f_SortOrder)
            pstrArrMWParameterNames.Add(MarketWatchBean.f_SortFrequency)
        End If

    End Sub

    ''' <summary>
    ''' Values in the same order as SetMW_ParameterName; the edit-only values are added under the
    ''' same test on mlngMarketWatchId.
    ''' </summary>
    Private Sub SetMW_ParameterValues(ByRef pstrArrMWParameterValues As ArrayList)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWUSID)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWName)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSegmentId)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFormat)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWNoOfLegs)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWType)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWAdmin)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD1)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD2)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD3)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD4)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWROWSTATE)
        If mlngMarketWatchId > 0 Then
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWID)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortType)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortOrder)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortFrequency)
        End If
    End Sub

    ''' <summary>
    ''' Writes one block of names per field, each name suffixed with the field's index: 9 names per
    ''' field when adding and 12 when editing. Example: 3 fields in edit mode give 36 names, from
    ''' f_FieldId &amp; "0" to f_Id &amp; "2".
    ''' </summary>
    Private Sub SetMWField_ParameterNames(ByRef pstrArrMWFieldParameterNames As ArrayList, ByVal pintNoOfTimes As Int16)
        Dim i As Int16
        For i = 0 To pintNoOfTimes - 1
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_FieldId & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_LegId & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_FMId & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_Position & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_Field1 & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_Field2 & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_Field3 & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_Field4 & i.ToString)
            pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_RowState & i.ToString)

            If mlngMarketWatchId > 0 Then
                pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_SortOrder & i.ToString)
                pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_SortSequence & i.ToString)
                pstrArrMWFieldParameterNames.Add(MarketWatchFieldBean.f_Id & i.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each entry that is not Nothing adds 9 values, or 12 when editing, in the order
    ''' SetMWField_ParameterNames writes the names for the same index.
    ''' </summary>
    Private Sub SetMWField_ParameterValues(ByRef pstrArrMWFieldParameterValues As ArrayList, ByRef pobjMarketWatchFieldParameter() As MarketWatchFieldParameter)
        Dim i As Int16
        For i = 0 To pobjMarketWatchFieldParameter.Length - 1
            If Not pobjMarketWatchFieldParameter(i) Is Nothing Then
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).FieldId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).LegId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).FMId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).Position)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).FIELD1)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).FIELD2)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).FIELD3)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).FIELD4)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).ROWSTATE)
                If mlngMarketWatchId > 0 Then
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).SortOrder)
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).SortSequence)
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(i).ID)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns the checked rows of the formula list and of every leg view into field parameters. A
    ''' row already saved reuses its stored entry and Position, and a new row gets a fresh entry.
    ''' Formula rows are scanned first, then the leg views in leg order, so new entries are numbered
    ''' in that order. The result has one entry per checked row, the same count getNoOfFildsToSend
    ''' reports.
    ''' </summary>
    Private Function setMarketWatchField() As MarketWatchFieldParameter()
        Dim lintCount, lintArraySize As Int16
        Dim llegCols As ListView
        Dim lintLegId As Int16
        Dim lobjList As New List(Of MarketWatchFieldParameter)
        Dim lobjListAll As New List(Of MarketWatchFieldParameter)
        Dim lintposition As Integer
        Dim i As Integer
        For i = 0 To lvwFormulaColumns.Items.Count - 1
            If lvwFormulaColumns.Items(i).Checked Then
                Dim lstrFmId As String = lvwFormulaColumns.Items(i).SubItems(2).Text
                Dim lstrname As String = lvwFormulaColumns.Items(i).SubItems(1).Text
                Dim llegId As Integer = CInt(lvwFormulaColumns.Items(i).SubItems(0).Text)
                ' Formula ids are looked up as integers. A new formula entry is built with a
                ' Nothing leg, which makes its constructor store the id as FMId with leg 0.
                If Not mobjSelectedMWFFormulaParam.ContainsKey(CInt(lstrFmId)) Then
                    lobjList.Add(New MarketWatchFieldParameter(lstrFmId, Nothing, lstrname))
                Else
                    lobjListAll.Add(mobjSelectedMWFFormulaParam.Item(CInt(lstrFmId)))
                End If
            End If
        Next
        For lintLegId = 0 To mListviewList.Count - 1
            llegCols = mListviewList.Item(lintLegId)
            For i = 0 To llegCols.Items.Count - 1
                If llegCols.Items(i).Checked Then
                    Dim lstrFieldId As String = llegCols.Items(i).SubItems(2).Text
                    Dim lstrname As String = llegCols.Items(i).SubItems(1).Text
                    ' Leg fields are keyed by the leg's index in mListviewList, the same
                    ' "legIndex|fieldId" form that FillColumns and Save_PreEdit_MWF_Parms use.
                    If Not mobjSelectedMWFParam.ContainsKey(lintLegId.ToString & "|" & lstrFieldId) Then
                        lobjList.Add(New MarketWatchFieldParameter(lstrFieldId, CStr(lintLegId), lstrname))
                    Else
                        lobjListAll.Add(mobjSelectedMWFParam(lintLegId.ToString & "|" & lstrFieldId))
                    End If
                End If
            Next
        Next
        ' The highest Position among the saved columns is the base for the new ones.
        lobjListAll.Reverse()

        ' With no checked saved column the base is 0. Worked example: a base Position of "5" with
        ' two new columns gives them 6 and 7.
        lintposition = 0
        For Each lobjSaved As MarketWatchFieldParameter In lobjListAll
            If CInt(lobjSaved.Position) > lintposition Then lintposition = CInt(lobjSaved.Position)
        Next
        lintArraySize = lobjList.Count

        ' New entries take consecutive Positions above the base, in scan order.
        For lintCount = 0 To lintArraySize - 1
            lobjList(lintCount).Position = CInt(lintposition + lintCount + 1)
        Next
        ' Saved entries come first in the result, followed by the new ones.
        lobjListAll.AddRange(lobjList)
        For lintCount = 0 To lobjListAll.Count - 1
            lobjListAll(lintCount).Position = lobjListAll(lintCount).Position
        Next

        Return lobjListAll.ToArray()
    End Function

    ''' <summary>
    ''' Builds the FIELD4 string for the server path: each leg becomes "name^exchangeId^marketId",
    ''' with commas between legs, and the ids come from gobjUtilityEMS for that leg's combos.
    ''' Example with legs X and Y: "X^e0^m0,Y^e1^m1". An empty name returns "ERROR" unless there is
    ''' only one leg, and a name of "NULL" in any letter case is sent as empty.
    ''' </summary>
    Private Function getLegInfo() As String
        Dim lintCount As Int16
        Dim lstrLegInfo As String = Nothing
        Dim lstrLegName As String = ""
        Dim lstrExchangeId As String = ""
        Dim lstrMarketId As String = ""
        For lintCount = 0 To mListviewList.Count - 1
            If lintCount <> 0 Then
                lstrLegInfo = lstrLegInfo & ","
            End If
            lstrLegName = CType(mTxtNameList.Item(lintCount), TextBox).Text
            lstrExchangeId = gobjUtilityEMS.GetExchangeId(mCboExchangeList.Item(lintCount))
            lstrMarketId = gobjUtilityEMS.GetMarketId(mCboMarketList.Item(lintCount))
            If lstrLegName = "" Then
                If mTxtNameList.Count <> 1 Then
                    Return "ERROR"
                End If
            ElseIf lstrLegName.Trim.ToUpper = "NULL" Then
                lstrLegName = ""
            End If
            lstrLegInfo = lstrLegInfo & lstrLegName
            lstrLegInfo = lstrLegInfo & "^" & lstrExchangeId
            lstrLegInfo = lstrLegInfo & "^" & lstrMarketId
        Next
        Return lstrLegInfo
    End Function

    ''' <summary>
    ''' Adds up the checked rows of every leg view plus the formula list. A leg with nothing checked
    ''' throws, naming the leg by its 0-based index, so the first leg is reported as "leg number 0";
    ''' cmdSave_Click shows that message.
    ''' </summary>
    Private Function getNoOfFildsToSend() As Short
        Dim lintCount As Int16
        Dim lintNoOfFieldsToSent As Short
        Dim lpobjListView As ListView

        For lintCount = 0 To mListviewList.Count - 1
            lpobjListView = mListviewList.Item(lintCount)
            If lpobjListView.CheckedItems.Count = 0 Then
                Throw New Exception("Please select fields in leg number " & lintCount)
            Else
                lintNoOfFieldsToSent = lintNoOfFieldsToSent + lpobjListView.CheckedItems.Count
            End If
        Next
        lintNoOfFieldsToSent = lintNoOfFieldsToSent + lvwFormulaColumns.CheckedItems.Count
        Return lintNoOfFieldsToSent
    End Function

    ''' <summary>
    ''' Builds the save request as two parallel arrays: the watch parameters, the field count, the
    ''' indexed field blocks, then two empty pairs. A new watch copied from a template also sends
    ''' ExistingFormattedMwId and two more empty pairs. On a zero status the global watch list is
    ''' updated and True is returned; otherwise the server's message is shown and False is returned.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim lstrMWParameterNames As New ArrayList()
        Dim lstrMWParameterValues As New ArrayList()
        Dim lobjActualData As RecordHelper
        Dim lintNoOfFieldsToSave As Short
        Dim lstrMwFieldParmeters() As MarketWatchFieldParameter
        Dim strServerData As String
        Dim lstrURL As String
        Dim lblnMWExists As Boolean
        Dim lobjMW As ZALRORO.LocalMarketWatch.MarketWatch

        SetMW_ParameterName(lstrMWParameterNames)
        SetMW_ParameterValues(lstrMWParameterValues)
        lintNoOfFieldsToSave = getNoOfFildsToSend()
        ' getNoOfFildsToSend counts the same checked rows that setMarketWatchField turns into
        ' entries, so this count equals the number of indexed field blocks sent.
        lstrMWParameterNames.Add(Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS)
        lstrMWParameterValues.Add(lintNoOfFieldsToSave.ToString)

        lstrMwFieldParmeters = setMarketWatchField()
        SetMWField_ParameterNames(lstrMWParameterNames, lstrMwFieldParmeters.Length)
        SetMWField_ParameterValues(lstrMWParameterValues, lstrMwFieldParmeters)

        lstrMWParameterNames.Add("")
        lstrMWParameterValues.Add("")

        lstrMWParameterNames.Add("")
        lstrMWParameterValues.Add("")

        If mlngMarketWatchId > 0 Then
            lstrURL = Constants.MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH
        Else
            If chkreferancemw.Visible AndAlso chkreferancemw.Checked Then
                lstrMWParameterNames.Add("ExistingFormattedMwId")
                lstrMWParameterValues.Add(CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId.ToString)

                lstrMWParameterNames.Add("")
                lstrMWParameterValues.Add("")

                lstrMWParameterNames.Add("")
                lstrMWParameterValues.Add("")

            End If

            lstrURL = Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH
            ' Marks add mode so cmdSave_Click offers to open the new watch.
            mblnAddMode = True
        End If

        Dim lstrParameters() As String = lstrMWParameterNames.ToArray(GetType(String))
        Dim lstrValues() As String = lstrMWParameterValues.ToArray(GetType(String))

        strServerData = GetDataFromServer(lstrURL, lstrParameters, lstrValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(strServerData)
        lobjActualData = New RecordHelper(strServerData)

        ' Record 1 of a successful response carries the watch id in field 0 and its name in field
        ' 2. A watch already in gobjMarketWatchColl only gets its name updated; otherwise it is
        ' added as Type 1, its id becomes this form's id, and the watch count goes up by one.
        If lobjActualData.getField(0, 0) = 0 Then

            lblnMWExists = False
            For Each lobjMW In gobjMarketWatchColl
                If lobjMW.Id = lobjActualData.getField(1, 0) Then
                    lblnMWExists = True
                    lobjMW.Name = lobjActualData.getField(1, 2)
                    Exit For
                End If
            Next
            If Not lblnMWExists Then
                lobjMW = New ZALRORO.LocalMarketWatch.MarketWatch
                lobjMW.Id = lobjActualData.getField(1, 0)
                lobjMW.Name = lobjActualData.getField(1, 2)
                lobjMW.Type = 1
                gobjMarketWatchColl.Add(lobjMW)
                mlngMarketWatchId = lobjActualData.getField(1, 0)
                gintNumberOfMarketWatch = gintNumberOfMarketWatch + 1
            End If

            MyMessage.Show("Market watch is successfully saved", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return True
        Else
            ' Field 1 of record 0 holds the failure message.
            MyMessage.Show(lobjActualData.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        End If

    End Function
#End Region
    ''' <summary>
    ''' Brings the number of server-path leg columns to the value of txtNoOfLegs. An equal count
    ''' returns 0 and changes nothing; a smaller count removes the controls of legs at or above it;
    ''' a larger count adds leg controls after the last one. Each new leg is filled by FillColumns
    ''' from the same block at pintRecordPointer, and the pointer after that block is returned, or 0
    ''' when no leg was added or an error was shown.
    ''' </summary>
    Public Function CreateListViews(ByVal pintRecordPointer As Int16) As Int16
        Dim lintLeft As Int16
        Dim lintLastRecordPointer As Int16
        Try
            Dim lintTotalCount As Int16 = CInt(txtNoOfLegs.Text)
            If mListviewList.Count = lintTotalCount Then

                Return 0
            ElseIf mListviewList.Count > lintTotalCount Then
                Dim lobjControl As Object
                Dim lobjcolArr As New ArrayList
                Dim lstrctrName As String

                ' Controls are matched by the last character of their names, the leg index given
                ' in the loop below, collected first and removed in a second pass. Example: going
                ' from 3 legs to 2 removes every control whose name ends in "2". The combos and
                ' text boxes of kept legs are cleared and enabled again.
                For Each lobjControl In plnListView.Controls
                    If Not lobjControl Is Nothing Then
                        If lobjControl.GetType Is GetType(GUI.cmpCheckbox) OrElse lobjControl.GetType Is GetType(GUI.cmpTextbox) OrElse lobjControl.GetType Is GetType(GUI.cmpCombobox) OrElse lobjControl.GetType() Is GetType(GUI.cmpLabel) OrElse lobjControl.GetType Is GetType(ListView) Then
                            lstrctrName = lobjControl.Name.ToString.Trim.Substring(lobjControl.Name.ToString.Length - 1)
                            If IsNumeric(lstrctrName) Then
                                If CInt(lstrctrName) >= lintTotalCount Then
                                    lobjcolArr.Add(lobjControl)
                                ElseIf lobjControl.GetType Is GetType(GUI.cmpCombobox) OrElse lobjControl.GetType Is GetType(GUI.cmpTextbox) Then
                                    CType(lobjControl, Control).Text = ""
                                    CType(lobjControl, Control).Enabled = True
                                End If
                            End If
                        End If
                    End If
                Next

                Dim llist As Int16
                For llist = 0 To lobjcolArr.Count - 1
                    Dim lobjValue As Object = lobjcolArr.Item(llist)
                    If lobjValue.GetType Is GetType(ListView) Then
                        mListviewList.Remove(lobjValue)
                    ElseIf lobjValue.GetType Is GetType(GUI.cmpCombobox) Then
                        Try
                            mCboExchangeList.Remove(lobjValue)
                        Catch
                        End Try
                        Try
                            mCboMarketList.Remove(lobjValue)
                        Catch
                        End Try
                    ElseIf lobjValue.GetType Is GetType(GUI.cmpTextbox) Then
                        mTxtNameList.Remove(lobjValue)
                    End If
                    plnListView.Controls.Remove(lobjValue)
                Next

            Else
                Dim objListView As ListView
                If mListviewList.Count = 0 Then
                    ' The first leg is placed from the formula panel's left edge, and later legs
                    ' from the right edge of the last leg view; each new view then sits 8 pixels
                    ' further right.
                    lintLeft = pnlFormula.Left
                Else
                    objListView = mListviewList(mListviewList.Count - 1)
                    lintLeft = objListView.Left + objListView.Width
                End If
            End If

            If mListviewList.Count < lintTotalCount Then
                Dim arrNamestemp() As String = Nothing
                ' In edit mode the saved FIELD4 gives each leg its name, exchange and market: legs
                ' are split on commas, and each leg on carets into name, exchange id and market
                ' id. A leg with no saved entry keeps empty controls.
                If Not mobjMarketWatchParameter Is Nothing Then
                    arrNamestemp = mobjMarketWatchParameter.lstrMWFIELD4.Split(",")
                End If
                Dim arrNames() As String = Nothing
                Dim lintCount As Integer
                For lintCount = mListviewList.Count To lintTotalCount - 1
                    If Not arrNamestemp Is Nothing AndAlso Not (arrNamestemp.Length - 1 < lintCount) Then
                        arrNames = arrNamestemp(lintCount).Split("^")
                    End If
                    Dim lstr As ListView = New ListView
                    Dim cmpChkMarkUnMarkAll As New GUI.cmpCheckbox, cmplblcmbMarket As New GUI.cmpLabel, cmplblcmbExchange As New GUI.cmpLabel, lbllblLegNo As New GUI.cmpLabel, txtLegName As New GUI.cmpTextbox, cmbMarket As New GUI.cmpCombobox, cmbExchange As New GUI.cmpCombobox

                    'copy proporties for lvwFormulaColumns
                    lstr.Anchor = lvwFormulaColumns.Anchor
                    lstr.CheckBoxes = lvwFormulaColumns.CheckBoxes
                    lstr.FullRowSelect = lvwFormulaColumns.FullRowSelect
                    lstr.HeaderStyle = lvwFormulaColumns.HeaderStyle
                    lstr.HideSelection = lvwFormulaColumns.HideSelection
                    lstr.MultiSelect = lvwFormulaColumns.MultiSelect
                    ' The leg index ends every control name. CreateListViews, FillColumns,
                    ' chkMarkUnmarkAll_CheckedChanged, GetListViewControl,
                    ' EnableDisableFirstLegExchangeMaster and chkArbitrageMW_CheckedChanged find
                    ' the controls by it.
                    lstr.Name = "lvwColumns" & lintCount.ToString
                    lstr.Size = lvwFormulaColumns.Size
                    lstr.View = lvwFormulaColumns.View
                    lstr.Location = lvwFormulaColumns.Location
                    lstr.Top = lvwFormulaColumns.Top - 4
                    lstr.Left = lintLeft + 8

                    'copy properties for chkMarkUnmarkAll
                    With cmpChkMarkUnMarkAll
                        ' Each leg gets its own mark-all box, named after chkMarkUnmarkAll plus
                        ' the leg index, which starts Indeterminate.
                        .CheckState = CheckState.Indeterminate : .Name = chkMarkUnmarkAll.Name & lintCount.ToString : .Text = chkMarkUnmarkAll.Text : .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location : .Top = chkMarkUnmarkAll.Top - 4 : .Left = lstr.Left
                    End With

                    'copy properties for lblName
                    With lbllblLegNo
                        .Name = "lblName" & lintCount.ToString
                        .Text = "LegName"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location
                        .Left = cmpChkMarkUnMarkAll.Left + cmpChkMarkUnMarkAll.Width - 2
                        .Top = cmpChkMarkUnMarkAll.Top + 2
                    End With

                    'copy properties for txtName
                    With txtLegName
                        .Name = "ltxtName" & lintCount.ToString
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location
                        .Left = lstr.Left + lstr.Width - .Width + 2
                        .Top = cmpChkMarkUnMarkAll.Top
                        If Not arrNamestemp Is Nothing AndAlso Not (arrNamestemp.Length - 1 < lintCount) Then
                            ' A saved name of "NULL" in any letter case is shown as empty, the
                            ' reverse of what getLegInfo does.
                            If arrNames(0).Trim.ToUpper = "NULL" Then
                                .Text = ""
                            Else
                                .Text = arrNames(0)
                            End If
                        End If

                    End With

                    'copy properties for cbo market
                    With cmbMarket
                        .Name = "cboMarket" & lintCount.ToString
                        .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location
                        .Left = lstr.Left + lstr.Width - .Width
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height
                        ' Exchange and market cannot be changed on an existing watch.
                        If mlngMarketWatchId > 0 Then .Enabled = False
                        gobjUtilityEMS.FillMarketCombo(cmbMarket, True)
                        ' The market id is the third caret part and the exchange id the second,
                        ' the order in which getLegInfo writes them.
                        If Not arrNamestemp Is Nothing AndAlso Not (arrNamestemp.Length - 1 < lintCount) AndAlso arrNames.Length > 2 Then
                            .Text = gobjUtilityEMS.GetMarketString(arrNames(2))
                        End If

                    End With

                    'copy properties for cbo exchange
                    With cmbExchange
                        .Name = "cboExchange" & lintCount.ToString
                        .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location
                        .Left = lstr.Left
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height
                        If mlngMarketWatchId > 0 Then .Enabled = False

                        gobjUtilityEMS.FillExchangeCombo(cmbExchange, True)
                        If Not arrNamestemp Is Nothing AndAlso Not (arrNamestemp.Length - 1 < lintCount) AndAlso arrNamestemp.Length > 1 Then
                            .Text = gobjUtilityEMS.GetExchangeString(arrNames(1))
                        End If

                    End With

                    'copy properties for lblExchangeId
                    With cmplblcmbExchange
                        .Name = "lblExchange" & lintCount.ToString
                        .Text = "Exchange"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location
                        .Left = lstr.Left
                        .Top = -3
                    End With

                    'copy properties for lblMarketId
                    With cmplblcmbMarket
                        .Name = "lblMarket" & lintCount.ToString
                        .Text = "Market"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size : .Location = chkMarkUnmarkAll.Location
                        .Left = lstr.Left + lstr.Width - .Width
                        .Top = -3
                    End With

                    lintLeft = lstr.Left + lstr.Width

                    plnListView.Controls.Add(cmplblcmbExchange)
                    plnListView.Controls.Add(cmplblcmbMarket)
                    plnListView.Controls.Add(cmbExchange)
                    plnListView.Controls.Add(cmbMarket)
                    plnListView.Controls.Add(lbllblLegNo)
                    plnListView.Controls.Add(txtLegName)
                    plnListView.Controls.Add(cmpChkMarkUnMarkAll)
                    plnListView.Controls.Add(lstr)
                    ' FillColumns runs after the view is on the panel and before its handlers are
                    ' attached, so the initial checks do not reach lvwColumns_ItemCheck.
                    lintLastRecordPointer = FillColumns(lstr, pintRecordPointer)

                    AddHandler cmpChkMarkUnMarkAll.CheckedChanged, AddressOf chkMarkUnmarkAll_CheckedChanged
                    AddHandler lstr.ItemCheck, AddressOf lvwColumns_ItemCheck
                    plnListView.Refresh()
                    ' The four leg lists are appended together, which keeps index n on leg n.
                    mListviewList.Add(lstr)
                    mCboExchangeList.Add(cmbExchange)
                    mCboMarketList.Add(cmbMarket)
                    mTxtNameList.Add(txtLegName)
                Next
            End If

            Return lintLastRecordPointer

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return 0
        End Try
    End Function

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        HandleUpDownArrow(Me.btnUp, e)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        HandleUpDownArrow(Me.btnDown, e)
    End Sub

    ''' <summary>
    ''' Picks the list to reorder from the first digit in the button's upper-cased name; a name with
    ''' no digit selects lvwFormulaColumns. IndexOfAny treats "UP" and "DOWN" as sets of characters:
    ''' "BTNUP" has U at index 3 and moves the row up, while "BTNDOWN" has neither U nor P and falls
    ''' through to the DOWN test.
    ''' </summary>
    Private Sub HandleUpDownArrow(ByVal sender As Object, ByVal e As EventArgs)
        Dim objListView As ListView
        Dim lstrLegNo As String
        Dim arrchk As Char() = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim lsrt1 As String = CType(sender, Button).Name.Trim.ToUpper
        If lsrt1.IndexOfAny(arrchk) >= 0 Then lstrLegNo = lsrt1.Substring(lsrt1.IndexOfAny(arrchk), 1) Else lstrLegNo = ""
        If Not IsNumeric(lstrLegNo) Then objListView = lvwFormulaColumns
        If IsNumeric(lstrLegNo) Then objListView = GetListViewControl(lstrLegNo)

        If Not objListView Is Nothing Then
            If lsrt1.IndexOfAny("UP") > 0 Then
                SwapSelection(objListView, True)
            ElseIf lsrt1.IndexOfAny("DOWN") > 0 Then
                SwapSelection(objListView, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the first panel control of exact type ListView whose name contains the given digit
    ''' after its first character; for example, "lvwColumns3" matches "3".
    ''' </summary>
    Private Function GetListViewControl(ByVal pstrIndex As String) As ListView
        Dim lstrCtrlName As String
        Dim lobjControl As Control
        For Each lobjControl In plnListView.Controls
            If lobjControl.GetType.Name.ToUpper = "LISTVIEW" Then
                lstrCtrlName = CType(lobjControl, ListView).Name
                If lstrCtrlName.IndexOfAny(pstrIndex) > 0 Then
                    Return lobjControl
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Moves only the first selected row one place by removing and reinserting it, then reselects
    ''' and focuses it so repeated clicks keep moving the same row. A row already at the top or
    ''' bottom stays where it is, and nothing happens when no row is selected.
    ''' </summary>
    Private Sub SwapSelection(ByRef pobjListView As ListView, ByVal pblnUp As Boolean)
        If Not (pobjListView Is Nothing OrElse pobjListView.SelectedItems.Count <= 0) Then
            Dim lobjListViewItem As ListViewItem = pobjListView.SelectedItems(0)
            Dim lintIndex As Integer = lobjListViewItem.Index

            'To check which button has been clicked
            If pblnUp Then
                If lintIndex > 0 Then
                    pobjListView.Items.Remove(lobjListViewItem)
                    pobjListView.Items.Insert(lintIndex - 1, lobjListViewItem)
                    pobjListView.Items(lintIndex - 1).Selected = True
                    pobjListView.Items(lintIndex - 1).Focused = True
                End If
            Else
                If lintIndex < pobjListView.Items.Count - 1 Then
                    pobjListView.Items.Remove(lobjListViewItem)
                    pobjListView.Items.Insert(lintIndex + 1, lobjListViewItem)
                    pobjListView.Items(lintIndex + 1).Selected = True
                    pobjListView.Items(lintIndex + 1).Focused = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

#Region "Local Methods"
    'Load Market watch local
    Private Sub LoadMarketWatchLocal()
        ' Local path: the controller is built for this id, and the name, leg count and lists are
        ' taken from its MarketWatch and field lists.
        mobjMarketWatchController = New ZALRORO.LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, mlngMarketWatchId)

        If mlngMarketWatchId > 0 Then
            txtNoOfLegs.Text = mobjMarketWatchController.MarketWatch.NoOfLegs
            txtMWName.Text = mobjMarketWatchController.MarketWatch.Name
            ' SetField4 must follow CreateListViewsLocal, because it finds each leg's control by
            ' the name "MWLegInfoControl" plus the leg index given there.
            CreateListViewsLocal(mobjMarketWatchController.MarketWatch.NoOfLegs)
            SetField4()
            txtNoOfLegs.Enabled = False
        Else
            ' A new watch gets only the formula list here; Load then builds the leg views through
            ' txtNoOfLegs_LostFocus.
            FillFormulaColumnsLocal()
        End If
    End Sub

    'Fill column
    Private Sub FillColumnsLocal(ByRef pobjListView As ListView, ByVal pintLegId As Integer)
        ' Lists the controller's fields for one leg: selected fields are inserted at the top in
        ' order and the rest are appended. Each row is a ScreenFieldListView that holds its
        ' MarketWatchField.
        pobjListView.Clear()
        pobjListView.Items.Clear()
        pobjListView.Columns.Add("", 20, HorizontalAlignment.Right)
        pobjListView.Columns.Add("Columns", pobjListView.Width, HorizontalAlignment.Left)
        pobjListView.Columns.Add("Id", 10, HorizontalAlignment.Left)
        pobjListView.CheckBoxes = True
        Dim lintCounter As Integer = 0
        Dim lobjRecord As ZALRORO.LocalMarketWatch.MarketWatchField
        For Each lobjRecord In mobjMarketWatchController.MarketWatchFields
            If lobjRecord.ExchangeId = 0 Then ' = 0: To show only symbol fields
                If lobjRecord.LegId = pintLegId Then
                    If lobjRecord.Selected Then
                        pobjListView.Items.Insert(lintCounter, New ScreenFieldListView(lobjRecord, mlngMarketWatchId))
                        lintCounter = lintCounter + 1
                    Else
                        pobjListView.Items.Add(New ScreenFieldListView(lobjRecord, mlngMarketWatchId))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces every control on the panel with one MarketWatchLegInfo per leg, docked left. In
    ''' edit mode the saved formulas are loaded into mobjSelectedMWFFormulaParam first, so
    ''' FillFormulaColumnsLocal pre-checks them and FormulaItemChecked skips them.
    ''' </summary>
    Private Sub CreateListViewsLocal(ByVal pintNumberOfLegs As Integer)
        Dim lobjRecord As ZALRORO.LocalMarketWatch.MarketWatchField
        Dim lintCounter As Integer
        plnListView.Controls.Clear()

        If mlngMarketWatchId > 0 Then
            mobjSelectedMWFFormulaParam.Clear()

            For lintCounter = 0 To mobjMarketWatchController.MarketWatchSelectedFields.Count - 1
                lobjRecord = mobjMarketWatchController.MarketWatchSelectedFields.Item(lintCounter)
                ' A FormulaID of 0 marks a plain field, so only formula fields enter the
                ' dictionary.
                If Not lobjRecord.FormulaID = 0 Then
                    mobjSelectedMWFFormulaParam.Add(lobjRecord.FormulaID, New MarketWatchFieldParameter(lobjRecord))
                End If
            Next
        End If
        FillFormulaColumnsLocal()
        For lintCounter = 0 To pintNumberOfLegs - 1
            Dim lobjControl As New MarketWatchLegInfo
            If lintCounter = 0 AndAlso lobjControl.Visible Then
                lobjControl.Left = lobjControl.Width + 8
            End If
            lobjControl.Name = "MWLegInfoControl" & lintCounter
            lobjControl.Dock = DockStyle.Left
            gobjUtilityEMS.FillExchangeCombo(lobjControl.cboExchange, True)

            gobjUtilityEMS.FillMarketCombo(lobjControl.cboMarket, True)
            ' As on the server path, exchange and market are locked for an existing watch.
            If mlngMarketWatchId > 0 Then
                lobjControl.cboExchange.Enabled = False : lobjControl.cboMarket.Enabled = False
            End If
            FillColumnsLocal(lobjControl.lvwFields, lintCounter)
            ' Attached after FillColumnsLocal, so the initial checks do not run ItemCheckLocal.
            AddHandler lobjControl.lvwFields.ItemCheck, AddressOf Me.ItemCheckLocal

            plnListView.Controls.Add(lobjControl)
        Next
    End Sub

    'ItemCheckLocal
    Private Sub ItemCheckLocal(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' Keeps non-removable fields checked and copies the new state into the field's Selected
        ' flag, the flag FillColumnsLocal orders rows by. CBool of a CheckState is False only for
        ' Unchecked, so Indeterminate counts as selected. A sender whose type is not exactly
        ' ListView is ignored.
        Dim lobjLvwColumns As ListViewItem
        If Not sender Is Nothing AndAlso sender.GetType Is GetType(ListView) Then
            lobjLvwColumns = CType(sender, ListView).Items(e.Index)
            If CType(lobjLvwColumns, ScreenFieldListView).MarketWatchField.Removeable = False Then
                e.NewValue = CheckState.Checked
            End If
            CType(lobjLvwColumns, ScreenFieldListView).MarketWatchField.Selected = CBool(e.NewValue)
        End If
    End Sub

    ''' <summary>
    ''' Local save: checks the name, its uniqueness for a new watch and the leg names, then adds or
    ''' edits the watch through the controller. On success it resets the formula counter and empties
    ''' the formula collection and the saved-formula dictionary so the next round starts fresh;
    ''' every failure shows its message and returns False.
    ''' </summary>
    Private Function SaveDataLocal() As Boolean
        If Not mobjMarketWatchController Is Nothing Then
            Dim lstrMWname As String
            Dim lobjMarketwatch As ZALRORO.LocalMarketWatch.MarketWatch
            If txtMWName.Text.Trim.Length = 0 Then
                MyMessage.Show("Please enter a valid Marketwatch Name", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return False
            Else
                If mlngMarketWatchId <= 0 Then
                    mblnAddMode = True
                Else
                    mblnAddMode = False
                End If

                ' Uniqueness is checked only for a new watch, ignoring letter case but not
                ' surrounding spaces: "Spread" matches an existing "SPREAD".
                If mlngMarketWatchId <= 0 Then
                    For Each lobjMarketwatch In gobjMarketWatchColl
                        If lobjMarketwatch.Name.ToUpper = txtMWName.Text.ToUpper Then
                            MyMessage.Show("Name already exists : Please change the Marketwatch Name", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                            Return False
                        End If
                    Next

                End If

                lstrMWname = GetField4()
                If lstrMWname.Trim.ToUpper = "ERROR".Trim Then
                    MyMessage.Show("Please Specify the Name Of Each Leg.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Return False
                ElseIf lstrMWname.Trim.ToUpper = "CONSTRAINT".Trim Then
                    MyMessage.Show("Please Select A Exchange.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Return False
                Else
                    If mlngMarketWatchId <= 0 Then
                        ' The count must stay below the maximum: with a maximum of 10 and 10
                        ' watches already, the add is refused.
                        If gintNumberOfMarketWatch < gintMaxNoOfMWsCreatable Then

                            mobjMarketWatchController.MarketWatch.Id = 0
                            mobjMarketWatchController.MarketWatch.Name = Me.txtMWName.Text.Trim
                            mobjMarketWatchController.MarketWatch.NoOfLegs = CInt(txtNoOfLegs.Text)
                            mobjMarketWatchController.MarketWatch.Type = 1
                            mobjMarketWatchController.MarketWatch.UserId = gobjUtilityLoginDetails.UserId
                            mobjMarketWatchController.MarketWatch.Field4 = lstrMWname
                            ' mobjFormulaCollection carries the formulas checked since the leg
                            ' views were last rebuilt.
                            mobjMarketWatchController.MarketWatchSelectedFormulas = mobjFormulaCollection
                            If mobjMarketWatchController.AddMarketWatch() Then
                                ' The controller's MarketWatch is added to the global list, and
                                ' the global count goes up by one.
                                gobjMarketWatchColl.Add(mobjMarketWatchController.MarketWatch)
                                gintNumberOfMarketWatch = gintNumberOfMarketWatch + 1
                            Else
                                MyMessage.Show("Market Watch could not be saved.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                                Return False
                            End If
                        Else
                            MyMessage.Show("Number of Market Watches exceed the Max Limit of " & gintMaxNoOfMWsCreatable, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                            Return False
                        End If
                    Else
                        lobjMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatch
                        mobjMarketWatchController.MarketWatch.Name = Me.txtMWName.Text.Trim
                        mobjMarketWatchController.MarketWatch.Field4 = lstrMWname
                        mobjMarketWatchController.MarketWatchSelectedFormulas = mobjFormulaCollection

                        If Not mobjMarketWatchController.EditMarketWatch() Then
                            MyMessage.Show("Market Watch could not be saved.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                            Return False
                        End If
                        ' MarketWatchUpdated is raised here only after the tokens are saved and
                        ' the watch is found in gobjMarketWatchColl.
                        If mobjMarketWatchController.SaveMarketWatchTokens() Then
                            For Each lobjMarketWatch In gobjMarketWatchColl
                                If lobjMarketWatch.Id = mlngMarketWatchId Then
                                    RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    ' Resetting the counter makes the next FormulaItemChecked create a fresh
                    ' collection.
                    mintNoOfTimesMWCreated = 0

                    If Not mobjFormulaCollection Is Nothing Then
                        mobjFormulaCollection.Clear()
                    End If
                    If Not mobjSelectedMWFFormulaParam Is Nothing Then
                        mobjSelectedMWFFormulaParam.Clear()
                    End If

                    Return True
                End If
            End If
        Else
            Return False
        End If
    End Function

    'Generate Field 4
    Private Function GetField4() As String
        ' Local counterpart of getLegInfo: walks the panel in control order and, for each
        ' MarketWatchLegInfo, appends "name^exchangeId^marketId", with commas between legs. An
        ' empty name returns "ERROR" when more than one leg control is present. Example: legs X
        ' and Y give "X^e0^m0,Y^e1^m1".
        Dim lconCtrl As Control
        Dim lstrField4, lstrExchangeId, lstrMarketId, lstrNameId As String
        Dim lintCount As Int16
        lstrNameId = ""
        lstrExchangeId = "" : lstrMarketId = "" : lstrField4 = Nothing
        For lintCount = 0 To plnListView.Controls.Count - 1
            lconCtrl = plnListView.Controls(lintCount)
            If lconCtrl.GetType Is GetType(MarketWatchLegInfo) Then
                If Not lstrField4 Is Nothing Then
                    lstrField4 = lstrField4 & ","
                End If

                lstrNameId = CType(lconCtrl, MarketWatchLegInfo).txtName.Text.Trim
                lstrExchangeId = gobjUtilityEMS.GetExchangeId(CType(lconCtrl, MarketWatchLegInfo).cboExchange.Text)
                lstrMarketId = gobjUtilityEMS.GetMarketId(CType(lconCtrl, MarketWatchLegInfo).cboMarket.Text)
                If lstrNameId = "" Then
                    Dim lintMWCounter As Integer
                    For Each lconFieldCtrl As Control In plnListView.Controls
                        If lconFieldCtrl.GetType Is GetType(MarketWatchLegInfo) Then
                            lintMWCounter += 1
                        End If
                    Next
                    If lintMWCounter > 1 Then
                        Return "ERROR"
                    End If
                End If

                lstrField4 = lstrField4 & lstrNameId
                lstrField4 = lstrField4 & "^" & lstrExchangeId
                lstrField4 = lstrField4 & "^" & lstrMarketId
            End If
        Next
        Return lstrField4
    End Function

    'Set Field 4
    Private Sub SetField4()
        ' Parses the saved Field4 back into legs: the string is split on commas and each leg on
        ' carets, with Field4Details giving the meaning of each position. Only the name is written
        ' back, into the txtName of the control named "MWLegInfoControl" plus the leg index; a
        ' missing control is logged and skipped. A non-numeric id makes CInt throw outside that
        ' Try, and the exception reaches Load's handler.
        Dim lintCounter As Integer
        Dim lobjArrayList As New ArrayList
        Dim lstrArrayOfLegs, lstrArrayOfMarketSegment As String()
        Dim lobjMWLegInfo As Field4

        lintCounter = 0
        If Not mobjMarketWatchController.MarketWatch.Field4 Is Nothing AndAlso mobjMarketWatchController.MarketWatch.Field4.Trim.Length > 0 Then
            lstrArrayOfLegs = mobjMarketWatchController.MarketWatch.Field4.Split(",".ToCharArray)
            If Not lstrArrayOfLegs Is Nothing AndAlso lstrArrayOfLegs.Length > 0 Then
                For lintCounter = 0 To lstrArrayOfLegs.Length - 1
                    lstrArrayOfMarketSegment = lstrArrayOfLegs(lintCounter).Split("^".ToCharArray)
                    If Not lstrArrayOfMarketSegment Is Nothing AndAlso lstrArrayOfMarketSegment.Length > 0 Then
                        If lstrArrayOfMarketSegment.Length > 0 Then
                            lobjMWLegInfo = New Field4
                            For i As Integer = 0 To lstrArrayOfMarketSegment.Length - 1
                                Select Case i
                                    Case Field4.Field4Details.Name
                                        lobjMWLegInfo.Name = lstrArrayOfMarketSegment(i)
                                    Case Field4.Field4Details.MarketId
                                        ' An empty id leaves the value at its default of 0.
                                        If lstrArrayOfMarketSegment(i).Trim.Length > 0 Then
                                            lobjMWLegInfo.MarketId = CInt(lstrArrayOfMarketSegment(i))
                                        End If
                                    Case Field4.Field4Details.ExchangeId
                                        If lstrArrayOfMarketSegment(i).Trim.Length > 0 Then
                                            lobjMWLegInfo.ExchangeId = CInt(lstrArrayOfMarketSegment(i))
                                        End If
                                End Select
                            Next
                            lobjArrayList.Add(lobjMWLegInfo)
                            Try
                                CType(CType(plnListView.Controls("MWLegInfoControl" & lintCounter.ToString), MarketWatchLegInfo).txtName, TextBox).Text = lobjMWLegInfo.Name
                            Catch ex As Exception
                                Infrastructure.Logger.WriteLog("Error While SetLegName In Field4 : " & ex.Message)
                            End Try
                        End If
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Watch-level values sent by SaveData. The record constructor copies fields by their positions
    ''' in FIELDS, so the record needs at least 19 fields; the name constructor starts from the
    ''' defaults below.
    ''' </summary>
    Private Class MarketWatchParameter
        Public lstrMWID As String = ""
        Public lstrMWUSID As String = ""
        Public lstrMWName As String = ""
        Public lstrMWSegmentId As String = "1"
        Public lstrMWFormat As String = "3"
        Public lstrMWFIELD1 As String = ""
        Public lstrMWFIELD2 As String = ""
        Public lstrMWFIELD3 As String = ""
        Public lstrMWFIELD4 As String = ""
        Public lstrMWROWSTATE As String = ""
        Public lstrMWType As String = "1"
        Public lstrMWAdmin As String = "N"
        Public lstrMWNoOfLegs As String = ""
        Public lstrMWSortType As String = ""
        Public lstrMWSortOrder As String = ""
        Public lstrMWSortFrequency As String = ""

        Enum FIELDS
            ID = 0
            USID = 1
            Name = 2
            SegmentId = 3
            Format = 4
            CreatedBy = 5
            CreatedAt = 6
            LastUpdatedBy = 7
            LastUpdatedAt = 8
            FIELD1 = 9
            FIELD2 = 10
            FIELD3 = 11
            FIELD4 = 12
            ROWSTATE = 13
            Type = 14
            Admin = 15
            NoOfLegs = 16
            SortType = 17
            SortFrequency = 18
        End Enum
        ''' <summary>
        ''' Positions 5 to 8, CreatedBy through LastUpdatedAt, are not copied.
        ''' </summary>
        Public Sub New(ByVal pstrFields() As String)
            lstrMWID = pstrFields(FIELDS.ID)
            lstrMWUSID = pstrFields(FIELDS.USID)
            lstrMWName = pstrFields(FIELDS.Name)
            lstrMWSegmentId = pstrFields(FIELDS.SegmentId)
            lstrMWFormat = pstrFields(FIELDS.Format)

            lstrMWFIELD1 = pstrFields(FIELDS.FIELD1)
            lstrMWFIELD2 = pstrFields(FIELDS.FIELD2)
            lstrMWFIELD3 = pstrFields(FIELDS.FIELD3)
            lstrMWFIELD4 = pstrFields(FIELDS.FIELD4)

            lstrMWROWSTATE = pstrFields(FIELDS.ROWSTATE)
            lstrMWType = pstrFields(FIELDS.Type)
            lstrMWAdmin = pstrFields(FIELDS.Admin)
            lstrMWNoOfLegs = pstrFields(FIELDS.NoOfLegs)
            lstrMWSortType = pstrFields(FIELDS.SortType)
            lstrMWSortFrequency = pstrFields(FIELDS.SortFrequency)
        End Sub

        Public Sub New(ByVal pstrMWName As String, ByVal pstrMWNoOfLegs As String, Optional ByVal pstrMWUSID As String = "")
            lstrMWName = pstrMWName
            lstrMWUSID = pstrMWUSID
            lstrMWNoOfLegs = pstrMWNoOfLegs
        End Sub
    End Class

    ''' <summary>
    ''' One field or formula column of a watch, read from a pre-edit record, taken from a local
    ''' MarketWatchField, or built for a newly checked row. Every value is held as a string, the
    ''' form in which the save request sends it.
    ''' </summary>
    Private Class MarketWatchFieldParameter
        Implements IComparable(Of MarketWatchFieldParameter)

        Public ID As String = ""
        Public FieldId As String = "0"
        Public LegId As String = "0"
        Public FMId As String = "0"
        Public SortSequence As String = ""
        Public SortOrder As String = ""
        Public Position As String = "0"
        Public FIELD1 As String = ""
        Public FIELD2 As String = ""
        Public FIELD3 As String = ""
        Public FIELD4 As String = ""
        Public ROWSTATE As String = ""
        Public DisplayName As String = ""
        Public IsRemovable As String = ""
        Public Name As String = ""
        Public ForumlaText As String = ""
        Public NoOfLegsInFormula As String = ""

        Enum FIELDS
            ID = 0
            ROWSTATE = 1
            LegId = 2
            Position = 3
            FieldId = 4
            DisplayName = 5
            IsRemovable = 6
            FMId = 7
            Name = 8
            ForumlaText = 9
            MaxVariableToSet = 10
            size = 11
        End Enum

        ''' <summary>
        ''' The record needs at least 11 fields, up to MaxVariableToSet at position 10.
        ''' </summary>
        Public Sub New(ByVal pstrFields() As String)
            ID = pstrFields(FIELDS.ID)
            ROWSTATE = pstrFields(FIELDS.ROWSTATE)
            LegId = pstrFields(FIELDS.LegId)
            Position = pstrFields(FIELDS.Position)
            FieldId = pstrFields(FIELDS.FieldId)
            DisplayName = pstrFields(FIELDS.DisplayName)
            IsRemovable = pstrFields(FIELDS.IsRemovable)
            FMId = pstrFields(FIELDS.FMId)
            Name = pstrFields(FIELDS.Name)
            ForumlaText = pstrFields(FIELDS.ForumlaText)
            NoOfLegsInFormula = pstrFields(FIELDS.MaxVariableToSet)
        End Sub
        Public Sub New(ByVal pobjMWFields As ZALRORO.LocalMarketWatch.MarketWatchField)
            ID = pobjMWFields.Id
            FieldId = pobjMWFields.FieldId
            LegId = pobjMWFields.LegId
            FMId = pobjMWFields.FormulaID
            SortSequence = pobjMWFields.SortSequence
            SortOrder = pobjMWFields.SortOrder
            Position = pobjMWFields.Position
            FIELD3 = pobjMWFields.Field3
            ROWSTATE = pobjMWFields.RowState
            DisplayName = pobjMWFields.DisplayName
            IsRemovable = pobjMWFields.Removeable
            Name = pobjMWFields.Name
            NoOfLegsInFormula = pobjMWFields.FormatInfo
        End Sub

        ''' <summary>
        ''' A Nothing leg id marks a formula: the id goes to FMId and the leg is set to 0. Otherwise
        ''' the id is a leg field id.
        ''' </summary>
        Public Sub New(ByVal pstrMWFFieldId As String, ByVal pstrMWFLegId As String, ByVal pstrDisplayName As String)
            If pstrMWFLegId Is Nothing Then
                FMId = pstrMWFFieldId
                LegId = 0
            Else
                FieldId = pstrMWFFieldId
                LegId = pstrMWFLegId
            End If
            DisplayName = pstrDisplayName
        End Sub

        ''' <summary>
        ''' Positions are compared as strings, so "10" sorts before "9".
        ''' </summary>
        Public Function CompareTo(ByVal other As MarketWatchFieldParameter) As Integer Implements System.IComparable(Of MarketWatchFieldParameter).CompareTo
            Return Position.CompareTo(other.Position)
        End Function
    End Class
    ''' <summary>
    ''' One leg parsed from Field4. Field4Details gives each value's position within a
    ''' caret-separated leg: the name first, the exchange id second and the market id third.
    ''' </summary>
    Public Class Field4
        Public Name As String
        Public MarketId, ExchangeId As Integer
        Public Sub New()
            Name = ""
        End Sub
        Enum Field4Details
            Name = 0
            MarketId = 2
            ExchangeId = 1
        End Enum
    End Class
    ' Fields that are retrieved from SQLLiteDb and displayed in Listview along with Checkboxes
    Public Class ScreenFieldListView
        Inherits ListViewItem

#Region "Data Members"
        ''' <summary>
        ''' The wrapped field; ItemCheckLocal updates its Selected flag through the MarketWatchField
        ''' property.
        ''' </summary>
        Dim mobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField
        Dim mintMarketWatchId As Integer
#End Region

#Region "Constructor"
        Public Sub New(ByRef pobjMWField As ZALRORO.LocalMarketWatch.MarketWatchField, ByVal pintMWId As Integer)
            mobjMWField = pobjMWField
            mintMarketWatchId = pintMWId
            SetDataFromScreenField()
        End Sub

        Public ReadOnly Property MarketWatchField() As ZALRORO.LocalMarketWatch.MarketWatchField
            Get
                Return mobjMWField
            End Get
        End Property

#End Region

#Region "Sets values to ListView"
        ''' <summary>
        ''' The row text is the field's Removeable flag as text, followed by the display name and
        ''' field id. Edit mode checks saved selections and add mode checks the default fields.
        ''' Checked is set before the row joins a ListView, so no ItemCheck event fires for it.
        ''' </summary>
        Private Sub SetDataFromScreenField()
            Me.Text = mobjMWField.Removeable
            Me.SubItems.Add(mobjMWField.DisplayName)
            Me.SubItems.Add(mobjMWField.FieldId)
            If mintMarketWatchId > 0 Then   'Case of Edit
                Me.Checked = mobjMWField.Selected
            Else                            'Case of Add
                Me.Checked = mobjMWField.DefaultField
            End If
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Shows or hides the formula panel and sizes plnListView from pnlMain's width, subtracting
    ''' pnlFormula's width when the box is cleared.
    ''' </summary>
    Private Sub chkShowFormulas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowFormulas.CheckedChanged
        If chkShowFormulas.CheckState = CheckState.Checked Then
            pnlFormula.Visible = True
            plnListView.Width = Me.pnlMain.Width
        Else
            pnlFormula.Visible = False
            plnListView.Width = Me.pnlMain.Width - Me.pnlFormula.Width
        End If
    End Sub

    ''' <summary>
    ''' Arbitrage preset: fixes the watch at 2 legs and rebuilds the legs through
    ''' txtNoOfLegs_LostFocus. On the server path it then fills and locks each leg's exchange and
    ''' market combos and names leg 0 "B" and leg 1 "N". Clearing the box returns to one editable
    ''' leg.
    ''' </summary>
    Private Sub chkArbitrageMW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArbitrageMW.CheckedChanged
        Dim blnboolean As Boolean
        If chkArbitrageMW.Checked Then

            txtNoOfLegs.Text = 2
            txtNoOfLegs.Enabled = False

            txtNoOfLegs_LostFocus(Nothing, Nothing)

            If gblnMarketWatchLocal Then
            Else
                Dim i As Integer

                For i = 0 To plnListView.Controls.Count - 1
                    If plnListView.Controls.Item(i).Name.Trim.ToUpper().Contains("CBOEXCHANGE") Then
                        ' The first exchange combo in panel order, leg 0's, gets EX_ZALVITRO; every
                        ' later one gets EX_NSE.
                        If Not blnboolean Then
                            plnListView.Controls.Item(i).Text = Constants.General.EX_ZALVITRO
                            plnListView.Controls.Item(i).Enabled = False
                            blnboolean = True
                        Else
                            plnListView.Controls.Item(i).Text = Constants.General.EX_NSE
                            plnListView.Controls.Item(i).Enabled = False
                        End If
                    ElseIf plnListView.Controls.Item(i).Name.Trim.ToUpper().Contains("CBOMARKET") Then
                        plnListView.Controls.Item(i).Text = Constants.General.MKT_EQUITY
                        plnListView.Controls.Item(i).Enabled = False

                    ElseIf plnListView.Controls.Item(i).Name.Trim.ToUpper().Contains("LTXTNAME0") Then
                        plnListView.Controls.Item(i).Text = "B"
                        plnListView.Controls.Item(i).Enabled = False

                    ElseIf plnListView.Controls.Item(i).Name.Trim.ToUpper().Contains("LTXTNAME1") Then
                        plnListView.Controls.Item(i).Text = "N"
                        plnListView.Controls.Item(i).Enabled = False
                    End If
                Next
            End If
        Else
            txtNoOfLegs.Text = 1
            txtNoOfLegs.Enabled = True
            txtNoOfLegs_LostFocus(Nothing, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Opens the formula builder modally for the current leg count. On the local path the builder
    ''' gets the stored formulas and reports saves through SaveLocal to SaveTolocal; on the server
    ''' path saves go to FormulaCreated, and GetFormulaList refreshes dctFormula first. Each handler
    ''' is removed before it is added, so it is attached once.
    ''' </summary>
    Private Sub llCreateFormulas_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCreateFormulas.LinkClicked
        mobjFormulaBuilder = New frmFormulaBuilder()
        mobjFormulaBuilder.Owner = Me
        mobjFormulaBuilder.ShowInTaskbar = False
        mobjFormulaBuilder.HideUserSelection()
        mobjFormulaBuilder.NoOfLegs = CInt(Me.txtNoOfLegs.Text)
        mobjFormulaBuilder.BackOfficeId = gobjUtilityLoginDetails.UserLoginId

        If gblnMarketWatchLocal Then
            Dim lconFormula As SQLiteConnection = Nothing
            Dim lobjFormulaLocal As New ZALRORO.FormulaLocal(lconFormula, gobjUtilityLoginDetails.UserId)
            Dim FormulaDatas As ArrayList = ZALRORO.FormulaLocal.GetFormulas(lconFormula, gobjUtilityLoginDetails.UserBackOfficeId)
            mobjFormulaBuilder.FormulaCollection = FormulaDatas : mobjFormulaBuilder.LoadFromLocal = gblnMarketWatchLocal : RemoveHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal : AddHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal
        Else
            RemoveHandler mobjFormulaBuilder.Save, AddressOf FormulaCreated : AddHandler mobjFormulaBuilder.Save, AddressOf FormulaCreated
            GetFormulaList()
        End If
        mobjFormulaBuilder.dctFormulaColl = dctFormula
        mobjFormulaBuilder.ShowDialog()
    End Sub
    Private Sub GetFormulaList()

        ' The request parameters are the name, left empty, and the user's login id.
        SetValueParametersFromControl()
        Dim lstrData As String
        Dim lobjRcHelper As RecordHelper
        lstrData = GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, Nothing, False, "")
        lobjRcHelper = New RecordHelper(lstrData)

        ' A positive status in record 0 shows field 1 as a message and leaves dctFormula
        ' unchanged.
        If Convert.ToInt16(lobjRcHelper.getField(0, 0)) > 0 Then
            MyMessage.Show(lobjRcHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            FillDictionaryData(lobjRcHelper)
        End If
    End Sub
    ''' <summary>
    ''' Merges the formula list into dctFormula by name, reading columns by their header names from
    ''' record 5 onward. A row that fails to read is logged and skipped.
    ''' </summary>
    Public Sub FillDictionaryData(ByRef pobjRecordHelper As RecordHelper)

        Dim intcount As Integer
        Dim strName As String
        Dim strId As String
        Dim strFormula, straUser, strFormulaDesc As String
        Dim objFormula As struFormula

        If dctFormula Is Nothing Then dctFormula = New Dictionary(Of String, struFormula)

        For intcount = 5 To pobjRecordHelper.records.Length - 1
            Try
                objFormula = New struFormula
                strId = pobjRecordHelper.getFieldByName(intcount, "ID", 1)
                strName = pobjRecordHelper.getFieldByName(intcount, "Name", 1)
                strFormula = pobjRecordHelper.getFieldByName(intcount, "Formula", 1)
                straUser = pobjRecordHelper.getFieldByName(intcount, "User", 1)
                strFormulaDesc = pobjRecordHelper.getFieldByName(intcount, "Display Formula", 1)
                ' Rows are keyed by name, so rows sharing a name become one entry that keeps the
                ' first id and takes the later formula, user and description.
                If Not dctFormula.ContainsKey(strName) Then
                    objFormula.intFormulaId = strId
                    objFormula.strFormulaName = strName
                    objFormula.strFormula = strFormula
                    objFormula.strUser = straUser
                    objFormula.strFormulaDesc = strFormulaDesc
                    dctFormula.Add(strName, objFormula)
                Else
                    ' The entry is copied out, changed and stored back, which updates the
                    ' dictionary even if struFormula is a value type.
                    objFormula = dctFormula(strName)
                    objFormula.strFormula = strFormula
                    objFormula.strUser = straUser
                    objFormula.strFormulaDesc = strFormulaDesc
                    dctFormula(strName) = objFormula
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error While getting record from ")
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Fills the two request slots used by GetFormulaList; the other three stay Nothing.
    ''' </summary>
    Private Sub SetValueParametersFromControl()
        mstrListFormulaParameters(0) = Constants.Formula.f_Name
        mstrListFormulaParameters(1) = Constants.Formula.f_UsBackOfficeid
        mstrListFormulaValues(0) = ""
        mstrListFormulaValues(1) = gobjUtilityLoginDetails.UserLoginId
    End Sub

    'not in use 
    Private Sub ReceivedSaveFormula(ByVal pobjMWFormula As FormulaData)
        ' On a zero status the formula is appended as a row with its leg count, its name and the
        ' id found in field 0 of record 5.
        If Not pobjMWFormula Is Nothing Then

            Dim mstrListFormulaParameters(4) As String
            Dim mstrListFormulaValues(4) As String

            mstrListFormulaParameters(0) = Constants.Formula.f_Name
            mstrListFormulaParameters(1) = Constants.Formula.f_UsBackOfficeid
            mstrListFormulaValues(0) = pobjMWFormula.FormulaName
            mstrListFormulaValues(1) = pobjMWFormula.BackOfficeId

            Dim lstrData As String = GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, Nothing, False, "")
            Dim lobjRcHelper As RecordHelper = New RecordHelper(lstrData)
            If Convert.ToInt16(lobjRcHelper.getField(0, 0)) = 0 Then

                lvwFormulaColumns.Items.Add(pobjMWFormula.NoOfLegs)
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(pobjMWFormula.FormulaName)
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjRcHelper.getField(5, 0))
            End If
        End If
    End Sub
    ''' <summary>
    ''' An Id of -1 marks a new formula, added with the current user as its creator; any other id
    ''' edits the stored formula. The builder is closed only on success, the formula list is
    ''' refilled after either result, and Finally detaches the builder handlers whatever happens.
    ''' </summary>
    Private Sub SaveTolocal(ByVal lobjFormulaData As FormulaData)
        Dim lconFormula As SQLiteConnection = mobjFormulaMasterConn
        Dim lobjFormulaLocal As New ZALRORO.FormulaLocal(lconFormula, gobjUtilityLoginDetails.UserId)

        Try
            If lobjFormulaData.Id = -1 Then
                lobjFormulaData.CreatedBy = gobjUtilityLoginDetails.UserId
                If Not ZALRORO.FormulaLocal.ADDFormula(lconFormula, lobjFormulaData) Then
                    MyMessage.Show("Error in AddingFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    MyMessage.Show("Formula Successfully Added.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjFormulaBuilder.Close()
                End If
            Else
                If Not ZALRORO.FormulaLocal.EditFormula(lconFormula, lobjFormulaData) Then
                    MyMessage.Show("Error in EditingFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    MyMessage.Show("Formula Successfully Edited.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjFormulaBuilder.Close()
                End If
            End If

            FillFormulaColumnsLocal()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SaveToLocal in ListFormulas .")
        Finally
            RemoveHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal : RemoveHandler mobjFormulaBuilder.Cancel, AddressOf Cancel
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the formula list and detaches the builder handlers, as SaveTolocal does after a
    ''' save.
    ''' </summary>
    Private Sub Cancel()
        FillFormulaColumnsLocal()
        RemoveHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal
        RemoveHandler mobjFormulaBuilder.Cancel, AddressOf Cancel
    End Sub
    ''' <summary>
    ''' Fetches the formula list again so the new formula's id is known, then appends it as an
    ''' unchecked row with leg count, name and id. A name missing from dctFormula makes the lookup
    ''' throw KeyNotFoundException.
    ''' </summary>
    Private Sub FormulaCreated(ByVal pobjFormulaData As FormulaData)
        GetFormulaList()

        Dim lobjFormula As struFormula
        lobjFormula = dctFormula(pobjFormulaData.FormulaName)
        lvwFormulaColumns.Items.Add("")
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = pobjFormulaData.NoOfLegs
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(pobjFormulaData.FormulaName)
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjFormula.intFormulaId)
    End Sub

#End Region

    ''' <summary>
    ''' Copying a template replaces the field choice: the template combo is shown, and the leg
    ''' views, formula list and mark-all box are hidden.
    ''' </summary>
    Private Sub chkrefmw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkreferancemw.CheckedChanged
        cmbMarketWatch.Visible = chkreferancemw.Checked
        plnListView.Visible = Not chkreferancemw.Checked
        lvwFormulaColumns.Visible = Not chkreferancemw.Checked
        chkMarkUnmarkAll.Visible = Not chkreferancemw.Checked
    End Sub
End Class
