' Edits securities on a tabbed form: a detail request fills the main, NSE and ZALVITRO tabs from a
' pipe-and-tilde record held in mobjRecordHelper, and Save writes the main tab's controls back
' into that record and posts it to an add or edit servlet. Controls are matched to record columns
' by their name with the first three characters dropped, and values travel as text: dates in
' CUSTOM_DATE_FORMAT, check boxes as Y or N, permissions as a bit sum. The flags flgAdd and
' flgEdit hold the mode that Add, Edit, Save and Cancel move between, and the buttons' Enabled
' states follow that mode. For a new security Add must run before Save, because Add builds the
' blank record that Save fills; Edit reuses whatever record is held at the time.
Imports Constants
Imports Constants.General
Imports Constants.SecurityBean
Imports Constants.SecurityConstants
Imports Utilities
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure
Imports HTTPRequestHelper

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Backs mlngSecurityId, which FetchAllData sends as the f_Id column, so it has to be set
    ''' before a detail request is made.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngSecurityId
        End Get
        Set(ByVal Value As Long)
            mlngSecurityId = Value
        End Set
    End Property
    Public Property CallingForm() As Object
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a blank record for RecordHelper, with records split by "~" and fields by "|". Text
    ''' boxes, date pickers, group boxes and combo boxes each give a column named after the control
    ''' with its three-letter prefix removed, plus one empty value. For example, txtSCSymbol and
    ''' dtpSCCAStartDate give "0||~1|~SCSymbol|SCCAStartDate|~||". Check boxes get no column here,
    ''' and only direct children of the collection are read.
    ''' </summary>
    Private Shared Function MakeDataString(ByRef pobjControls As Control.ControlCollection) As String
        Dim strColumnNames As String = ""
        Dim strColumnValues As String = ""
        For Each pobjControl As Control In pobjControls
            If (pobjControl.GetType.ToString = _
            TYPE_TEXT_BOX _
            Or pobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER _
            Or pobjControl.GetType.ToString = TYPE_GROUP_BOX _
            Or pobjControl.GetType.ToString = TYPE_COMBO_BOX) Then
                strColumnNames = strColumnNames & pobjControl.Name.Substring(3) & "|"
                strColumnValues = strColumnValues & "|"
            End If
        Next pobjControl
        Return "0||~" & "1|~" & strColumnNames & "~" & strColumnValues
    End Function


    ''' <summary>
    ''' Copies control values into one record by column name. Text is trimmed, dates use
    ''' CUSTOM_DATE_FORMAT and check boxes become "Y" or "N". It does not descend into group boxes,
    ''' so controls nested inside them are not written.
    ''' </summary>
    Private Shared Sub FillValuesFromControl(ByRef pobjControls As Control.ControlCollection, ByRef pobjRecordHelper As RecordHelper, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer)
        For Each pobjControl As Control In pobjControls
            If (pobjControl.GetType.ToString = TYPE_TEXT_BOX) Then
                pobjRecordHelper.setFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), pobjControl.Text.Trim, pintNameRow)
            End If
            If pobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                pobjRecordHelper.setFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), Format(CType(pobjControl, DateTimePicker).Value, CUSTOM_DATE_FORMAT), pintNameRow)
            End If
            If pobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                If CType(pobjControl, CheckBox).Checked Then
                    pobjRecordHelper.setFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), "Y", pintNameRow)
                Else
                    pobjRecordHelper.setFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), "N", pintNameRow)
                End If
            End If
        Next pobjControl
    End Sub

    ''' <summary>
    ''' The inverse of FillValuesFromControl, reading record pintRecordNumber against the names in
    ''' row pintNameRow. The two stage text boxes are skipped, so they keep whatever they held, and
    ''' nested group boxes are not visited.
    ''' </summary>
    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer)
        For Each pobjControl As Control In pobjControls
            If pobjControl.GetType.ToString = TYPE_TEXT_BOX _
            AndAlso pobjControl.Name <> "txtSCStage" _
            AndAlso pobjControl.Name <> "txtNSCStage" Then
                pobjControl.Text = mobjRecordHelper.getFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), pintNameRow)
            End If
            If pobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                Dim objDateTimePicker As DateTimePicker = CType(pobjControl, DateTimePicker)
                SetDateControlValue(objDateTimePicker, mobjRecordHelper.getFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), pintNameRow))
                pobjControl = objDateTimePicker
            End If
            If pobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                Dim objCheckBox As CheckBox = CType(pobjControl, CheckBox)
                SetCheckControlValue(objCheckBox, mobjRecordHelper.getFieldByName(pintRecordNumber, pobjControl.Name.Substring(3), pintNameRow))
                pobjControl = objCheckBox
            End If
        Next pobjControl
    End Sub

    ''' <summary>
    ''' Recurses into group boxes, unlike the fill methods. A date picker that shows a check box is
    ''' unchecked so that it counts as empty; any other date picker is reset to the current time.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        For Each pobjControl As Control In pobjControls
            If pobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                pobjControl.Text = ""
            End If

            ' The stage boxes, which FillConrolsWithValues never writes, are emptied here on every
            ' pass of the loop, so they are cleared whenever the collection holds at least one
            ' control.
            txtNSCStage.Text = ""
            txtSCStage.Text = ""

            If pobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                If CType(pobjControl, DateTimePicker).ShowCheckBox Then
                    CType(pobjControl, DateTimePicker).Checked = False
                Else
                    CType(pobjControl, DateTimePicker).Value = Now
                End If
            End If
            If pobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                CType(pobjControl, CheckBox).Checked = False
            End If
            If pobjControl.GetType.ToString = TYPE_GROUP_BOX Then
                ResetControls(pobjControl.Controls)
            End If
        Next
    End Sub

    Private Sub ResetAllControls()
        ResetControls(tapSecurity.Controls)
        ResetControls(tapNSESecurity.Controls)
        ResetControls(tapZALVITROSecurity.Controls)
    End Sub

    ''' <summary>
    ''' Clears all three tabs and the search results. It then reloads the symbol choices for all
    ''' exchanges in the equity market and docks the first dock content again.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetAllControls()
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_ALL_VALUE, MKT_EQUITY_VALUE, "")
        lvwSecurity.Columns.Clear()
        lvwSecurity.Items.Clear()
        txtCompanyName.Text = ""
        txtSeries.Text = ""
        dockmanger.ShowAllContents()
        dockmanger.Contents(0).Docked = True
    End Sub

    ''' <summary>
    ''' Only slots 0 to 2 of each five-slot array are set, so slots 3 and 4 are sent as Nothing. The
    ''' answer comes back through RefreshFormWithDetails, which restores the cursor once it
    ''' succeeds.
    ''' </summary>
    Private Sub FetchAllData(ByVal pstrISIN As String, ByVal pstrExchangeId As String)
        'Fetch data from server
        Dim strColumnNames(4) As String
        Dim strColumnValues(4) As String
        Me.Cursor = Cursors.WaitCursor
        strColumnNames(0) = f_Id
        strColumnValues(0) = mlngSecurityId
        strColumnNames(1) = "ISIN"
        strColumnValues(1) = pstrISIN
        strColumnNames(2) = "EXCHANGE"
        strColumnValues(2) = pstrExchangeId
        Try
            Dim lDelSecurity As New HTTPHelper.ResponseReturned(AddressOf RefreshFormWithDetails)
            mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_GET_SECURITY_DETAIL, strColumnNames, strColumnValues, False, lDelSecurity)
        Catch objException As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(objException.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub RefreshFormWithDetails(ByVal pstrResult As String)
        ' The answer comes on the request's own thread; the controls are filled on the form's
        ' thread, one answer after the other (Get Security Detail asks twice, and two answers
        ' filling the same boxes at once on their threads left each text twice under Mono).
        If InvokeRequired Then
            ' BeginInvoke queues the call and returns at once, so the request thread does not wait
            ' for the form to finish drawing.
            BeginInvoke(New del_RefreshForm(AddressOf RefreshFormWithDetails), pstrResult)
        Else
            UpdateControlsWithDetailValues(pstrResult)
        End If
    End Sub

    Private Sub UpdateControlsWithDetailValues(ByVal pstrResult As String)
        Try
            ' Replaces the record that Save and Cancel later read, so a detail answer that arrives
            ' while the user is editing will overwrite the held record.
            mobjRecordHelper = New RecordHelper(pstrResult)
            If (mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG) Then
                ' Server detail layout: rows 2/3 hold the security's names/values, rows 4/5 the
                ' NSE ones and rows 6/7 the ZALVITRO ones. Save and cancel rely on the same rows.
                FillConrolsWithValues(tapSecurity.Controls, 3, 2)
                ' Integer.Parse throws on a non-numeric permissions field. The catch below then
                ' only logs the error, and the remaining enabling steps are skipped.
                SetPermissionsControls(Integer.Parse(mobjRecordHelper.getFieldByName(3, f_Permissions, 2)))

                If mobjUitlityEMS.IsValidExchange(General.EX_NSE_VALUE) Then
                    FillConrolsWithValues(tapNSESecurity.Controls, 5, 4)
                End If
                If mobjUitlityEMS.IsValidExchange(General.EX_ZALVITRO_VALUE) Then
                    FillConrolsWithValues(tapZALVITROSecurity.Controls, 7, 6)
                End If
                ' Both exchange tabs are enabled even when their exchange is not valid and their
                ' controls were left unfilled.
                tapNSESecurity.Enabled = True
                tapZALVITROSecurity.Enabled = True
                ' Edit, Save and Cancel are enabled first and then hidden, together with Add, so a
                ' loaded detail is shown read-only.
                EnableDisableButttons(True)
                EnableDisableControls(tapSecurity.Controls, False)
                EnableDisableControls(tapNSESecurity.Controls, False)
                EnableDisableControls(tapZALVITROSecurity.Controls, False)
                btnAddSecurity.Visible = False
                btnEditSecurity.Visible = False
                btnSaveSecurity.Visible() = False
                btnCancelSecurity.Visible() = False
                Me.Cursor = Cursors.Default()
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), "", Me.Text, CustomDialogButtons.OK, CustomDialogIcons.INFORMATION)
            End If
        Catch Ex As Exception
            Logger.WriteLog("Error : " & Ex.Message)
        End Try
    End Sub

    Private Sub EnableDisableButttons(ByVal pblnEnableDisable As Boolean)
        btnEditSecurity.Enabled() = pblnEnableDisable
        btnSaveSecurity.Enabled() = pblnEnableDisable
        btnCancelSecurity.Enabled() = pblnEnableDisable
    End Sub

    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pblnEnable As Boolean)
        For Each pobjControl As Control In pobjControls
            If (pobjControl.GetType.ToString = TYPE_TEXT_BOX _
            Or pobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER _
            Or pobjControl.GetType.ToString = TYPE_COMBO_BOX _
            Or pobjControl.GetType.ToString = TYPE_GROUP_BOX _
            Or pobjControl.GetType.ToString = TYPE_CHECK_BOX) Then
                pobjControl.Enabled = pblnEnable
            End If
        Next pobjControl
    End Sub

    Private Function validatesecurity() As Boolean
        ' Or evaluates every test. A field holding only spaces counts as empty because each value
        ' is trimmed first.
        If txtSCSymbol.Text.Trim = "" _
        Or txtSCSeries.Text.Trim = "" _
        Or txtSCCompanyName.Text.Trim = "" _
        Or txtSCBuyBack.Text.Trim = "" Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the permission value as bit flags: 1 buy, 2 sell, 4 square-off, 8 modification and 16
    ''' cancellation. For example, 13 = 1 + 4 + 8 ticks buy, square-off and modification and clears
    ''' the other two. Bits above 16 are ignored.
    ''' </summary>
    Private Sub SetPermissionsControls(ByVal pintPermission As Integer)
        chkBuyAllowed.Checked = False
        chkSellAllowed.Checked = False
        chkSquareOffAllowed.Checked = False
        chkModificationAllowed.Checked = False
        chkCancellationAllowed.Checked = False
        If (Not ((pintPermission And 1) = 0)) Then
            chkBuyAllowed.Checked = True
        End If
        If (Not ((pintPermission And 2) = 0)) Then
            chkSellAllowed.Checked = True
        End If
        If (Not ((pintPermission And 4) = 0)) Then
            chkSquareOffAllowed.Checked = True
        End If
        If (Not ((pintPermission And 8) = 0)) Then
            chkModificationAllowed.Checked = True
        End If
        If (Not ((pintPermission And 16) = 0)) Then
            chkCancellationAllowed.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Sums the same flags that SetPermissionsControls reads, so any value from 0 to 31 survives a
    ''' round trip; ticking sell and cancellation gives 2 + 16 = 18.
    ''' </summary>
    Private Function GetPermissionFromControls() As Integer
        Dim intPermision As Integer = 0
        If chkBuyAllowed.Checked Then
            intPermision = intPermision + 1
        End If
        If chkSellAllowed.Checked Then
            intPermision = intPermision + 2
        End If
        If chkSquareOffAllowed.Checked Then
            intPermision = intPermision + 4
        End If
        If chkModificationAllowed.Checked Then
            intPermision = intPermision + 8
        End If
        If chkCancellationAllowed.Checked Then
            intPermision = intPermision + 16
        End If
        Return intPermision
    End Function


    Private Sub InitializeSecurity()
        txtSCSymbol.MaxLength = 10
        txtSCCorporateAction.MaxLength = 62
        dtpSCCAStartDate.Format = (DateTimePickerFormat.Custom)
        dtpSCCAStartDate.CustomFormat = CUSTOM_DATE_FORMAT
        dtpSCCAEndDate.Format = (DateTimePickerFormat.Custom)
        dtpSCCAEndDate.CustomFormat = CUSTOM_DATE_FORMAT
        txtSCCompanyName.MaxLength = 126
        txtSCBuyBack.MaxLength = 1
        txtSCSeries.MaxLength = 2
        lvwSecurity.View = View.Details
        lvwSecurity.HideSelection = False
        lvwSecurity.FullRowSelect = True
        lvwSecurity.AllowColumnReorder = True
        EnableDisableControls(tapSecurity.Controls, False)
        EnableDisableButttons(False)
        Me.tapNSESecurity.Enabled = False
        Me.tapZALVITROSecurity.Enabled = False
        btnFindSymbol.Enabled = False
        btnGetSelectedSecurity.Enabled = False
        flgAdd = False
        flgEdit = False

        ' Each AddHandler adds another subscription, so this method should run only once per form;
        ' a second call would run ReceiveSelectedSecurity twice for every selection.
        AddHandler mobjFrmSecuritySearch.SelectionFinished, AddressOf ReceiveSelectedSecurity
    End Sub

    Private Sub btnSaveSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSecurity.Click
        ' Save does nothing unless Add or Edit has set its flag. An empty txtSCID means a new
        ' security, and any other value means an update.
        If flgAdd Or flgEdit Then
            Dim strResponse As String
            Dim arrResponseData As String()
            If validatesecurity() = False Then
                MyMessage.Show("Please fill requirements properly", "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Else
                Dim arrColumnNames() As String
                Dim arrColumnValues() As String
                If (txtSCID.Text.Trim = "") Then
                    ' Both branches write the main tab into the held record at ROW_DATA_START and
                    ' then store the permission sum. The names row and the data row are then read
                    ' out as parallel arrays.
                    FillValuesFromControl(tapSecurity.Controls, mobjRecordHelper, General.ROW_DATA_START, General.ROW_COLUMN_NAME)
                    mobjRecordHelper.setFieldByName(General.ROW_DATA_START, f_Permissions, CStr(GetPermissionFromControls()), General.ROW_COLUMN_NAME)
                    arrColumnNames = mobjRecordHelper.getRecord(General.ROW_COLUMN_NAME)
                    arrColumnValues = mobjRecordHelper.getRecord(General.ROW_DATA_START)
                Else
                    FillValuesFromControl(tapSecurity.Controls, mobjRecordHelper, General.ROW_DATA_START, General.ROW_COLUMN_NAME)
                    mobjRecordHelper.setFieldByName(General.ROW_DATA_START, f_Permissions, CStr(GetPermissionFromControls()), General.ROW_COLUMN_NAME)
                    arrColumnNames = mobjRecordHelper.getRecord(General.ROW_COLUMN_NAME)
                    arrColumnValues = mobjRecordHelper.getRecord(General.ROW_DATA_START)
                End If
                ' The upper bound becomes Length + 2, so each array grows by three slots, and the
                ' new slots hold Nothing.
                ReDim Preserve arrColumnNames(arrColumnNames.Length + 2)
                ReDim Preserve arrColumnValues(arrColumnValues.Length + 2)
                Try
                    If txtSCID.Text.Trim = "" Then
                        ' Passing Nothing as the callback means the answer is returned directly as
                        ' strResponse instead of through a delegate.
                        strResponse = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_ADD_SECURITY, arrColumnNames, arrColumnValues, False, Nothing)
                    Else
                        strResponse = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_EDIT_SECURITY, arrColumnNames, arrColumnValues, False, Nothing)
                    End If
                Catch objException As Exception
                    ' The mode flags are not cleared here, so the form stays in add or edit mode
                    ' and Save can be pressed again.
                    MyMessage.Show(objException.Message, "", Me.Text, CustomDialogIcons.Error)
                    btnAddSecurity.Enabled = True
                    btnEditSecurity.Enabled = True
                    Exit Sub
                End Try
                mobjSaveRecordHelper = New RecordHelper(strResponse)
                arrResponseData = strResponse.Split("|"c)
                ' The raw answer is split on "|" only to read the status and message. The new id
                ' and row state are read through mobjSaveRecordHelper, from field 0 of records 1
                ' and 2.
                If Not (arrResponseData(0) = SUCCESS_FLAG) Then
                    MyMessage.Show(arrResponseData(1), "", Me.Text, CustomDialogIcons.Error)
                    ' On a server error the mode and the entered values are kept, so the user can
                    ' correct them and save again.
                    Exit Sub
                Else
                    If txtSCID.Text.Trim = "" Then
                        MyMessage.Show("Sucessfully Added Security", "", Me.Text, CustomDialogIcons.INFORMATION)
                        txtSCID.Text = mobjSaveRecordHelper.getField(1, 0)
                        txtSCROWSTATE.Text = mobjSaveRecordHelper.getField(2, 0)
                    Else
                        MyMessage.Show("Sucessfully Updated Securiy", "", Me.Text, CustomDialogIcons.INFORMATION)
                        txtSCROWSTATE.Text = mobjSaveRecordHelper.getField(2, 0)
                    End If
                End If
                btnAddSecurity.Enabled = True
                btnEditSecurity.Enabled = True
                Me.tapNSESecurity.Enabled = True
                Me.tapZALVITROSecurity.Enabled = True
                btnGetSelectedSecurity.Enabled = True
                btnFindSymbol.Enabled = False
                flgAdd = False
                flgEdit = False
                EnableDisableControls(tapSecurity.Controls, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enters add mode on a cleared main tab and locks the exchange tabs until the new security is
    ''' saved.
    ''' </summary>
    Private Sub btnAddSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSecurity.Click
        Try
            ResetAllControls()
            Me.tapNSESecurity.Enabled = False
            Me.tapZALVITROSecurity.Enabled = False
            EnableDisableControls(tapSecurity.Controls, True)
            ' Save and Cancel, off since the form was made, take the new security.
            EnableDisableButttons(True)
            btnAddSecurity.Enabled = False
            btnEditSecurity.Enabled = False
            btnFindSymbol.Enabled = True
            btnGetSelectedSecurity.Enabled = False
            flgAdd = True
            'fill up default values
            Dim strContent As String = MakeDataString(tapSecurity.Controls)
            ' The blank record built from the tab's controls is the one that Save fills and sends,
            ' so Save in add mode depends on this step.
            mobjRecordHelper = New RecordHelper(strContent)
        Catch Ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(Ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnEditSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSecurity.Click
        ' Editing needs an id, which comes from a loaded detail or from a successful add. Add
        ' stays enabled during the edit.
        If txtSCID.Text.Trim <> "" Then
            EnableDisableControls(tapSecurity.Controls, True)
            btnFindSymbol.Enabled = True
            flgEdit = True
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            btnFindSymbol.Enabled = True
            btnGetSelectedSecurity.Enabled = False
        End If
    End Sub

    Private Sub btnCancelSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSecurity.Click
        ' Leaving add mode drops the entered values. Leaving edit mode reloads the main tab from
        ' rows 3 and 2 of the held record.
        If flgAdd Then
            ResetAllControls()
            btnAddSecurity.Enabled = True
            btnEditSecurity.Enabled = True
            flgAdd = False
            btnGetSelectedSecurity.Enabled = True
            EnableDisableControls(tapSecurity.Controls, False)
            btnFindSymbol.Enabled = False
            ResetControls(tapSecurity.Controls)
        ElseIf flgEdit Then
            ' Without a selected row in the results list the edit is not cancelled and flgEdit
            ' stays set; only the find button is turned off below.
            If lvwSecurity.SelectedItems.Count > 0 AndAlso lvwSecurity.SelectedItems(0) IsNot Nothing Then
                FillConrolsWithValues(tapSecurity.Controls, 3, 2)
                btnAddSecurity.Enabled = True
                btnEditSecurity.Enabled = True
                flgEdit = False
                btnGetSelectedSecurity.Enabled = True
                EnableDisableControls(tapSecurity.Controls, False)
                btnFindSymbol.Enabled = False
            End If
        End If
        btnFindSymbol.Enabled = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click
        Try
            Dim frmSearchSymbol As New frmSearchContracts
            ' Searches ZALVITRO equity contracts with no filter. A new search form and a new handler
            ' are created on each click.
            frmSearchSymbol.ExchangeId = CInt(EX_ZALVITRO_VALUE)
            frmSearchSymbol.MarketId = CInt(MKT_EQUITY_VALUE)
            'do not send symbol/company name from here in place of blank string
            '' ideally should search on isin no since symbol/company name gets changed
            frmSearchSymbol.FindScrip("", "", "", "", "", True)
            AddHandler frmSearchSymbol.SelectionFinished, AddressOf ReceiveSelectedSecurity
            frmSearchSymbol.Show()
        Catch ex As Exception
            Logger.WriteLog(" Error while searching scrip .")
        End Try
    End Sub

    ''' <summary>
    ''' Only the first security in the selection is used. Its series is read through a cast to
    ''' SecurityBase, which throws if the item is another kind of IScript.
    ''' </summary>
    Private Sub ReceiveSelectedSecurity(ByVal sender As Object, ByVal e As ISearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
            Dim objScript As IScript
            Dim objScripts As ScriptCollection = e.Script
            If objScripts.Count > 0 Then
                objScript = objScripts.Item(0)
                txtSCSymbol.Text = objScript.Symbol
                txtSCSeries.Text = CType(objScript, SecurityBase).Series
            End If
        End If
        ' The sender is hidden rather than closed, through a late-bound call on Object, and this
        ' form is then made visible again.
        If Not sender Is Nothing Then
            sender.Hide()
        End If

        Me.Visible = True
    End Sub
End Class
