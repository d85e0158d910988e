' Implements a search form for DGCX commodity contracts. The load handler fills the expiry and
' symbol choices and disables the detail tab page. FillListView sends the search fields to the
' contract search servlet and lists the matching rows, and selecting a row loads that contract's
' full details into the tab page controls. The selected contract's id is kept in
' mlngDGCXContractId: GetSelectedContractDetails sets it before FetchAllData reads it, and
' FetchAllData leaves the parsed details in mobjRecordHelper for the control-filling step.
' ShowContracts lets a caller prefill the criteria and run the whole chain in one call.
Imports RecordSplitter
Imports System.Timers
Imports Infrastructure
Imports Infrastructure.SearchControls
Imports GUI
Imports Utilities
Imports CommonDialog
Imports Constants

Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Indexes into the parameter and value arrays that FillListView sends to the search servlet;
    ''' each member's position fixes the slot its name/value pair lands in, e.g. ExpiryDate is slot
    ''' 2.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum
    ''' <summary>
    ''' Fill comboboxes and initializations
    ''' </summary>
    Private Sub frmContractGBOT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both helpers are assigned here before any use below; txtSymbol_LostFocus checks
        ' mobjUtilityScrip for Nothing and skips the expiry refresh while it is unset.
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilitiesHelper.UtilityScript.GetInstance
        ''Fill Expiry Control
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(EX_DGCX_VALUE, MKT_COMMODITIES_VALUE)
        'btnGetSelectedContract button is disabled by default
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_DGCX_VALUE, MKT_COMMODITIES_VALUE, "", "", False, False)

        ' Stays disabled until a search reply is accepted, when FillListView enables it.
        btnGetSelectedContract.Enabled = False
        'And all controls of tab page are disabled by default.
        EnableDisableControls(tapDGCXContract.Controls, False)
        'Displays the docking panel.
        ShowDockableMsgPnl(Me, pnlFindContract, "DGCXContracts Search", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' The contract id that FetchAllData sends to the details servlet. GetSelectedContractDetails
    ''' overwrites it from the selected row, and a value of zero or less makes FetchAllData return
    ''' False without sending a request.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngDGCXContractId
        End Get
        Set(ByVal plngId As Long)

            mlngDGCXContractId = plngId

        End Set
    End Property

    Private Sub InitializeComponentCustom()
        ' Maps all the special key actions to the keypress event for 
        ' all the controls on this form.
        MapSpecialKeyPressEvent(Controls)
    End Sub

    Private Sub ResetAllControls()
        ResetControls(tapDGCXContract.Controls)
    End Sub

    ''' <summary>
    ''' Unlike ResetAllControls, also clears the search criteria, reloads the symbol list with empty
    ''' filters and shows the docked search panel again.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tapDGCXContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(EX_DGCX_VALUE, MKT_COMMODITIES_VALUE, "", "", False, False)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Requests the details for mlngDGCXContractId and stores the parsed reply in mobjRecordHelper,
    ''' which GetSelectedContractDetails uses only after this returns True.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim strParams(3) As String
        Dim strValues(3) As String
        Dim strResponse As String
        If mlngDGCXContractId <= 0 Then
            Return False
        End If
        Me.Cursor = Cursors.WaitCursor

        strParams(0) = DGCXContractBean.f_Id
        strValues(0) = mlngDGCXContractId

        Try
            strResponse = mobjGetDataForStock.GetDataFromServer(DGCXContractBean.SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS, strParams, strValues)
        Catch ex As Exception
            Logger.WriteLog("Error in frmContrctDGCX while FetchAllData" & ex.Message)
            Return False
        End Try

        Me.Cursor = Cursors.Default
        ' A leading "1" marks an error reply, e.g. "1No data" shows "No data" and leaves the
        ' previous mobjRecordHelper in place.
        If strResponse.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(strResponse.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False
        End If

        'Creating the new record helper
        mobjRecordHelper = New RecordHelper(strResponse)
        Me.Cursor = Cursors.Default

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the columns, then adds one ContractItem per data row from ROW_DATA_START up to the
    ''' last record. If the record count is not above ROW_DATA_START, the list ends up with headers
    ''' only. An exception is logged and keeps the rows added so far.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Dim intIndex As Integer, intRecordCount As Integer, strContractCode As String
        Dim strContractId As String, strExpiryDate As String, strOptionType As String
        Dim strInstrumentName As String, strStrikePrice As String, strToken As String
        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
                intRecordCount = pobjRecordHelper.numberOfRecords()
                For intIndex = ROW_DATA_START To intRecordCount - 1
                    strContractId = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_Token)
                    strInstrumentName = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_InstrumentName)
                    strContractCode = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_ContractCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intIndex, DGCXContractBean.f_OptionType)
                    lstContract.Items.Add(New ContractItem(strContractId, strContractCode, strInstrumentName, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContrctDGCX while FillContractListBox" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' Clears and re-adds all seven columns on every fill. The Id column has width 0, so it is
    ''' hidden, while GetSelectedContractDetails reads the id from the ContractItem itself.
    ''' </summary>
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A second click on the same column sorts with AltSort and resets mintSelectedCol to -1, so a
    ''' third click sorts the normal way again. Clicking column 2 three times gives normal,
    ''' alternate, then normal order.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objSortClass As New InheritedList.InheritedList.SortClass
        Try
            objSortClass.column = e.Column
            If mintSelectedCol = e.Column Then
                objSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = objSortClass
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractDGCX inside lstContract_ColumnClick" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prefills the criteria and runs the search. A token of 0 leaves the token box empty, so the
    ''' search sends an empty contract id value.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, _
                             ByVal plngToken As Long)
        Try
            'First set the values
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            dockmanger.HideAllContents()
            'Fill the contracts list view
            FillListView()
            'If there are contracts available in the listview, then we should show those as well
            If lstContract.Items.Count > 0 Then
                ' The first row is selected because GetSelectedContractDetails works only on the
                ' current selection and otherwise just shows a prompt.
                lstContract.Items(0).Selected = True
                'GetSelectedContractDetails will fill all the controls on tab pages with values
                GetSelectedContractDetails()
            Else
                'If no contract is available then we should reset all the controls
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowContracts" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds name/value pairs from the search fields, calls the search servlet, splices a fixed
    ''' header into the reply and fills the list. An empty symbol stops with a prompt before any
    ''' request, and a server exception is logged and shown.
    ''' </summary>
    Public Sub FillListView()
        'Initialize the variables
        Dim strOutput As String = ""
        Dim objRecordHelper As RecordHelper
        Dim strParams(7) As String
        Dim strValues(7) As String
        Dim strErrMsg As String
        'Show the cursor for the attention of the user that something is processing
        Me.Cursor = Cursors.WaitCursor
        Try
            'If user do not enter the Symbol, give him a warning.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Exit Sub
            End If

            strParams(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            strValues(FetchParameters.Symbol) = txtSymbol.Text

            strParams(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
            strValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            strParams(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The date picked in the control is passed through GetLongExpiryDateForScript for the
            ' DGCX commodities market before it is sent.
            strValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(EX_DGCX_VALUE, ctlExpiryDate.ExpiryDate, MKT_COMMODITIES_VALUE)

            strParams(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            strValues(FetchParameters.OptionType) = txtOptionType.Text

            strParams(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            strValues(FetchParameters.ContractID) = txtToken.Text

            Try
                strOutput = mobjGetDataForStock.GetDataFromServer(DGCXContractBean.SERVLET_NAME_DGCX_CONTRACTS_SEARCH, strParams, strValues)
            Catch ex As Exception
                Logger.WriteLog("Error in FillListView in frmContractDGCX " & ex.Message)
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, "", Text, CustomDialogIcons.Error)
                Exit Sub
            End Try
            Me.Cursor = Cursors.Default

            ' Anything other than a leading "1" with no "NULL" at offset 2 counts as failure, and
            ' the text from offset 2 is shown as the message. If the server call threw, the error
            ' was already shown and this point is not reached.
            If strOutput.Substring(0, 1) <> "1" AndAlso strOutput.Substring(2, 4).ToUpper <> "NULL" Then
                ' Here we are modifying the header...
                strErrMsg = strOutput.Substring(0, strOutput.IndexOf("~"))
                ' The reply is split at its first "~": the part before it is kept, this fixed
                ' seven-column header is inserted, and everything from that "~" onward follows.
                ' For "0|x~rest" the result is "0|x~7|~DGCXID|...|DGCXOptionType~rest". A reply
                ' that does not start with "1" but has no "~", or is shorter than six characters,
                ' raises an exception that the outer handler only logs.
                strErrMsg = strErrMsg & "~7|~DGCXID|DGCXOrderbookId|DGCXInstrument|DGCXContractIdentifire|DGCXIntExpiryDate|DGCXIntStrikePrice|DGCXOptionType"
                strOutput = strErrMsg & strOutput.Substring(strOutput.IndexOf("~"))
                'Creating the new recordhelper and getting all configurable rows in memory
                objRecordHelper = New RecordHelper(strOutput)
                'Enable the button
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objRecordHelper)
            Else
                ' The list is cleared so rows from an earlier search do not stay visible; the text
                ' from offset 2 of the reply is shown as the message.
                lstContract.Items.Clear()
                MyMessage.Show(strOutput.Substring(2), "", Text, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractDGCX in btnFind_Click" & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the first selected row into the tab page. It enables the page, copies the item's Id
    ''' into mlngDGCXContractId, and fills the controls from mobjRecordHelper only when FetchAllData
    ''' succeeds, so a failed fetch leaves the earlier values showing.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Dim objContractItem As ContractItem
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            If lstContract.SelectedItems.Count > 0 Then
                tapDGCXContract.Enabled = True
                objContractItem = lstContract.SelectedItems(0)
                ' CLng throws on a non-numeric Id, and the handler below shows that exception's
                ' message.
                mlngDGCXContractId = CLng(objContractItem.Id)
                If FetchAllData() = True Then
                    FillConrolsWithValues(tapDGCXContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmContractGBOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' Enter on the list loads the selected contract, the same as a double-click or the button.
    ''' </summary>
    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Enter Then
            GetSelectedContractDetails()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the expiry choices for the current symbol and instrument name each time the symbol
    ''' box loses focus, so the expiry control follows the typed symbol.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(EX_DGCX_VALUE, MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text)
        End If
    End Sub

End Class
