Option Explicit On

Imports System.Windows.Forms

Imports MagicLibrary
Imports CommonDialog
Imports Infrastructure

''' <summary>
''' Search screen for NSE commodity contracts: a search panel and result list on the left, and a
''' read-only detail tab filled from the server.
''' </summary>
Public Class frmContractNSEComm
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()
    End Sub

    Private Sub InitializeComponentCustom()
        ' to map special ascii key press used for ctl+a for combobox,ctl+1,2,.. for panel
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngNSECOMMContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
#End Region

    ''' <summary>
    ''' Positions of each search parameter and its value in the arrays sent by FillListView.
    ''' </summary>
    Public Enum FetchParameters
        Symbol = 0
        InstrumentType = 1
        ExpiryDate = 2
        OptionType = 3
        ContractID = 4
        SIZE = 5
    End Enum

#Region "Form Specific Methods.."

    Private Sub frmContractNSEComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetInstance is reached through a field that is still Nothing, which works only because
        ' GetInstance is Shared. The field then holds the returned instance.
        mobjGetDataForStock = mobjGetDataForStock.GetInstance
        mobjUtilityScrip = mobjUtilityScrip.GetInstance

        ' Expiry choices start as every NSE commodities expiry and are narrowed when the contract
        ' code box loses focus.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Exchange:=Constants.General.EX_NSE_VALUE, Market:=Constants.General.MKT_COMMODITIES_VALUE)

        ' to fill in the textbox txtSymbol with the list of stock symbols
        txtNCCContractCode.Choices = mobjUtilityScrip.GetScriptSymbols(Exchange:=Constants.General.EX_NSE_VALUE, Market:=Constants.General.MKT_COMMODITIES_VALUE)


        ' to disable the button get selected contract---user is not suppose to click it until and unless some value for contract is selected
        btnGetSelectedContract.Enabled = False

        ' to disable all the tabs in contract detail panel
        EnableDisableControls(tabNSECOMMContract.Controls, False)

        ' To show the SearchPanel
        ShowDockableMsgPnl(Me, Me.pnlFindContract, "NSECOMMContracts Search", FormDockManager.epnlSearchCriteria, Me.pnlAllControls, Me.dockmanger)

    End Sub

    Public Property Id() As Long
        Get
            Return mlngNSECOMMContractId
        End Get
        Set(ByVal Value As Long)
            mlngNSECOMMContractId = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the detail tab is cleared here, and the search fields keep their values.
    ''' </summary>
    Private Sub ResetAllControls()
        ' To reset all the controls on the form
        ResetControls(tabNSECOMMContract.Controls)
    End Sub

    ''' <summary>
    ''' Besides clearing the detail tab, this clears every search field, reloads the symbol choices
    ''' and shows the docked panels again.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ' To reset all the controls on the form
        ResetControls(tabNSECOMMContract.Controls)
        txtNCCContractCode.Text = ""
        txtNCCContractCode.Choices = mobjUtilityScrip.GetScriptSymbols(Exchange:=Constants.General.EX_NSE_VALUE, Market:=Constants.General.MKT_COMMODITIES_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""

        dockmanger.ShowAllContents()
    End Sub

    Private Function FetchAllData() As Boolean
        ' this function is called every time to get the contract details

        ' only to fetch a header record with contract id as the key field
        Dim lstrFields(3), lstrValues(3), lstrData As String

        ' An id of zero or less means no contract is chosen, so no server call is made.
        If mlngNSECOMMContractId <= 0 Then Return False

        Me.Cursor = Cursors.WaitCursor
        lstrFields(0) = Constants.NSECommContractBean.f_Id
        lstrValues(0) = CStr(mlngNSECOMMContractId)

        Try
            ' To fetch the header-associated stock values 
            lstrData = mobjGetDataForStock.GetDataFromServer(Constants.NSECommContractBean.SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS, lstrFields, lstrValues, False, Nothing)

        Catch Ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside FetchAllData" & Ex.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' If there is any error
        If lstrData.Substring(0, 1) = "1" Then
            ' A leading "1" in the reply is an error, and the message text starts at index 1.
            Me.Cursor = Cursors.Default
            MyMessage.Show(lstrData.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False
        Else
            ' Kept in a field because GetSelectedContractDetails reads it to fill the detail tab.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the column headers and lists one row per contract record. Any error is logged and
    ''' leaves the list as far as it got.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        lstContract.SuspendLayout()
        ' to clear the listview display
        lstContract.Items.Clear()

        Try
            ' To fill the column headers
            FillUserHeader()

            Dim lintNoOfRecs As Integer
            ' Rows before ROW_DATA_START hold header data, so the count must exceed it for any
            ' contract to be listed. Otherwise the list stays empty apart from the column headers.
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                Dim lintCtr As Integer
                Dim lstrContractId As String, lstrSymbol As String
                Dim lstrInstrument As String, lstrExpirtDate As String
                Dim lstrStrikePrice As String
                Dim lstrOptionType As String, lstrToken As String

                ' To read the no of records obtained
                lintNoOfRecs = pobjRecordHelper.numberOfRecords

                ' Only data rows are read, from ROW_DATA_START up to the last record.
                For lintCtr = Constants.General.ROW_DATA_START To lintNoOfRecs - 1
                    lstrContractId = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_Token)
                    lstrInstrument = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_InstrumentName)
                    lstrSymbol = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_Symbol)
                    lstrExpirtDate = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintCtr, Constants.NSECommContractBean.f_OptionType)

                    lstContract.Items.Add(New ContractItem(lstrContractId, lstrSymbol, lstrInstrument, lstrExpirtDate, lstrStrikePrice, lstrOptionType, lstrToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch Ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside FillContractListBox" & Ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Form Level Events"

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' calls when find button is clicked to filllistview with differnt contracts
        FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ' calls when clear button is clicked to reset the controls
        ResetAllControls()
    End Sub

#End Region

#Region "Contract Listview Business Specific"

    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' The Id column has zero width, so it is hidden but still part of each row.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Contract Code", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        'Purpose : This event fires when the Column Header of LstItems listview is clicked
        'This event is used to sort the column.

        'Actual Code to sort the listview
        Dim objSort As New InheritedList.InheritedList.SortClass
        Try
            objSort.column = e.Column

            ' A second click on the same column sorts with AltSort and then forgets the column. A
            ' third click sorts that column the default way again.
            If mintSelectedCol = e.Column Then
                objSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = objSort
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside lstContract_ColumnClick" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try

            'Purpose : This routine fills the Contracts Listview box with the
            'contracts returned from the database. Then selects the first
            'item. The user can select any contract from here now.

            'Start with the base criteria of the filter
            txtNCCContractCode.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType


            ' A token of zero means no token filter, so an empty value is sent.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If

            ' The search panel is hidden here. ResetSearchPanel shows it again.
            dockmanger.HideAllContents()

            FillListView()

            ' The first match is selected and its details are loaded at once. With no match the
            ' detail controls are cleared instead.
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                GetSelectedContractDetails()
            Else
                ResetAllControls()
            End If
        Catch Ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside ShowContracts" & Ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Sends the search filters to the server and fills the contract list, or shows the server's
    ''' message when nothing matches.
    ''' </summary>
    Public Sub FillListView()
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrSearchParams(7) As String
        Dim lstrSearchValues(7) As String
        Dim lstrData As String
        Dim lstrServerResponse As String = ""

        ' showing the status for reading data
        Me.Cursor = Cursors.WaitCursor ' Shows an hour glass
        Try

            ' Contract code is the only required filter, and the other search fields may be left
            ' empty.
            If (txtNCCContractCode.Text = "") Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtNCCContractCode.Focus()
                Exit Sub
            End If


            'setting all the parameters in array based on which search has to be done
            lstrSearchParams(FetchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            lstrSearchValues(FetchParameters.Symbol) = txtNCCContractCode.Text
            lstrSearchParams(FetchParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            lstrSearchValues(FetchParameters.InstrumentType) = txtInstrumentName.Text
            lstrSearchParams(FetchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry is turned into its long form for NSE commodities before it is
            ' sent.
            lstrSearchValues(FetchParameters.ExpiryDate) = mobjUtilityScrip.GetLongExpiryDateForScript(Constants.General.EX_NSE_VALUE, ctlExpiryDate.ExpiryDate, Constants.General.MKT_COMMODITIES_VALUE)
            lstrSearchParams(FetchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            lstrSearchValues(FetchParameters.OptionType) = txtOptionType.Text
            lstrSearchParams(FetchParameters.ContractID) = Constants.SearchConstants.PARAMCONTRACTID
            lstrSearchValues(FetchParameters.ContractID) = txtToken.Text

            Try
                'filling the listbox with all the contracts
                lstrServerResponse = mobjGetDataForStock.GetDataFromServer(Constants.NSECommContractBean.SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH, lstrSearchParams, lstrSearchValues, False, Nothing)
            Catch Ex As Exception
                Logger.WriteLog("Error in frmContractNSECOMM inside btnFind_Click" & Ex.Message)
                lstContract.Items.Clear()
                Me.Cursor = Cursors.Default
                MyMessage.Show(Ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' reading data response from the database acesss
            Dim lblnShowMsg As Integer
            ' A leading "1" marks a server error, and "NULL" at index 2 means no contract matched.
            ' Either way the text from index 2 on is shown to the user.
            If ((lstrServerResponse.Substring(0, 1) = "1") OrElse (lstrServerResponse.Substring(2, 4).ToUpper = "NULL")) Then
                ' if no matching record is found in the database
                lblnShowMsg = 0
            Else
                lblnShowMsg = 1
            End If

            If (lblnShowMsg) Then
                'Fill the Listbox called FillContractListBox, to display the appropriate contracts
                ' Here We should build a header record to be passed for the stock header
                ' based on our requirement
                lstrData = lstrServerResponse.Substring(0, lstrServerResponse.IndexOf("~")) & _
                        "~7|~NCCID|NCCToken|NCCInstrumentName|NCCContractCode|NCCExpiryDate|NCCStrikePrice|NCCOptionType" & _
                        lstrServerResponse.Substring(lstrServerResponse.IndexOf("~"))
                ' The search reply has no column-name record, so one is spliced in before the
                ' first "~": "7|" followed by seven field names. RecordHelper needs it to look
                ' fields up by name, and the names and count must match what getFieldByName asks
                ' for in FillContractListBox.
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
                ' Get Selected Contract stays disabled from Load until a search returns rows.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(lobjRecordHelper)
            Else
                lstContract.Items.Clear()
                MyMessage.Show(lstrServerResponse.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECOMM inside btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub GetSelectedContractDetails()

        Try
            If (lstContract.SelectedItems.Count = 0) Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            If (lstContract.SelectedItems.Count > 0) Then
                ' To ensure that the tabs are enabled and can be clicked
                tabNSECOMMContract.Enabled = True
                Dim lobjClickedContract As ContractItem
                lobjClickedContract = lstContract.SelectedItems(0)
                ' This id is what FetchAllData sends as the key field.
                mlngNSECOMMContractId = lobjClickedContract.Id

                If FetchAllData() = True Then
                    ' Detail values come from the ROW_DATA_START row, and controls are matched by
                    ' the names in the ROW_COLUMN_NAME record.
                    FillConrolsWithValues(tabNSECOMMContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, Me.mobjRecordHelper, Me)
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

#Region " Detail Form Related Code"

#Region " Form Level Events"

    Private Sub frmContractNSECOMM_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' To close the form on press of Esc key
        If e.KeyCode = Keys.Escape Then
            ' This fires for Esc anywhere on the form because KeyPreview is set in the designer.
            Me.Close()
        End If
    End Sub

#End Region

#End Region

#Region "list Event Handlers"

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' Event that is fired on double action on any item of the list
        GetSelectedContractDetails()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        ' To capture the Enter key
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The expiry choices are narrowed to the entered code and instrument name. This is skipped
    ''' until Load has set mobjUtilityScrip.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNCCContractCode.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.MKT_COMMODITIES_VALUE, txtNCCContractCode.Text, txtInstrumentName.Text, False, False)
        End If

    End Sub

#End Region

End Class
