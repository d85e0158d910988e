' Searches NSE derivative spread contracts and shows the full record of one. The user enters a
' symbol and, optionally, instrument, expiry, option type and token; btnFind_Click sends these to
' the search servlet and lists the matches in lstContract. Picking a match fetches that contract's
' full record into the controls on tapNSEContract. Load caches the GetDataForStocks and
' UtilityScript singletons and fills the symbol and expiry choices, and the search, reset and
' lookup paths all rely on them. ShowContracts runs the same lookup from outside with the search
' panels hidden, and ResetSearchPanel clears the criteria and shows them again.
Imports Constants
Imports GUI
Imports RecordSplitter
Imports GUI.Reports
Imports InheritedList
Imports CommonDialog
Imports DataForStocks
Imports InheritedList.InheritedList
Imports Microsoft.VisualBasic.CompilerServices
Imports System.ComponentModel
Imports System.Globalization.CultureInfo
Imports GUI.AutoCompleteTextBox
Imports Utilities
Imports Infrastructure

Public Class frmNSEDerSpdContract
    Inherits cmpForm

    Enum SearchParameters

        Symbol
        InstrumentName
        ExpiryDate
        OptionType
        Token

        SIZE  ' use its value to get the number of members in the list
    End Enum

    ''' <summary>
    ''' Holds the parsed record from the last successful FetchAllData, which FillConrolsWithValues
    ''' reads; a failed fetch leaves the previous record in place.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper

    ''' <summary>
    ''' Id of the contract whose full record FetchAllData loads. It is set from the selected list
    ''' item, or from the token in ShowContracts.
    ''' </summary>
    Private mlngNSEContractId As Long
    Property Id() As Long
        Set(ByVal value As Long)
            mlngNSEContractId = value
        End Set
        Get
            Return mlngNSEContractId
        End Get
    End Property

    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtiliytScrip As Utilities.UtilitiesHelper.UtilityScript

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeComponentCustom()

    End Sub


#Region "Form Events"
    Private Sub frmNSEDerSpdContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These singletons must be set here before any search, reset or lookup, since those paths
        ' call them without a Nothing check.
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtiliytScrip = UtilitiesHelper.UtilityScript.GetInstance()
        ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.FetchScriptExpiryDates(CStr(General.EX_NSE_VALUE), General.MKT_DERIVATIVE_VALUE)
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(CStr(General.EX_NSE_VALUE))

        ' The detail controls stay disabled until a contract is picked, when
        ' btnGetSelectedContract_Click enables the tab.
        Call modGeneric.EnableDisableControls(tapNSEContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "NSEContract Search.", FormDockManager.epnlSearchCriteria, pnlAllControls, Me.dockmanger)

    End Sub

#End Region

#Region "Initialise Custom Components"
    Private Sub InitializeComponentCustom()


        txtNCNSPTOKEN1.Tag = General.NUMERIC_TAG
        txtNCNSPBOARDLOTQTY1.Tag = General.NUMERIC_TAG
        txtNCNSPTICKSIZE1.Tag = General.NUMERIC_TAG
        txtNCNSPOPLOWPRICEDIFFERENCERANGE.Tag = General.NUMERIC_TAG
        txtNCNSpInstrumentName2.Tag = General.NUMERIC_TAG
        txtNCNSPSTRIKEPRICE2.Tag = General.NUMERIC_TAG
        txtNCNSpSymbol2.Tag = General.NUMERIC_TAG
        txtNCNSpSeries2.Tag = General.NUMERIC_TAG

        btnGetSelectedContract.Enabled = False

        Call EnableDisableControls(tapNSEContract.Controls, False)

        Call UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)

    End Sub
#End Region

#Region "Reset Controls"

    Private Sub ResetAllControls()
        Call ResetControls(tapNSEContract.Controls)
    End Sub

    Public Sub ResetSearchPanel()

        Call ResetAllControls()

        'Search text box reset
        txtSymbol.Text = ""
        ' The symbol choices are reloaded so the autocomplete list matches the exchange's current
        ' symbols after a reset.
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(CStr(General.EX_NSE_VALUE))
        txtInstrumentName.Text = ""
        ctlExpiryDate.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""

        ' Undoes the HideAllContents call made by ShowContracts, so the search panels are visible
        ' again.
        Me.dockmanger.ShowAllContents()


    End Sub

#End Region

#Region "Fetch All Data"
    Private Function FetchAllData() As Boolean

        Dim strKeys(3) As String
        Dim strValues(3) As String
        Dim strServerResponse As String

        ' A zero or negative id returns False before any server call, so callers skip filling the
        ' controls. ShowContracts with token 0 ends here.
        If mlngNSEContractId <= 0 Then Return False

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        strKeys(0) = NSEContractBean.f_SPId
        strValues(0) = CStr(mlngNSEContractId)


        Try
            strServerResponse = mobjGetDataForStock.GetDataFromServer(NSEContractBean.SERVLET_NAME_LIST_NSE_SPD_CONTRACT, _
                                                                        strKeys, _
                                                                        strValues, _
                                                                        False, Nothing)



        Catch exp As Exception
            Logger.WriteLog("Error in frmNSEDerSpdContract in FetchAllData" & exp.Message)
            Return False
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

        ' The first character of the reply is a status flag. A "1" means failure, and the text
        ' after it is shown as the message; any other reply is parsed as the record.
        If strServerResponse.Substring(0, 1) = "1" Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(strServerResponse.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False
        End If

        mobjRecordHelper = New RecordHelper(strServerResponse)

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Return True
    End Function

#End Region

#Region "Fill Listview with found Contracts"
    ''' <summary>
    ''' Rebuilds the result list. The columns are re-created on every call, then one ContractItem is
    ''' added for each data row, using seven fields read by name.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intRow As Integer
        Dim strIdDesc As String
        Dim strToken As String
        Dim strInstrument As String
        Dim strCompany As String
        Dim strExpiryDate As String
        Dim strStrikePrice As String
        Dim strOptionType As String

        Call lstContract.SuspendLayout()
        Call lstContract.Items.Clear()

        Try
            Call FillUserHeader()

            ' Rows before General.ROW_DATA_START are skipped. When the record count is not above
            ' it, the list keeps only its headers.
            If pobjRecordHelper.numberOfRecords() > General.ROW_DATA_START Then

                For intRow = General.ROW_DATA_START To pobjRecordHelper.numberOfRecords() - 1
                    strIdDesc = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_Token)
                    strInstrument = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_InstrumentType)
                    strCompany = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intRow, NSEContractBean.f_OptionType)
                    Call lstContract.Items.Add(New ContractItem(strIdDesc, strCompany, strInstrument, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If

            Call lstContract.ResumeLayout()

        Catch exp As Exception
            Logger.WriteLog("Error in frmNSEDerSpdContract inside FillContractListBox" & exp.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click

        Try


            ' With nothing selected, the user is told and no fetch runs. This also covers
            ' double-click and Enter, which route here.
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Information)
                Return
            End If

            If lstContract.SelectedItems.Count > 0 Then
                tapNSEContract.Enabled = True
                ' Only the first selected item is used, even if several are selected.
                Dim objItem As ContractItem = lstContract.SelectedItems(0)

                ' CLng throws on a non-numeric Id, and the Catch below shows that message to the
                ' user.
                mlngNSEContractId = CLng(objItem.Id)
                If FetchAllData() = False Then Return


                ' This runs only after FetchAllData returns True, so mobjRecordHelper holds the
                ' record just fetched for this id.
                FillConrolsWithValues(tapNSEContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)

            End If

        Catch exp As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strArrKeys(7) As String
        Dim strArrValues(7) As String
        Dim objRecord As RecordHelper
        Dim strServerResponse As String = ""
        Dim strType As String

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        Try
            ' Exit Sub inside Try still runs the Finally, so the wait cursor set above is
            ' restored.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Exit Sub
            End If

            strArrKeys(0) = SearchConstants.PARAMSYMBOL
            strArrValues(0) = txtSymbol.Text

            strArrKeys(1) = SearchConstants.PARAMINSTRUMENTTYPE
            strArrValues(1) = txtInstrumentName.Text

            strArrKeys(2) = SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry is converted by the script utility before it is sent, rather than
            ' sent as typed.
            strArrValues(2) = mobjUtiliytScrip.GetLongExpiryDateForScript(CInt(General.EX_NSE_VALUE), ctlExpiryDate.ExpiryDate, "")

            strArrKeys(3) = SearchConstants.PARAMOPTIONTYPE
            strArrValues(3) = txtOptionType.Text

            strArrKeys(4) = SearchConstants.PARAMCONTRACTID
            strArrValues(4) = txtToken.Text

            ' The inner handler shows the call's error and leaves. Its Finally resets the cursor
            ' even on success, before the reply is parsed.
            Try

                strServerResponse = mobjGetDataForStock.GetDataFromServer( _
                                                                    NSEContractBean.SERVLET_NAME_NSE_SPD_CONTRACTS_SEARCH, _
                                                                    strArrKeys, _
                                                                    strArrValues, _
                                                                    False, Nothing)


            Catch Exp As Exception
                Logger.WriteLog("Error in frmContract inside btnFind_Click" & Exp.Message)
                MyMessage.Show(Exp.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Finally
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End Try

            ' A leading "1" marks a server error, and "NULL" at offset 2 means no match. The text
            ' from offset 2 is shown as the message. AndAlso skips the "NULL" test when the reply
            ' starts with "1". A failed call above has already shown its error and left the sub.
            If strServerResponse.Substring(0, 1) <> "1" AndAlso strServerResponse.Substring(2, 4).ToUpper <> "NULL" Then
                ' The reply is split at its first "~", and a header of seven column names is
                ' inserted there so RecordHelper can read fields by name. For example, "0~rows"
                ' becomes "0~7|~NCNSPID|...|NCNSpOptionType1~rows". A reply without "~" makes
                ' IndexOf return -1, Substring throws, and the outer Catch only logs it.
                strType = strServerResponse.Substring(0, strServerResponse.IndexOf("~")) & "~7|~NCNSPID|NCNSPTOKEN1|NCNSpInstrumentName1|NCNSpSymbol1|NCNSPEXPIRYDATE1|NCNSPSTRIKEPRICE1|NCNSpOptionType1" & strServerResponse.Substring(strServerResponse.IndexOf("~"))
                objRecord = New RecordHelper(strType)

                ' The select button is enabled only once a search has returned rows. Until then,
                ' PerformClick from the list does nothing.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objRecord)
            Else
                MyMessage.Show(strServerResponse.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If


        Catch exp As Exception
            Logger.WriteLog("Error in frmNSEDerSpdContract inside  btnFind_Click" & exp.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Call ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is hidden from view while each item still carries the id
    ''' that btnGetSelectedContract_Click reads.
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
    ''' Last sorted column, used to toggle the sort direction. It starts at 0, so the first click on
    ''' column 0 already sorts the other way.
    ''' </summary>
    Private mintSelectedCol As Int32

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objSort As New InheritedList.InheritedList.SortClass
        Try
            objSort.column = e.Column
            ' Clicking the same column twice sets AltSort and clears the memory to -1, so a third
            ' click sorts normally again. For column 2, the clicks go normal (2), alternate (-1),
            ' normal (2).
            If mintSelectedCol = e.Column Then
                objSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            ' Assigning a new sorter makes the ListView re-sort its items straight away.
            lstContract.ListViewItemSorter = objSort
        Catch exp As Exception
            Logger.WriteLog("Error in frmNSEDerSpdContract inside lstContract_ColumnClick" & exp.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 shows a blank box rather than "0".
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = CType(plngToken, String)
            End If

            Me.MyText = "NSE Spread Contract Details"
            Me.dockmanger.HideAllContents()

            ' The token is passed to FetchAllData as the contract id. A value of 0 or less skips
            ' the fetch and leaves the controls as they were.
            mlngNSEContractId = plngToken
            If FetchAllData() = False Then Return

            FillConrolsWithValues(tapNSEContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)

        Catch exp As Exception
            Logger.WriteLog("Error in frmNSEDerSpdContract inside ShowContracts" & exp.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub


    Private Sub frmContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick

        ' Reuses the button's handler, so the empty-selection check and the fetch run the same
        ' way. PerformClick has no effect while the button is disabled.
        btnGetSelectedContract.PerformClick()

    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown

        ' Keys.Return and Keys.Enter have the same value, so this leaves for every key except
        ' Enter.
        If e.KeyCode <> Keys.Return OrElse e.KeyCode <> Keys.Enter Then Exit Sub

        btnGetSelectedContract.PerformClick()

    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The guard covers focus changes before Load has set the utility object. The expiry
        ' choices are then narrowed to the typed symbol and instrument.
        If mobjUtiliytScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.GetExpiryDates(CInt(General.EX_NSE_VALUE), 200, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If


    End Sub

#End Region
End Class
