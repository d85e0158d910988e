' Searches MCX commodity contracts and shows the chosen contract's details. On load the form
' fetches symbol choices and expiry dates, disables the detail controls and docks a search panel.
' Find sends the search fields, in slots indexed by FetchParameters, to the contract-search
' servlet. It then inserts a header segment into the reply and fills lstContract with ContractItem
' rows. Picking a row by button, double-click, Enter or ShowContracts stores its Id in
' mlngMCXContractId. FetchAllData then loads that record into mobjRecordHelper, which fills
' tapMCXContract. A reply starting with "1" is shown as a message instead of data.
Imports InheritedList.InheritedList
Imports Constants
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports RecordSplitter
Imports Infrastructure

Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' The values double as array indexes in FillListView, from Symbol = 0 to ContractID = 4; those
    ''' arrays run 0 To 7, so slots 5 to 7 are never assigned there.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

    ''' <summary>
    ''' mobjUtilityScrip is assigned here, which is why txtSymbol_LostFocus checks it for Nothing
    ''' before use.
    ''' </summary>
    Private Sub frmContractMCX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance
        ' Starts with the expiry dates of all MCX commodity scripts; txtSymbol_LostFocus later
        ' narrows them to the typed symbol and instrument.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_MCX_VALUE, General.MKT_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(General.EX_MCX_VALUE), CInt(General.MKT_COMMODITIES_VALUE), "", "", False, False, "", "")

        ' No contract is listed yet, so detail lookup stays off until a search returns data and
        ' FillListView enables it.
        btnGetSelectedContract.Enabled = False
        EnableDisableControls(tapMCXContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "MCXContracts Search", DockState.DockRight, pnlAllControls, dockmanger)
    End Sub

#Region " Properties "
    ''' <summary>
    ''' Wraps the id that FetchAllData sends to the server; GetSelectedContractDetails overwrites it
    ''' from the selected row.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngMCXContractId
        End Get
        Set(ByVal Value As Long)
            mlngMCXContractId = Value
        End Set
    End Property
