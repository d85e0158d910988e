' Lists exercise records in a search grid and lets the user open one for editing, cancel the
' checked ones, or cancel them all, each through a server request made with GetDataFromServer. A
' search fills two parallel arrays, with the parameter name and its value at the same index, from
' the search control, the login details and the flag combo, then hands the parsed response to the
' list control. Cancel requests get their ids from SelectedNodes, which reads a tag set on
' btnDelete or btnDeleteAll just before the call to choose checked rows or all rows. Editing
' fetches the record again and passes it to one of two edit forms, chosen by the record's market.
Imports CommonDialog
Imports RecordSplitter
Imports Infrastructure

Public Class frmListExercise
    Inherits GUI.cmpForm

#Region "Declarations"
    ''' <summary>
    ''' Parameter names sent with a search, each paired with the value at the same index in
    ''' mstrListExerciseValues; slots 0 to 12 are filled on every search, and slot 14 is named once
    ''' at load.
    ''' </summary>
    Private mstrListExerciseParameters(15) As String
    Private mstrListExerciseValues(15) As String
    ''' <summary>
    ''' Gives each search field a fixed array slot, so a name and its value always share an index
    ''' across the two arrays.
    ''' </summary>
    Enum ExerciseParameters
        Exchange = 0
        Market = 1
        Segment = 2
        Symbol = 3
        Series = 4
        BuySellIndicator = 5
        InstrumentType = 6
        OptionType = 7
        User = 8
        Account = 9
        IntraDay = 10
        Group = 11
        Flag = 12
        SIZE = 13
    End Enum
    ''' <summary>
    ''' ExchangeID is the slot that carries the exercise id in the pre-edit request built by
    ''' InitializeExerciseBasedOnToken.
    ''' </summary>
    Enum FetchParameters
        ExchangeID
        Destination
        SIZE
    End Enum

#End Region


    ''' <summary>
    ''' Find only delegates to GetExerciseList, so the load handler can run the same search by
    ''' calling this handler.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        GetExerciseList()
    End Sub

    ''' <summary>
    ''' Builds the search request from the current filters, sends it, and either shows the server's
    ''' rejection message or loads the returned rows into ctlListExercise.
    ''' </summary>
    Public Sub GetExerciseList()
        Dim strFindResponse As String
        Dim objRecordHelper As RecordHelper
        Cursor = Cursors.WaitCursor
        Try
            ' Buttons stay disabled for the whole request, so no second search or cancel can start
            ' until the response is handled.
            EnableDisableButtons(False)
            mstrListExerciseParameters(ExerciseParameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
            mstrListExerciseValues(ExerciseParameters.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrListExerciseParameters(ExerciseParameters.Market) = Constants.SearchConstants.PARAMMARKET
            mstrListExerciseValues(ExerciseParameters.Market) = ctlSearchControl.SelectedMarketId
            mstrListExerciseParameters(ExerciseParameters.Segment) = Constants.SearchConstants.PARAMSEGMENT
            mstrListExerciseValues(ExerciseParameters.Segment) = ctlSearchControl.SelectedSegmentId
            mstrListExerciseParameters(ExerciseParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            mstrListExerciseValues(ExerciseParameters.Symbol) = ctlSearchControl.SelectedSymbol
            mstrListExerciseParameters(ExerciseParameters.Series) = Constants.SearchConstants.PARAMSERIES
            mstrListExerciseValues(ExerciseParameters.Series) = ctlSearchControl.SelectedSeries
            mstrListExerciseParameters(ExerciseParameters.BuySellIndicator) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
            mstrListExerciseValues(ExerciseParameters.BuySellIndicator) = ctlSearchControl.SelectedBuySell
            mstrListExerciseParameters(ExerciseParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            mstrListExerciseValues(ExerciseParameters.InstrumentType) = ctlSearchControl.SelectedInstrumentName
            mstrListExerciseParameters(ExerciseParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            mstrListExerciseValues(ExerciseParameters.OptionType) = ctlSearchControl.SelectedOptionType
            mstrListExerciseParameters(ExerciseParameters.User) = Constants.SearchConstants.PARAMUSER
            ' The user value comes from the login details, not the search control, so the search
            ' always runs as the logged-in user.
            mstrListExerciseValues(ExerciseParameters.User) = gobjUtilityLoginDetails.UserId
            mstrListExerciseParameters(ExerciseParameters.Account) = Constants.SearchConstants.PARAMACCOUNT
            mstrListExerciseValues(ExerciseParameters.Account) = ctlSearchControl.SelectedAccount
            mstrListExerciseParameters(ExerciseParameters.IntraDay) = Constants.SearchConstants.PARAMINTRADAY
            mstrListExerciseValues(ExerciseParameters.IntraDay) = ctlSearchControl.SelectDay
            mstrListExerciseParameters(ExerciseParameters.Group) = Constants.SearchConstants.PARAMGROUP
            mstrListExerciseValues(ExerciseParameters.Group) = ctlSearchControl.SelectedGroup
            mstrListExerciseParameters(ExerciseParameters.Flag) = Constants.ExerciseBean.f_Flag
            ' Maps the combo text to the flag code: "Exercise" sends 1, "Delivery" sends 3, and
            ' the blank first item or no selection sends an empty value.
            If cboEXFlag.SelectedItem = "Exercise" Then
                mstrListExerciseValues(ExerciseParameters.Flag) = "1"
            ElseIf cboEXFlag.SelectedItem = "Delivery" Then
                mstrListExerciseValues(ExerciseParameters.Flag) = "3"
            Else
                mstrListExerciseValues(ExerciseParameters.Flag) = ""
            End If
            strFindResponse = GetDataFromServer(Constants.OrderConstants.URL_LIST_EXERCISE, mstrListExerciseParameters, mstrListExerciseValues, False, Nothing, False, "")
            ' RecordHelper splits the raw response into rows and fields, which both the status
            ' check and the list control read.
            objRecordHelper = New RecordSplitter.RecordHelper(strFindResponse)
            ' Field 0 of row 0 is a status code, where a value above zero means the server
            ' rejected the search and field 1 holds its message. A non-numeric field 0 makes
            ' Convert throw, and the catch below logs it and shows the error.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Else
                ' The whole parsed response, status row included, goes to the list control to
                ' display.
                ctlListExercise.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog(GetType(frmListExercise).Name & " cmdFind_Click Exception " & ex.Message)
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
        ' Runs after both the try and the catch, so the cursor and buttons are restored even when
        ' the request fails.
        Cursor = Cursors.Default
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' Opens the edit form for exactly one checked row, using the id in its first column.
    ''' </summary>
    Private Sub btnEditExercise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditExercise.Click
        Try
            ' Editing needs exactly one checked row, so zero and several are both turned away with
            ' a message.
            If ctlListExercise.CheckedItems.Count = 0 Then
                MyMessage.Show("Please Select an order to modify", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            End If

            If ctlListExercise.CheckedItems.Count > 1 Then
                MyMessage.Show("Single order can be modified at a time", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            End If

            ' A blank first column is treated as having no order to modify.
            If ctlListExercise.CheckedItems(0).SubItems.Item(0).Text.Trim <> "" Then
                ' The trimmed id text is converted implicitly to the Long parameter.
                InitializeExerciseBasedOnToken(ctlListExercise.CheckedItems(0).SubItems.Item(0).Text.Trim)
            Else
                MyMessage.Show("There is no order to modify", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            ' Errors here are only logged, not shown to the user.
            Logger.WriteLog(GetType(frmListExercise).Name & " btnEditExercise_Click Exception " & ex.Message)
        End Try
        Cursor = Cursors.Default
        EnableDisableButtons(True)
    End Sub

    Private Sub frmListExercise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Only the name in slot 14 is set here; GetExerciseList rewrites slots 0 to 12 and leaves
        ' this one as it is.
        mstrListExerciseParameters(14) = Constants.UserConstants.PARAMUSERLOGINID
        ' Enter runs the search and Esc triggers the cancel button, which closes the form.
        AcceptButton = cmdFind
        CancelButton = btnCancel
        ctlListExercise.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(ctlSearchControl)
        ' The blank first item lets the user search without a flag filter.
        cboEXFlag.Items.Add("")
        cboEXFlag.Items.Add("Exercise")
        cboEXFlag.Items.Add("Delivery")
        ' Runs an initial search so the grid is filled as soon as the form opens.
        cmdFind_Click(sender, e)
        ShowDockableMsgPnl(Me, pnlSearch, "Exercise Search.", 3, ctlListExercise, Me.dockmanger)
    End Sub

#Region "Delete"

    ''' <summary>
    ''' Cancels the checked exercise records after the user confirms, sending their ids in one
    ''' delete request.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strDeleteResponseAccORGrp As String
        Dim lstrAllResult() As String
        ' Five slots are allocated, but only 0 (ids) and 1 (destination) are filled.
        Dim lstrDeleteParameterarray(4) As String
        Dim lstrDeleteValuesarray(4) As String
        Dim enmResult As CustomDialogResults
        strDeleteResponseAccORGrp = Nothing
        Cursor = Cursors.WaitCursor

        Try
            EnableDisableButtons(False)
            If ctlListExercise.CheckedItems.Count = 0 Then
                MyMessage.Show("Select Order to Cancel", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Cursor = Cursors.Default
                EnableDisableButtons(True)
                Return
            End If

            ' Only the first checked row's id is tested for blank before sending.
            If ctlListExercise.CheckedItems(0).SubItems(0).Text = "" Then
                MyMessage.Show("There is no Order to Cancel", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Cursor = Cursors.Default
                EnableDisableButtons(True)
                Return
            End If

            enmResult = MyMessage.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information)
            If enmResult = CustomDialogResults.Yes Then
                ' The tag tells SelectedNodes to collect checked rows rather than all rows;
                ' SelectedNodes clears it again.
                btnDelete.Tag = "CANCEL".ToUpper

                lstrDeleteParameterarray(0) = Constants.Exercise.EX_ID
                lstrDeleteValuesarray(0) = SelectedNodes()

                lstrDeleteParameterarray(1) = "EXDestination"
                lstrDeleteValuesarray(1) = Constants.General.EX_NSE_VALUE

                'CALL THE WEB SERVER ON THE SELECTED ORDER TOKEN
                Try
                    strDeleteResponseAccORGrp = GetDataFromServer(Constants.Exercise.SERVLET_NAME_DELETE_EXERCISE, lstrDeleteParameterarray, lstrDeleteValuesarray, False, Nothing, False, "")
                    'start timer after sometime
                    tmrRefresh.Enabled = True
                Catch Excp As Exception
                    MyMessage.Show(Excp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                End Try
                ' The reply is pipe-separated, with field 0 the status and field 1 the message
                ' shown when the status is not the success flag.
                lstrAllResult = strDeleteResponseAccORGrp.Split("|"c)
                ' To Check whether Deleted or Not
                If lstrAllResult(0) <> Constants.General.SUCCESS_FLAG Then
                    MyMessage.Show(lstrAllResult(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                End If
            End If
        Catch exp As Exception
            Logger.WriteLog(GetType(frmListExercise).Name & " btnDelete_Click Exception " & exp.Message)
        End Try
        Cursor = Cursors.Default
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' Returns a comma-separated list of first-column ids, from checked rows when btnDelete.Tag is
    ''' CANCEL, otherwise from all rows when btnDeleteAll.Tag is CANCELALL, and an empty string when
    ''' neither tag is set. CANCEL is tested first, so it wins if both tags are set.
    ''' </summary>
    Private Function SelectedNodes() As String
        Dim objOrderItem As ListViewItem
        Dim iCount As Integer
        Dim lndex As Integer
        ' Declaring the upper bound as the count gives Count + 1 slots, so the last slot is never
        ' filled.
        Dim strAllMessages(ctlListExercise.CheckedItems.Count) As String
        Dim strAllItems(ctlListExercise.Items.Count) As String
        iCount = 0
        SelectedNodes = ""
        If btnDelete.Tag = "CANCEL".ToUpper Then
            If ctlListExercise.CheckedItems.Count = 0 Then
                Return ""
            Else
                For Each objOrderItem In ctlListExercise.CheckedItems
                    strAllMessages(iCount) = objOrderItem.SubItems(0).Text.Trim
                    iCount += 1
                Next
                SelectedNodes = strAllMessages(0)
                ' The bound GetLength(0) - 2 skips that unfilled slot: with checked ids 11, 12 and
                ' 13 the array has 4 slots, the loop runs for 1 and 2, and the result is
                ' "11,12,13"; with one row the loop does not run and the result is "11".
                For lndex = 1 To strAllMessages.GetLength(0) - 2
                    SelectedNodes = SelectedNodes & "," & strAllMessages(lndex)
                Next
                ' Both tags are cleared, so a later call does not reuse a stale choice.
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return SelectedNodes
            End If
        ElseIf btnDeleteAll.Tag = "CANCELALL".ToUpper Then
            ' Walks every row in the list, checked or not, so the request covers everything
            ' currently shown.
            For Each objOrderItem In ctlListExercise.Items
                strAllItems(iCount) = objOrderItem.SubItems(0).Text.Trim
                iCount += 1
            Next
            SelectedNodes = strAllItems(0)
            For lndex = 1 To strAllItems.GetLength(0) - 2
                SelectedNodes = SelectedNodes & "," & strAllItems(lndex)
            Next
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            Return SelectedNodes
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Cancels every row shown in the list after confirmation, using the same delete request and
    ''' reply check as btnDelete_Click.
    ''' </summary>
    Private Sub btnDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Dim strDeleteResponseExercise As String
        Dim lstrAllResult() As String
        Dim lstrDeleteParameterarray(4) As String
        Dim lstrDeleteValuesarray(4) As String
        Dim enmResult As CustomDialogResults
        Cursor = Cursors.WaitCursor

        ' An empty list, or a blank id in the first row, means there is nothing to cancel.
        If ctlListExercise.Items.Count = 0 OrElse ctlListExercise.Items(0).SubItems(0).Text = "" Then
            MyMessage.Show("There is no Order to Cancel", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Cursor = Cursors.Default
            Exit Sub
        End If

        enmResult = MyMessage.Show("Are you Sure you want to Cancel All Orders?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information)
        If enmResult = CustomDialogResults.Yes Then
            ' Set before SelectedNodes is called so that it joins the ids of all rows.
            btnDeleteAll.Tag = "CANCELALL".ToUpper

            lstrDeleteParameterarray(0) = Constants.Exercise.EX_ID
            lstrDeleteValuesarray(0) = SelectedNodes()

            lstrDeleteParameterarray(1) = "EXDestination"
            lstrDeleteValuesarray(1) = Constants.General.EX_NSE_VALUE

            'CALL THE WEB SERVER ON THE SELECTED ORDER TOKEN
            Try
                ' Unlike btnDelete_Click, buttons are disabled only around the request, after the
                ' user has confirmed.
                EnableDisableButtons(False)
                strDeleteResponseExercise = GetDataFromServer(Constants.Exercise.SERVLET_NAME_DELETE_EXERCISE, lstrDeleteParameterarray, lstrDeleteValuesarray, False, Nothing, False, "")
                'start timer after sometime
                tmrRefresh.Enabled = True
                lstrAllResult = strDeleteResponseExercise.Split("|"c)
                ' To Check whether Deleted or Not
                If lstrAllResult(0) <> Constants.General.SUCCESS_FLAG Then
                    MyMessage.Show(lstrAllResult(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                End If
            Catch Exp As Exception
                Logger.WriteLog(GetType(frmListExercise).Name & " btnDeleteAll_Click Exception " & Exp.Message)
            End Try
            EnableDisableButtons(True)
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Toggles the four action buttons together; search and cancel disable them while a request
    ''' runs and turn them back on afterwards.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        btnDelete.Enabled = pblnEnableButtons
        btnDeleteAll.Enabled = pblnEnableButtons
        btnEditExercise.Enabled = pblnEnableButtons
        cmdFind.Enabled = pblnEnableButtons
    End Sub

    ''' <summary>
    ''' Closes the form; this is also the form's CancelButton, so Esc reaches it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "Initialize Exercise"
    ''' <summary>
    ''' Fetches one exercise record by id and opens it for modification in the edit form that
    ''' matches its market.
    ''' </summary>
    Private Sub InitializeExerciseBasedOnToken(ByVal plngToken As Long)
        Dim strExerciseResponse As String
        Dim lobjRecordHelper As RecordHelper
        Dim lstrExch As String
        Dim llngToken As Long

        Dim lstrExerciseParameters(4) As String
        Dim lstrExerciseParamValues(4) As String

        lstrExerciseParameters(FetchParameters.ExchangeID) = Constants.Exercise.EX_ID
        ' The Long id is stored into the string value array by implicit conversion.
        lstrExerciseParamValues(FetchParameters.ExchangeID) = plngToken

        Try
            ' The record is fetched again rather than read from the grid, and the edit form
            ' receives this fresh response.
            strExerciseResponse = GetDataFromServer(Constants.Exercise.SERVLET_NAME_PRE_EDIT_EXERCISE, lstrExerciseParameters, lstrExerciseParamValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordHelper(strExerciseResponse)

            ' A non-success status is shown, and the edit form is not opened.
            If lobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            ' Market and token are read by field name from the first data row of the response.
            lstrExch = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Market)
            llngToken = lobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Token)

            ' A market equal to the commodities value opens frmExerciseNCDEX; anything else,
            ' including a missing market, opens frmExercise.
            If lstrExch IsNot Nothing AndAlso lstrExch.Trim = Constants.General.MKT_COMMODITIES_VALUE Then
                Dim frmObj_FrmExerciseNCDEX As frmExerciseNCDEX
                ' An existing open instance of the edit form is closed first, so a new instance
                ' opens for the selected record.
                frmObj_FrmExerciseNCDEX = CType(modMDI.GetHandleFormAlreadyOpen(GetType(frmExerciseNCDEX)), frmExerciseNCDEX)
                If Not frmObj_FrmExerciseNCDEX Is Nothing AndAlso Not frmObj_FrmExerciseNCDEX.IsDisposed Then
                    frmObj_FrmExerciseNCDEX.Close()
                    frmObj_FrmExerciseNCDEX = Nothing
                End If
                frmObj_FrmExerciseNCDEX = New frmExerciseNCDEX
                ' Modify, the full response and the token are set before Show, and MdiParent
                ' places the form in the same MDI parent as this list.
                frmObj_FrmExerciseNCDEX.Modify = True
                frmObj_FrmExerciseNCDEX.RecordHelper = lobjRecordHelper
                frmObj_FrmExerciseNCDEX.Token = llngToken
                frmObj_FrmExerciseNCDEX.MdiParent = Me.MdiParent
                frmObj_FrmExerciseNCDEX.Show()
                frmObj_FrmExerciseNCDEX.Focus()
            Else
                Dim lfrmExercise As frmExercise
                lfrmExercise = CType(modMDI.GetHandleFormAlreadyOpen(GetType(frmExercise)), frmExercise)
                If Not lfrmExercise Is Nothing Then
                    lfrmExercise.Close()
                    lfrmExercise = Nothing
                End If
                lfrmExercise = New frmExercise
                lfrmExercise.Modify = True
                lfrmExercise.RecordHelper = lobjRecordHelper
                lfrmExercise.Token = llngToken
                lfrmExercise.MdiParent = Me.MdiParent
                lfrmExercise.Show()
                lfrmExercise.Focus()
            End If
        Catch ex As Exception
            ' Errors from the request or from opening the form are shown to the user, not logged.
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
    End Sub
#End Region

End Class
