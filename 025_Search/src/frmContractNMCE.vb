' Searches NMCE commodity contracts and shows the full details of one chosen contract. On load the
' form fills the symbol choices and expiry dates from the script utility singleton, disables the
' detail tab and docks the search criteria panel. A search, started from btnFind or ShowContracts,
' sends the criteria to the contract-search servlet, adds column names to the reply and lists each
' row in lstContract. Choosing a row stores its Id in mlngNMCEContractId, FetchAllData loads that
' contract's record into mobjRecordHelper, and the detail tab's controls are filled from it. A
' server reply whose first character is "1" is treated as an error, and its message follows that
' character.
Imports Constants
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Utilities.UtilityKeyEvents
Imports InheritedList.InheritedList
Imports GUI
Imports Infrastructure
Imports CommonDialog


Public Class frmContractNMCE
    Inherits cmpForm

    ''' <summary>
    ''' Holds the parsed detail record from the last successful FetchAllData;
    ''' GetSelectedNMCEContractDetails reads it only after a fetch has returned True.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' The contract to load in detail, set through the Id property or from the selected list item;
    ''' a value of zero or below makes FetchAllData return False without calling the server.
    ''' </summary>
    Private mlngNMCEContractId As Long
    ''' <summary>
    ''' The last column clicked in lstContract, or -1 once a repeated click has switched to the
    ''' alternate sort.
    ''' </summary>
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As UtilityScript

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    ''' <summary>
    ''' Both singletons are fetched here before any call that uses them, which is why
    ''' txtSymbol_LostFocus checks mobjUtilityScrip for Nothing.
    ''' </summary>
    Private Sub frmNMCEContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_NMCE_VALUE, General.MKT_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NMCE_VALUE, General.MKT_COMMODITIES_VALUE, "", "", False, False, "", "")
        ' The detail controls start disabled; selecting a contract enables the tab.
        EnableDisableControls(tapNMCEContract.Controls, False)
        ' Stays off until FillListView has filled the list from a successful search.
        btnGetSelectedContract.Enabled = False
        ShowDockableMsgPnl(Me, pnlFindContract, "NMCEContracts Search.", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' Setting this only stores the Id; nothing is fetched until FetchAllData runs.
    ''' </summary>
    Public Shadows Property Id() As Long
        Set(ByVal Value As Long)
            mlngNMCEContractId = Value
        End Set
        Get
            Id = mlngNMCEContractId
        End Get
    End Property

    Private Sub InitializeComponentCustom()
        txtNMToken.Tag = General.NUMERIC_TAG
        txtNMMarketLot.Tag = General.NUMERIC_TAG
        txtNMTickSize.Tag = General.NUMERIC_TAG
        MapSpecialKeyPressEvent(Controls)
    End Sub

    ''' <summary>
    ''' Only "1" or "Y", after trimming, checks the box; anything else, including "y" or an empty
    ''' string, clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub


    Private Sub ResetAllControls()
        ResetControls(tapNMCEContract.Controls)
    End Sub

    ''' <summary>
    ''' Clears both the detail tab and the search criteria, reloads the symbol choices with the same
    ''' filter used on load, and shows the docked panels again after ShowContracts has hidden them.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tapNMCEContract.Controls)

        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NMCE_VALUE, General.MKT_COMMODITIES_VALUE, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub


    ''' <summary>
    ''' Returns True only when mobjRecordHelper has been replaced with a freshly parsed record. A
    ''' thrown error or an error reply clears the detail tab and shows the message. For example, the
    ''' reply "1Contract not found" shows "Contract not found".
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim arrstrParametersNames(3) As String
        Dim arrstrParameters(3) As String
        Dim strData As String

        If mlngNMCEContractId <= 0 Then
            Return False
        Else
            Me.Cursor = Cursors.WaitCursor

            arrstrParametersNames(0) = NMCEContractBean.f_Id
            ' The Long Id is converted to text implicitly, so 42 is sent as "42".
            arrstrParameters(0) = mlngNMCEContractId

            Try
                strData = mobjGetDataForStock.GetDataFromServer(NMCEContractBean.SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS, arrstrParametersNames, arrstrParameters, False, Nothing)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Infrastructure.Logger.WriteLog("Error in frmContractNMCE inside FetchAllData" & ex.Message)
                ResetAllControls()
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Return False
            Finally
                Me.Cursor = Cursors.Default
            End Try


            If strData.Substring(0, 1) = "1" Then
                Me.Cursor = Cursors.Default
                ResetAllControls()
                MyMessage.Show(strData.Substring(1), "", Me.Text, CustomDialogIcons.Error)
                Return False
            Else
                mobjRecordHelper = New RecordHelper(strData)
            End If

            Me.Cursor = Cursors.Default
            Return True
        End If

    End Function


    ''' <summary>
    ''' Rebuilds the column headers and adds one ContractItem for each data row. Rows before
    ''' General.ROW_DATA_START are skipped. When the record count does not exceed that start index,
    ''' only the headers remain. An exception is logged, and the list keeps whatever rows were
    ''' already added.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim intCounter As Integer
        Dim intFieldCount As Integer
        Dim strExpiryDate As String
        Dim strSeriesType As String
        Dim strId As String
        Dim strToken, strSeriesCode, strStrikePrice, strOptionType As String

        lstContract.SuspendLayout()
        lstContract.Items.Clear()

        Try
            FillUserHeader()

            If pobjRecordHelper.numberOfRecords() > General.ROW_DATA_START Then
                intFieldCount = pobjRecordHelper.numberOfRecords()
                For intCounter = General.ROW_DATA_START To intFieldCount - 1


                    ' Every field name read here must be one of the names FillListView adds to the
                    ' reply header.
                    strId = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_Token)
                    strSeriesType = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_InstrumentType)
                    strSeriesCode = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_SeriesCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intCounter, NMCEContractBean.f_OptionStyle)

                    lstContract.Items.Add(New ContractItem(strId, strSeriesCode, strSeriesType, strExpiryDate, strStrikePrice, strOptionType, strToken))

                Next

            End If

            lstContract.ResumeLayout()

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside FillContractListBox" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Uses only the first selected item. Controls are filled from the data row at ROW_DATA_START,
    ''' and values are matched to them through the column names at ROW_COLUMN_NAME.
    ''' </summary>
    Private Sub GetSelectedNMCEContractDetails()
        Dim objContract As ContractItem

        Try

            If lstContract.SelectedItems.Count > 0 Then

                tapNMCEContract.Enabled = True
                objContract = lstContract.SelectedItems(0)
                mlngNMCEContractId = objContract.Id
                If FetchAllData() Then
                    FillConrolsWithValues(tapNMCEContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside btnGetSelectedContract_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click


        GetSelectedNMCEContractDetails()


    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Symbol is required. If it is empty, a message is shown and the method exits before any
    ''' server call, and the Finally block still restores the cursor. The criteria are sent as
    ''' parallel name and value arrays indexed by FetchParameters.
    ''' </summary>
    Private Sub FillListView()
        Dim strData As String
        Dim objRecHelper As RecordSplitter.RecordHelper
        Dim strDelimitedParamValues(7) As String
        Dim strDelimitedParamNames(7) As String

        Dim intCount As Integer
        Dim strServerData As String = ""
        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()
        Try

            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Text, CustomDialogIcons.Exclamation)
                txtSymbol.Focus()
                Exit Sub
            End If

            strDelimitedParamNames(FetchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            strDelimitedParamValues(FetchParameters.Symbol) = txtSymbol.Text


            strDelimitedParamNames(FetchParameters.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
            strDelimitedParamValues(FetchParameters.InstrumentType) = txtInstrumentName.Text

            strDelimitedParamNames(FetchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry chosen in ctlExpiryDate is converted by the script utility before it is
            ' sent as a search criterion.
            strDelimitedParamValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_NMCE_VALUE, ctlExpiryDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)

            strDelimitedParamNames(FetchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            strDelimitedParamValues(FetchParameters.OptionType) = txtOptionType.Text

            strDelimitedParamNames(FetchParameters.ContractID) = SearchConstants.PARAMCONTRACTID
            strDelimitedParamValues(FetchParameters.ContractID) = txtToken.Text

            ' If the call fails, its message is shown here and strServerData keeps its empty
            ' initial value.
            Try
                strServerData = mobjGetDataForStock.GetDataFromServer(NMCEContractBean.SERVLET_NAME_NMCE_CONTRACTS_SEARCH, strDelimitedParamNames, strDelimitedParamValues, False, Nothing)
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
            End Try

            ' The reply counts as holding no rows when it starts with "1" or when characters 2 to
            ' 5 read NULL. For example, "0~NULL" gives 0, and the message then shows "NULL".
            If strServerData.Substring(0, 1) = "1" OrElse strServerData.Substring(2, 4).ToUpper() = "NULL" Then
                intCount = 0
            Else
                intCount = 1
            End If

            ' A nonzero Integer converts to True here, so the value 1 means rows were returned.
            If intCount Then
                ' The search reply carries no column names, so a header row naming seven fields is
                ' spliced in after the first "~" segment. This lets RecordHelper resolve fields by
                ' name. For example, "0~rows" becomes "0~7|~NMID|...|NMOptionStyle~rows". These
                ' names and their count must stay in step with the fields FillContractListBox
                ' reads.
                strData = strServerData.Substring(0, strServerData.IndexOf("~")) & "~7|~NMID|NMToken|NMInstrumentType|NMSeriesCode|NMExpiryDate|NMStrikePrice|NMOptionStyle" & strServerData.Substring(strServerData.IndexOf("~"))


                objRecHelper = New RecordSplitter.RecordHelper(strData)
                FillContractListBox(objRecHelper)
                ' The get-details button is enabled only after a list has been filled.
                btnGetSelectedContract.Enabled = True
            Else
                ' Everything from the third character on is shown as the message, which skips the
                ' leading flag and separator.
                MyMessage.Show(strServerData.Substring(2), "", Me.Text, CustomDialogIcons.Error)

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is hidden while staying part of each row.
    ''' </summary>
    Private Sub FillUserHeader()

        lstContract.Columns.Clear()
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' A second click on the same column sorts with AltSort and resets mintSelectedCol to -1, so a
    ''' third click sorts normally again. For example, clicks on column 2 go normal, alternate,
    ''' normal. Assigning ListViewItemSorter makes the ListView re-sort.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objSort As SortClass = New SortClass
        Try
            objSort.column = e.Column
            If mintSelectedCol = e.Column Then
                objSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = objSort

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside lstContract_ColumnClick" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs a search from caller-supplied criteria, where a token of 0 means no token filter. The
    ''' docked panels are hidden and the search runs. The first result is then selected and its
    ''' details are loaded; with no results, the detail tab is cleared.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType

            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                ' The Long token is converted to text implicitly.
                txtToken.Text = plngToken
            End If

            dockmanger.HideAllContents()
            FillListView()
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedNMCEContractDetails()
            Else
                ResetAllControls()
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNMCE inside ShowContracts" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContractNMCE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedNMCEContractDetails()
    End Sub

    ''' <summary>
    ''' Narrows the expiry dates to the symbol and instrument entered. The Nothing check covers a
    ''' focus loss before Load has fetched the utility instance.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_NMCE_VALUE, General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

#Region " Class Level Enums "

    ''' <summary>
    ''' Members index the name and value arrays in FillListView, starting from 0 for Symbol.
    ''' </summary>
    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

#End Region


End Class
