' Searches NSE currency spread contracts and shows one contract's full details in a form. On load
' it fills the symbol choices and expiry list and disables the detail tab. Find turns the search
' fields into parallel parameter and value arrays, sends them to the server, adds a column header
' to the reply and lists the matching rows. Choosing a row by button, double-click or Enter stores
' its Id in mlngNSEContractId; FetchAllData then fetches that record into mobjRecordHelper, which
' fills the detail controls. ShowContracts takes the same detail path from outside the form, using
' the given token as the Id.
Option Explicit On
Imports System.ComponentModel
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents
Imports CommonDialog
Imports ExpiryDateControl
Imports Infrastructure
Imports RecordSplitter
Imports DataForStocks
Imports Constants
Imports Constants.General

Public Class frmNSECurrSpdContract
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the parsed detail reply from the last successful FetchAllData, which both detail
    ''' callers pass to FillConrolsWithValues; a failed fetch leaves the previous value in place.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Set from the selected list item or from the ShowContracts token, and read by FetchAllData,
    ''' which makes no request when it is zero or negative.
    ''' </summary>
    Dim mlngNSEContractId As Long 'needed for edit functionality
    Dim mobjGetDataForStock As DataForStocks.GetDataForStocks
    Dim mobjUtiliytScrip As UtilityScript
    ''' <summary>
    ''' Last column clicked for sorting, or -1 after a repeat click, so clicks on one column switch
    ''' between the normal and the alternate sort.
    ''' </summary>
    Dim mintSelectedCol As Integer
    ''' <summary>
    ''' The values are used as indexes into the parameter and value arrays in btnFind_Click, Symbol
    ''' at 0 through Token at 4.
    ''' </summary>
    Public Enum SearchParameters
        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token
        SIZE
    End Enum

    ''' <summary>
    ''' InitializeComponentCustom must run after InitializeComponent because it sets Tags and states
    ''' on the controls the designer creates.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()

    End Sub
    ''' <summary>
    ''' After Loading of current form load expiry dates for contract to be ready for filling up 
    '''  </summary>
    Private Sub frmNSECurrSpdContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both helpers are fetched here, so anything that uses them before Load has run would find
        ' Nothing; txtSymbol_LostFocus checks for this.
        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtiliytScrip = UtilityScript.GetInstance
        'fill combo box with the all the Expiry dates of NSE
        ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.FetchScriptExpiryDates(EX_NSE_VALUE, MKT_CURRENCY_VALUE)
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(EX_NSE_VALUE, MKT_CURRENCY_VALUE)
        ' The detail tab stays disabled until btnGetSelectedContract_Click enables it for a chosen
        ' contract.
        modGeneric.EnableDisableControls(Me.tapNSEContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, " NSE Currency Spread Contract Search.", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)
    End Sub

    ''' <summary>
    ''' NSE Contract Id to Edit 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Id() As Long
        Get
            Return mlngNSEContractId
        End Get
        Set(ByVal Value As Long)
            mlngNSEContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        txtNCURSPTOKEN1.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPBOARDLOTQTY1.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPTICKSIZE1.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPOPLOWPRICEDIFFERENCERANGE.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPInstrumentName2.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPSTRIKEPRICE2.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPSymbol2.Tag = Constants.General.NUMERIC_TAG
        txtNCURSPSeries2.Tag = Constants.General.NUMERIC_TAG
        btnGetSelectedContract.Enabled = False
        EnableDisableControls(Me.tapNSEContract.Controls, False)
        MapSpecialKeyPressEvent(Me.Controls)
    End Sub
    ''' <summary>
    ''' Resets all the controls on the page
    '''  </summary>
    Private Sub ResetAllControls()
        ' Clears only the detail tab; the search fields keep their text, so Clear All leaves the
        ' last search criteria in place.
        ResetControls(Me.tapNSEContract.Controls)
    End Sub
    ''' <summary>
    ''' Resets all the controls of the search panel and brings it to initial status
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetAllControls()
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(EX_NSE_VALUE, 400)
        txtInstrumentName.Text = ""
        ctlExpiryDate.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ' Reverses the HideAllContents call in ShowContracts, so the search panel becomes visible
        ' again.
        dockmanger.ShowAllContents()

    End Sub
    ''' <summary>
    ''' fetch all the data from the server for a given Id 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FetchAllData() As Boolean
        ' Only slot 0 carries a parameter: the contract Id sent to the detail request.
        Dim arrstrParam(3), arrstrValues(3) As String
        Dim strServerResponse As String

        ' With no valid Id no request is made, so ShowContracts with token 0 fills no details.
        If mlngNSEContractId <= 0 Then
            Return False
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        arrstrParam(0) = NSECurrencyContractBean.f_SPId
        arrstrValues(0) = mlngNSEContractId
        Try
            ' A thrown request is logged and reported as False, and Finally restores the cursor on
            ' both paths.
            strServerResponse = mobjGetDataForStock.GetDataFromServer(NSECurrencyContractBean.SERVLET_NAME_LIST_NSE_CURR_SPD_CONTRACT, arrstrParam, arrstrValues)
        Catch ex As Exception
            Logger.WriteLog("Error in frmNSECurrSpdContract in FetchAllData" & ex.Message)
            Return False
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
        ' A reply starting with "1" is a server error whose message follows; for example "1Not
        ' found" shows "Not found".
        If strServerResponse.Substring(0, 1) = "1" Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(strServerResponse.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False 'bail out when error occured
        End If
        ' The helper is replaced only after a reply that is not an error, which is what both
        ' callers rely on when they get True.
        mobjRecordHelper = New RecordSplitter.RecordHelper(strServerResponse)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Return True
    End Function

    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)

        ' Layout is suspended while the list is rebuilt so the items are added without a redraw
        ' for each one.
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            ' Columns are rebuilt on every fill, so any sort column remembered in mintSelectedCol
            ' refers to the new header set.
            FillUserHeader()
            ' Rows before ROW_DATA_START hold header data, so a reply with no more records than
            ' that adds no items.
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
                Dim intcounter As Integer
                Dim strExpiryDate As String
                Dim strInstrumentName As String
                Dim strOptionType As String
                Dim strSymbol As String
                Dim strToken As String
                Dim strStrikePrice As String
                Dim strId As String

                'record 0 => total records
                'loop starts from record 1 as record 0 only contains size of the recordset
                For intcounter = ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    ' Fields are read by name, which works because btnFind_Click inserts a row of
                    ' column names into the reply before building this helper.
                    strId = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_Token)
                    strInstrumentName = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intcounter, NSEContractBean.f_OptionType)
                    ' The Id kept in each ContractItem is what btnGetSelectedContract_Click later
                    ' uses to fetch the full record.
                    lstContract.Items.Add(New ContractItem(strId, strSymbol, strInstrumentName, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmNSECurrSpdContract inside FillContractListBox" & ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' This method gets Contract to be edited
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Try
            ' With nothing selected the user is told to pick a contract and no request is made.
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            If lstContract.SelectedItems.Count > 0 Then
                'Get selected Contract Bean
                tapNSEContract.Enabled = True
                ' Only the first selected item is used, even if several are selected.
                Dim objNSEContract As ContractItem = CType(lstContract.SelectedItems(0), ContractItem)
                'populate the selected contract
                mlngNSEContractId = objNSEContract.Id
                'get all the data from server
                If FetchAllData() Then
                    'fill it on the forms controls
                    FillConrolsWithValues(Me.tapNSEContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            ' Any error from the fetch or the fill is shown to the user rather than logged.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' Filled by SearchParameters index, so each parameter name sits at the same position as
        ' its value.
        Dim arrstrParam(7), arrstrValues(7) As String
        Dim strServerResponse As String = ""
        Dim objRecordHelper As RecordHelper
        Dim strResponse As String

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor 'show the hour glass cursor

        Try
            ' Symbol is the only required field; leaving through Exit Sub still runs the outer
            ' Finally, which restores the cursor.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Exit Sub
            End If
            'populate the array with the data from the controls on screen
            arrstrParam(SearchParameters.Symbol) = SearchConstants.PARAMSYMBOL
            arrstrValues(SearchParameters.Symbol) = txtSymbol.Text
            arrstrParam(SearchParameters.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
            arrstrValues(SearchParameters.InstrumentName) = txtInstrumentName.Text
            arrstrParam(SearchParameters.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry date is converted by the script utility into the long form sent to
            ' the server.
            arrstrValues(SearchParameters.ExpiryDate) = mobjUtiliytScrip.GetLongExpiryDateForScript(EX_NSE_VALUE, ctlExpiryDate.ExpiryDate)
            arrstrParam(SearchParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            arrstrValues(SearchParameters.OptionType) = txtOptionType.Text
            arrstrParam(SearchParameters.Token) = SearchConstants.PARAMCONTRACTID
            arrstrValues(SearchParameters.Token) = txtToken.Text
            Try
                ' A failed request is handled here by logging, showing the message and exiting, so
                ' the reply checks below only see a returned string.
                strServerResponse = mobjGetDataForStock.GetDataFromServer(NSECurrencyContractBean.SERVLET_NAME_NSE_CURR_SPD_CONTRACTS_SEARCH, arrstrParam, arrstrValues)
            Catch ex As Exception
                Logger.WriteLog("Error in frmNSECurrSpdContract inside btnFind_Click" & ex.Message)
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Finally
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End Try
            ' A leading "1" marks a server error, and "NULL" in characters 2 to 5 means no
            ' matches. Both show the text from character 2 on. AndAlso skips the "NULL" test when
            ' the reply starts with "1".
            If strServerResponse.Substring(0, 1) <> "1" AndAlso strServerResponse.Substring(2, 4).ToUpper <> "NULL" Then
                ' Keeps the text before the first "~", inserts "~7|~" and the seven column names,
                ' then appends the rest from that "~"; a reply "A~rows" becomes
                ' "A~7|~NCURSPID|...|NCURSpOptionType1~rows". With no "~", IndexOf gives -1,
                ' Substring throws and the outer handler logs it.
                strResponse = strServerResponse.Substring(0, strServerResponse.IndexOf("~")) & _
                "~7|~NCURSPID|NCURSPTOKEN1|NCURSpInstrumentName1|NCURSpSymbol1|NCURSPEXPIRYDATE1|NCURSPSTRIKEPRICE1|NCURSpOptionType1" & _
                strServerResponse.Substring(strServerResponse.IndexOf("~"))

                objRecordHelper = New RecordHelper(strResponse)

                ' The Get button is enabled only once a search has returned rows to choose from.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objRecordHelper)
            Else
                MyMessage.Show(strServerResponse.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmNSECurrSpdContract inside  btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ' Same as ResetAllControls: it clears the detail tab and leaves the search fields alone.
        ResetAllControls()
    End Sub
    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' Width 0 hides the Id column but keeps it as the first column, in the same order as the
        ' ContractItem constructor arguments.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim oCompare As InheritedList.InheritedList.SortClass
        oCompare = New InheritedList.InheritedList.SortClass

        Try
            oCompare.column = e.Column
            ' A second click on the same column turns on AltSort and forgets the column, so a
            ' third click sorts normally again.
            If mintSelectedCol = e.Column Then
                oCompare.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a new sorter makes the ListView sort its items at once.
            lstContract.ListViewItemSorter = oCompare
        Catch ex As Exception
            Logger.WriteLog("Error in frmNSECurrSpdContract inside lstContract_ColumnClick" & ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Function is used to show contracts in the listbox with given parametes which will auto launch 
    ''' contract search
    '''  </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <param name="plngToken"></param>
    ''' <remarks></remarks>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            ' The search fields are filled so the form shows the criteria behind the details shown
            ' below.
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 is shown as an empty field rather than "0".
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            Me.MyText = "NSE Currency Spreads Contract Details"
            ' Hides the search panel so that only the contract details are shown.
            dockmanger.HideAllContents()
            ' The token is used as the contract Id, so token 0 makes FetchAllData return False and
            ' the details stay empty.
            mlngNSEContractId = plngToken

            If FetchAllData() Then
                FillConrolsWithValues(Me.tapNSEContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmNSECurrSpdContract inside ShowContracts" & ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub frmNSECurrSpdContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the whole form, whether the search panel or the details are showing.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' Double-clicking a row does the same as the Get button, including its check that a row is
        ' selected.
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        ' Keys.Enter and Keys.Return have the same value, so either test catches the same key.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub
    Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtiliytScrip Is Nothing Then
            ' After the symbol is entered, the expiry list is narrowed to that symbol and
            ' instrument; the check skips this if Load has not yet fetched the utility.
            ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.GetExpiryDates(EX_NSE_VALUE, MKT_CURRENCY_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
