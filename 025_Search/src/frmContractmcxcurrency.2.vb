Imports CommonDialog
Imports Constants
Imports Constants.SearchConstants
Imports GUI
Imports Infrastructure
Imports RecordSplitter
Imports Utilities

Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

#Region "Controls"
#End Region

#Region "Class level variables"
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Create object of getdata for stock class.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmContractMCX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilitiesHelper.UtilityScript.GetInstance()
        ' Before any symbol is entered, the expiry list holds every MCX currency expiry.
        ' txtSymbol_LostFocus narrows it later.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_MCX_VALUE, General.MKT_CURRENCY_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_MCX_VALUE, General.MKT_CURRENCY_VALUE)
        btnGetSelectedContract.Enabled = False
        ' Detail controls stay disabled until a contract is picked and its details are loaded.
        modGeneric.EnableDisableControls(tapMCXCurrencyContract.Controls, False)
        modGeneric.ShowDockableMsgPnl(Me, pnlFindContract, "MCXCurrencyContracts Search", FormDockManager.epnlSearchCriteria, Me.pnlAllControls, Me.dockmanger)

    End Sub

    ''' <summary>
    ''' For Clicking on getting the selected contract details.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' For Clicking on Find Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' For Clicking on ClearAll button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' For Sorting the listitem list on the basis of column selected.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objSortClass As New InheritedList.InheritedList.SortClass
        Try
            objSortClass.column = e.Column
            ' Clicking the same column a second time sorts it the alternate way and clears the
            ' remembered column. A third click then sorts it the default way again, for example
            ' column 2: default, alternate, default.
            If mintSelectedCol = e.Column Then
                objSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            Me.lstContract.ListViewItemSorter = objSortClass
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCXCurrency inside lstContract_ColumnClick" & ex.Message)
        Finally
            ' The cursor is restored whether or not setting the sorter failed.
            Me.Cursor = Cursors.Default
        End Try


    End Sub
#End Region