#End Region

    Private Sub InitializeComponentCustom()
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    'reset all contract controls
    Private Sub ResetAllControls()
        ResetControls(tapMCXContract.Controls)
    End Sub

    'reset only the searchpanel section 
    Public Sub ResetSearchPanel()
        ' Besides clearing the contract controls, this reloads symbol choices and shows the docked
        ' contents hidden by ShowContracts.
        ResetControls(tapMCXContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(CInt(General.EX_MCX_VALUE), CInt(General.MKT_COMMODITIES_VALUE), "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    'fetch all the contract data from the database
    Private Function FetchAllData() As Boolean
        Dim lstrResult As String
        Dim ParamArr(0 To 3) As String
        Dim ValueArr(0 To 3) As String

        ' prepare the parameter string
        Dim blnIsRecordSelected As Boolean

        ' True here means there is no usable id (zero or negative), so the server is not called
        ' and False is returned.
        blnIsRecordSelected = (mlngMCXContractId <= 0)

        If blnIsRecordSelected Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor
        ParamArr(0) = MCXContractBean.f_Id
        ' The Long id is stored into the String array through implicit conversion.
        ValueArr(0) = mlngMCXContractId
        Try
            lstrResult = mobjGetDataForStock.GetDataFromServer(MCXContractBean.SERVLET_NAME_GET_MCX_CONTRACT_DETAILS, ParamArr, ValueArr, False, Nothing)
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCX inside FetchAllData" & ex.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A leading "1" marks a message reply whose text follows; an empty reply would make
        ' Substring throw here, outside the Try.
        If lstrResult.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(lstrResult.Substring(1), "", Me.Text, CustomDialogIcons.Information)
            FetchAllData = False
        Else
            ' mobjRecordHelper is replaced only on a data reply, so a failed fetch leaves the
            ' previous record in place.
            mobjRecordHelper = New RecordHelper(lstrResult)
            Me.Cursor = Cursors.Default
            FetchAllData = True
        End If

    End Function

    'fill the listbox with the results returned after search
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim lintIndex As Integer
        Dim lstrToken As String
        Dim lstrInstrument As String
        Dim lstrCode As String
        Dim lstrId As String
        Dim lstrDate As String
        Dim lstrStrike As String
        Dim lstrOption As String
        lstContract.SuspendLayout()

        lstContract.Items.Clear()

        Try
            'Show the Possible Combination for Requested Symbol
            FillUserHeader()
            ' Records below General.ROW_DATA_START are not data rows, so rows are read only when
            ' at least one lies at or beyond that index.
            If pobjRecordHelper.numberOfRecords() > General.ROW_DATA_START Then
                Dim lintEnd As Integer = pobjRecordHelper.numberOfRecords()
                For lintIndex = General.ROW_DATA_START To lintEnd - 1
                    ' Fields are read by name, and these names resolve through the header segment
                    ' that FillListView inserts into the reply.
                    lstrId = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_Token)
                    lstrInstrument = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_InstrumentName)
                    lstrCode = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_ContractCode)
                    lstrDate = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_ExpiryDate)
                    lstrStrike = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_StrikePrice)
                    lstrOption = pobjRecordHelper.getFieldByName(lintIndex, MCXContractBean.f_OptionType)
                    lstContract.Items.Add(New ContractItem(lstrId, lstrCode, lstrInstrument, lstrDate, lstrStrike, lstrOption, lstrToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCX inside FillContractListBox" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''''' click event on getselectedcontract button
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    ''''' click event on find button 
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ' clear all button click event
    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    'fill the listview header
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

    'sort the column by clicked column in order
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim lobj_Sort As New SortClass
        Try
            lobj_Sort.column = e.Column
            ' Clicking the same column twice sets AltSort and resets mintSelectedCol to -1. For
            ' example, clicking column 2 three times sorts normally, then with AltSort, then
            ' normally again.
            If mintSelectedCol = e.Column Then
                lobj_Sort.AltSort() = True
                mintSelectedCol = -1
            Else
                'sort Ascending or Descending
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = lobj_Sort
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCX inside lstContract_ColumnClick" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'show contracts using script info
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, _
                                ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means none, so the token box stays empty and is sent as an empty
            ' ContractID value.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            ' When the form is driven from outside, the search panel is hidden and the search runs
            ' immediately.
            dockmanger.HideAllContents()
            FillListView()
            ' The first result is selected and loaded automatically; with no results the detail
            ' controls are cleared instead.
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCX inside ShowContracts" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'fill the listview by searching the data
    Public Sub FillListView()
        Dim lobjRecordHelper As RecordHelper
        Dim lstrParamNames(0 To 7) As String
        Dim lstrParamValues(0 To 7) As String
        Dim lstrData As String
        Dim lstrResult As String = ""

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Only the symbol is required; the other search fields may be empty and are passed as
            ' they are.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Exclamation)
                txtSymbol.Focus()
                Return
            End If
            'Filling Array
            lstrParamNames(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            lstrParamValues(FetchParameters.Symbol) = txtSymbol.Text

            lstrParamNames(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
            lstrParamValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            lstrParamNames(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry date is converted by the utility into the long form used for the
            ' search parameter.
            lstrParamValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(CInt(General.EX_MCX_VALUE), ctlExpiryDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)

            lstrParamNames(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            lstrParamValues(FetchParameters.OptionType) = txtOptionType.Text

            lstrParamNames(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            lstrParamValues(FetchParameters.ContractID) = txtToken.Text

            ' Server failures are handled in this inner Try: it clears the list, disables detail
            ' lookup, shows the error and returns.
            Try
                lstrResult = mobjGetDataForStock.GetDataFromServer(MCXContractBean.SERVLET_NAME_MCX_CONTRACTS_SEARCH, lstrParamNames, lstrParamValues, False, Nothing)
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractMCX inside btnFind_Click" & ex.Message)
                lstContract.Items.Clear()
                btnGetSelectedContract.Enabled = False
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Information)
                Return
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' The reply is a message if it starts with "1" or if characters 2 to 5 read "NULL" in
            ' any case; either way the text from index 2 is shown. A reply shorter than six
            ' characters makes Substring throw, which the outer Catch only logs.
            If Not (lstrResult.Substring(0, 1) = "1" OrElse lstrResult.Substring(2, 4).ToUpper = "NULL") Then
                ' Inserts the column-name segment at the first "~". For example, "X~rest" becomes
                ' "X~7|~MCID|...|MCOptionType~rest", so RecordHelper can find fields by name. With
                ' no "~", IndexOf returns -1, Substring throws and the outer Catch logs it.
                lstrData = lstrResult.Substring(0, lstrResult.IndexOf("~")) + "~7|~MCID|MCToken|MCInstrumentName|MCContractCode|MCExpiryDate|MCStrikePrice|MCOptionType" + lstrResult.Substring(lstrResult.IndexOf("~"))
                lobjRecordHelper = New RecordHelper(lstrData)
                btnGetSelectedContract.Enabled = True
                FillContractListBox(lobjRecordHelper)
            Else
                lstContract.Items.Clear()
                MyMessage.Show(lstrResult.Substring(2), "", Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCX inside btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'get the selected row the contract record
    Public Sub GetSelectedContractDetails()

        Try
            Dim lobjContractItem As ContractItem
            ' Without a selection, the user is told to pick a contract and nothing is fetched.
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            If lstContract.SelectedItems.Count > 0 Then
                tapMCXContract.Enabled = True
                ' The cast holds because FillContractListBox adds only ContractItem objects to
                ' lstContract.
                lobjContractItem = lstContract.SelectedItems(0)
                mlngMCXContractId = lobjContractItem.Id
                If FetchAllData() Then
                    ' Maps the ROW_COLUMN_NAME header row onto the ROW_DATA_START data row of the
                    ' fetched record to fill the detail controls by field name.
                    FillConrolsWithValues(tapMCXContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Information)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Keydown event on contract form to close it on the escape key
    Private Sub frmContractMCX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form directly.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    ' Double click event on List box
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' A double-click loads the clicked row through the same path as the button.
        GetSelectedContractDetails()
    End Sub

    'KeyDown event on List Contract box to check whether the enter key is pressed.
    Private Sub lstContract_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        ' Enter goes through PerformClick, so it follows the same path as clicking
        ' btnGetSelectedContract.
        If e.KeyCode = System.Windows.Forms.Keys.Enter OrElse e.KeyCode = System.Windows.Forms.Keys.Enter Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the symbol box refreshes the expiry list for the typed symbol and instrument.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(CInt(General.EX_MCX_VALUE), CInt(General.MKT_COMMODITIES_VALUE), txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