#Region "Properties"
    Public Property Id() As Long
        Get
            Return mlngMCXContractId
        End Get
        Set(ByVal value As Long)
            mlngMCXContractId = value
        End Set
    End Property
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Initializes the component.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponentCustom()
        'Hanlding the Firing on certain hot Keys pressing.
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Resets all controls on Screen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetAllControls()
        modGeneric.ResetControls(tapMCXCurrencyContract.Controls)
    End Sub

    ''' <summary>
    ''' Resets search panel controls and empty the list view
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetSearchPanel()
        modGeneric.ResetControls(tapMCXCurrencyContract.Controls)
        txtSymbol.Text = ""
        ' The symbol suggestions are fetched again on every reset of the search panel.
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_MCX_VALUE, General.MKT_CURRENCY_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        Me.dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Fetching All the data from server for the selected contract
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FetchAllData() As Boolean

        Dim lstrQueryParamsNames(3) As String
        Dim lstrQueryParamsValues(3) As String
        Dim lstrData As String

        'Check from where it is called
        If mlngMCXContractId <= 0 Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor

        'Take arguments to fetch Curreny Contract Id
        lstrQueryParamsNames(0) = MCXCurrencyContractBean.f_Id
        ' Only slot 0 is filled, and the Long is turned into a String on assignment. The other
        ' three slots go to the server as Nothing.
        lstrQueryParamsValues(0) = mlngMCXContractId

        'Try to fetch the server data with above defined parameters
        Try
            lstrData = mobjGetDataForStock.GetDataFromServer(MCXCurrencyContractBean.SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS, lstrQueryParamsNames, lstrQueryParamsValues)

        Catch ex As Exception
            Logger.WriteLog("Error in frmMCXCurrencyContract inside FetchAllData" & ex.Message)
            Return False

        Finally
            Me.Cursor = Cursors.Default
        End Try

        'Return of data is not comletetly passed 
        If lstrData.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(lstrData.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False
            'Data is successfully returned from the server.
        Else
            mobjRecordHelper = New RecordHelper(lstrData)
            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Fill the contracts listbox(List view) with the input passed.
    ''' </summary>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks></remarks>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim lintRowCount As Integer
        Dim lintTotalRows As Integer
        Dim lstrContracCode As String
        Dim lstrExpiry As String
        Dim lstrStrikePrice As String
        Dim lstrOptioType As String
        Dim lstrToken As String
        Dim lstrId As String
        Dim lstrInstrument As String

        Me.lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            ' Columns are cleared and rebuilt on every fill so repeated searches do not stack
            ' duplicate headers.
            FillUserHeader()
            ' Records before ROW_DATA_START are header records, so the loop runs only when at
            ' least one data row follows them.
            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                lintTotalRows = pobjRecordHelper.numberOfRecords
                For lintRowCount = General.ROW_DATA_START To lintTotalRows - 1
                    lstrId = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_Token)
                    lstrInstrument = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_InstrumentType)
                    lstrContracCode = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_ContractCode)
                    lstrExpiry = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_StrikePrice)
                    lstrOptioType = pobjRecordHelper.getFieldByName(lintRowCount, MCXCurrencyContractBean.f_OptionType)
                    lstContract.Items.Add(New modGeneric.ContractItem(lstrId, lstrContracCode, lstrInstrument, lstrExpiry, lstrStrikePrice, lstrOptioType, lstrToken))
                Next
            End If
            Me.lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCXCurrency inside FillContractListBox" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' For Header in list view which is consistent to each user.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' A width of 0 keeps the Id column out of view while it stays part of each item for
        ' loading details.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

#End Region

#Region "Public Methods"


    ''' <summary>
    ''' For showing find view also from outside
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <param name="plngToken"></param>
    ''' <remarks></remarks>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token filter, so the box is left empty rather than showing
            ' "0".
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = CStr(plngToken)
            End If
            ' The search panel is hidden before searching. The first match is then selected and
            ' loaded, and when there is none, the form is cleared.
            dockmanger.HideAllContents()
            lstContract.Items.Clear()
            FillListView()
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


    ''' <summary>
    ''' Fills the Listview according to the input given by the user on the GUI.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillListView()
        ' Eight slots are allocated but only 0 to 4 are filled, in the order given by
        ' FetchParameters. Slots 5 to 7 are sent as Nothing.
        Dim lstrQueryParamsValues(7) As String
        Dim lstrQueryParamsNames(7) As String
        Dim lstrData As String
        Dim lstrFilteredData As String
        ' If the server call fails, the error is shown, the list is cleared and the search stops
        ' instead of listing stale data.
        lstrData = ""

        Me.Cursor = Cursors.WaitCursor
        Try

            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Return
            End If

            'Take arguments for Filling the list according to the option entered on the screen.
            lstrQueryParamsNames(0) = PARAMSYMBOL
            lstrQueryParamsValues(0) = txtSymbol.Text

            lstrQueryParamsNames(1) = PARAMINSTRUMENTTYPE
            lstrQueryParamsValues(1) = txtInstrumentName.Text


            lstrQueryParamsNames(2) = PARAMEXPIRYDATE
            ' The expiry picked in the control is converted to the long form before it is sent as
            ' a filter.
            lstrQueryParamsValues(2) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_MCX_VALUE, ctlExpiryDate.ExpiryDate, General.MKT_CURRENCY_VALUE)

            lstrQueryParamsNames(3) = PARAMOPTIONTYPE
            lstrQueryParamsValues(3) = txtOptionType.Text

            lstrQueryParamsNames(4) = PARAMCONTRACTID
            lstrQueryParamsValues(4) = txtToken.Text

            Try
                'Call now the function to fetch data from the Server.
                lstrData = mobjGetDataForStock.GetDataFromServer(MCXCurrencyContractBean.SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH, lstrQueryParamsNames, lstrQueryParamsValues)
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractMCXCURRENCY inside btnFind_Click" & ex.Message)
                lstContract.Items.Clear()
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Return
            Finally
                Me.Cursor = Cursors.Default
            End Try

            'Check if the data returned from the server is ok or not
            If lstrData.Substring(0, 1) = "1" OrElse lstrData.Substring(2, 4).ToUpper = "NULL" Then
                lstContract.Items.Clear()
                MyMessage.Show(lstrData.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            Else
                ' The server rows carry no column-name record, so a "7" column count and seven
                ' names are spliced in after the first "~" segment for RecordHelper to read.
                ' FillContractListBox looks fields up by the bean names, so this list, its count
                ' and those names must stay in step. A reply with no "~" raises here and is only
                ' logged by the outer Catch.
                lstrFilteredData = lstrData.Substring(0, lstrData.IndexOf("~")) + "~7" + "|~" + "MCCID|MCCToken|MCCInstrumentName|MCCContractCode|MCCExpiryDate" + "|MCCStrikePrice|MCCOptionType" + lstrData.Substring(lstrData.IndexOf("~"))
                Dim objRecordHelper As New RecordHelper(lstrFilteredData)
                ' Fetching details stays disabled from Load until a search has returned rows.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objRecordHelper)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractMCX inside btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' For Taking the id out of the selected contract in th elist and fetching the other details
    ''' corresponding to that id.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetSelectedContractDetails()
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            If (lstContract.SelectedItems.Count > 0) Then
                ' Load disabled the tab's controls, so the tab is enabled before the details are
                ' filled in.
                tapMCXCurrencyContract.Enabled = True
                Dim lobjCurrentContract As modGeneric.ContractItem = CType(lstContract.SelectedItems(0), modGeneric.ContractItem)
                ' The Id comes from the hidden first column as text. A value CLng cannot convert
                ' raises, and its message is shown by the Catch below.
                mlngMCXContractId = CLng(lobjCurrentContract.Id)
                If (FetchAllData()) Then
                    ' Values are read from the first data row of the detail reply, with column
                    ' names taken from the ROW_COLUMN_NAME record.
                    modGeneric.FillConrolsWithValues(tapMCXCurrencyContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, Me.mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Index constants.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum FetchParameters As Integer
        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum

#End Region

    ''' <summary>
    ''' For Escaping from the screen by pressing the ESC button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmContractMCX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' For taking the contract details corresponding to the selected id
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' For taking the contract details corresponding to the selected id
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub


    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ' Narrows the expiry list to the typed symbol and instrument. The Nothing check covers
            ' focus changes that fire before Load has set mobjUtilityScrip.
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_MCX_VALUE, General.MKT_CURRENCY_VALUE, txtSymbol.Text, txtInstrumentName.Text)
        End If

    End Sub
End Class
