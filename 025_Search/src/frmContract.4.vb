' Lets the user search NSE derivative contracts by symbol, instrument, expiry, option type and
' token, then load one contract's full record into a detail tab. Find sends the criteria to the
' search servlet, inserts a column header into the reply and lists the rows. Choosing a row stores
' its id in mlngNSEContractId, and FetchAllData uses that id to pull the full record into
' mobjRecordHelper, which then fills the tab controls. The utility singletons taken in Load must
' exist before any search runs. ShowContracts drives the same path from code: it fills the
' criteria, then clicks Find and Get Selected itself.
Imports CommonDialog

Partial Public Class frmContract
    Inherits GUI.cmpForm

    ' <summary>
    ' Declarations for form frmContract
    ' </summary>

    Public Enum SearchParameters As Integer
        ''' <summary>
        ''' Members after Symbol count up from 0, so InstrumentName is 1, ExpiryDate 2, OptionType
        ''' 3, Token 4 and SIZE 5; btnFind_Click uses them as slots in its parallel name and value
        ''' arrays.
        ''' </summary>
        Symbol = 0
        InstrumentName
        ExpiryDate
        OptionType
        Token
        SIZE
    End Enum

#Region "Base class overrides"

    ''' <summary>
    ''' Takes the shared data and script helpers used by every later search and lookup, then loads
    ''' the NSE derivative expiry dates and symbol choices.
    ''' </summary>
    Private Sub frmContract_Load(ByVal sender As Object, _
                                 ByVal e As EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtiliytScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.FetchScriptExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)

        ' The detail tab stays disabled until a contract is chosen; btnGetSelectedContract_Click
        ' enables it again.
        Call modGeneric.EnableDisableControls(tapNSEContract.Controls, False)
        Call modGeneric.ShowDockableMsgPnl(Me, pnlFindContract, "NSEContract Search.", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)
    End Sub

#End Region

    ''' <summary>
    ''' Backs onto mlngNSEContractId, the same field FetchAllData reads and
    ''' btnGetSelectedContract_Click overwrites from the chosen row.
    ''' </summary>
    Public Property Id() As Long

        Get
            Return mlngNSEContractId
        End Get

        Set(ByVal Value As Long)
            mlngNSEContractId = Value
        End Set
    End Property

#Region "Initialize Control defaults."

    Private Sub InitializeComponentCustom()

        ' <summary>
        ' Initialize the components of the form.
        ' </summary>

        txtNCNToken.Tag = Constants.General.NUMERIC_TAG
        txtNCNCALevel.Tag = Constants.General.NUMERIC_TAG
        txtNCNPermittedToTrade.Tag = Constants.General.NUMERIC_TAG
        txtNCNWarningPercent.Tag = Constants.General.NUMERIC_TAG
        txtNCNFreezePercent.Tag = Constants.General.NUMERIC_TAG
        txtNCNNormalStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCNOddlotStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCNAuctionStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCNIssueRate.Tag = Constants.General.NUMERIC_TAG
        txtNCNBoardLotQuantity.Tag = Constants.General.NUMERIC_TAG
        txtNCNTickSize.Tag = Constants.General.NUMERIC_TAG
        txtNCNEligibilityIndicator.Tag = Constants.General.NUMERIC_TAG
        txtNCNOldToken.Tag = Constants.General.NUMERIC_TAG
        txtNCNAssetToken.Tag = Constants.General.NUMERIC_TAG
        txtNCNPurpose.Tag = Constants.General.NUMERIC_TAG
        txtNCNSCID.Tag = Constants.General.NUMERIC_TAG

        Me.btnGetSelectedContract.Enabled = False
        EnableDisableControls(Me.tapNSEContract.Controls, False)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub
#End Region

    Private Sub ResetAllControls()

        ' <summary>
        ' Resets all controls to default page.
        ' </summary>

        ResetControls(Me.tapNSEContract.Controls)
    End Sub

    ''' <summary>
    ''' Clears the detail tab and the search criteria, then reloads the symbol choices.
    ''' </summary>
    Public Sub ResetSearchPanel()

        ' <summary>
        ' Resets all controls and the user panel.
        ' </summary>

        ResetAllControls()
        Me.txtSymbol.Text = ""
        Me.txtSymbol.Choices = mobjUtiliytScrip.GetScriptSymbols(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Me.txtInstrumentName.Text = ""
        Me.ctlExpiryDate.Text = ""
        Me.txtOptionType.Text = ""
        Me.txtToken.Text = ""
        ' Undoes the HideAllContents call made in ShowContracts.
        Me.dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns True only when the reply is stored in mobjRecordHelper. With an id of zero or less
    ''' it skips the call and falls off the end, and a Boolean function then returns its default,
    ''' False.
    ''' </summary>
    Private Function FetchAllData() As Boolean

        ' <summary>
        ' Get the NSEContract information from the database.
        ' </summary>

        Dim arrParams(3) As String
        Dim arrValues(3) As String
        Dim strDataToSend As String
        Dim ex As Exception

        If mlngNSEContractId > 0 Then
            Me.Cursor = Cursors.WaitCursor
            arrParams(0) = Constants.NSEContractBean.f_Id
            ' The Long id is converted to text on assignment; the other three array slots stay
            ' Nothing.
            arrValues(0) = Me.mlngNSEContractId
            Try
                ' If the call throws, the error is logged and False is returned, and Finally still
                ' restores the cursor.
                strDataToSend = mobjGetDataForStock.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_LIST_NSE_CONTRACT, arrParams, arrValues, False, Nothing)
            Catch ex
                Infrastructure.Logger.WriteLog("Error in frmContract in FetchAllData" + ex.Message)
                Return False
            Finally
                Me.Cursor = Cursors.Default
            End Try


            ' A leading "1" marks a server error, and the rest of the reply is the message shown
            ' to the user.
            If strDataToSend.Substring(0, 1) = "1" Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(strDataToSend.Substring(1), "", Me.Text, CustomDialogIcons.Error)
                Return False
            Else
                mobjRecordHelper = New RecordSplitter.RecordHelper(strDataToSend)
            End If

            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the column header on every fill, then adds one ContractItem per record, reading
    ''' each field by name rather than by position.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        ' <summary>
        ' Search for options available in this particular contract.
        ' </summary>

        Dim intI As Integer
        Dim strId As String
        Dim strInstrumentType As String
        Dim strSymbol As String
        Dim strExpiryDate As String
        Dim strStrikePrice As String
        Dim strOptionType As String
        Dim strToken As String
        Dim ex As Exception

        Me.lstContract.SuspendLayout()
        Me.lstContract.Items.Clear()

        Try
            Call FillUserHeader()
            ' Records below ROW_DATA_START are not contract rows, so the loop starts there, and a
            ' helper with no record past that index adds nothing.
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                For intI = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strId = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intI, Constants.NSEContractBean.f_OptionType)
                    ' The argument order Id, Symbol, Instrument, Expiry, Strike, Option, Token
                    ' matches the column order built in FillUserHeader.
                    lstContract.Items.Add(New modGeneric.ContractItem(strId, strSymbol, strInstrumentType, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            Me.lstContract.ResumeLayout()
        Catch ex
            Infrastructure.Logger.WriteLog("Error in frmContract inside FillContractListBox" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Only the first selected row is used. Its Id replaces mlngNSEContractId before the fetch, so
    ''' a failed fetch still leaves the new id in place.
    ''' </summary>
    Private Sub btnGetSelectedContract_Click(ByVal sender As Object, _
                                             ByVal eventArgs As EventArgs) Handles btnGetSelectedContract.Click

        ' <summary>
        ' Display the selected data.
        ' </summary>

        Dim objContractItem As ContractItem
        Dim ex As Exception

        Try
            If lstContract.SelectedItems.Count = 0 Then
                Call MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Information)
            ElseIf lstContract.SelectedItems.Count > 0 Then

                Me.tapNSEContract.Enabled = True

                objContractItem = lstContract.SelectedItems(0)
                Me.mlngNSEContractId = objContractItem.Id

                If Me.FetchAllData() Then
                    ' Maps fields of mobjRecordHelper into the tab's controls, with ROW_DATA_START
                    ' as the data row and ROW_COLUMN_NAME as the row of field names.
                    FillConrolsWithValues(Me.tapNSEContract.Controls(), Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex
            Me.Cursor = Cursors.Default
            Call MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds parallel name and value arrays from the criteria, with SearchParameters giving slots
    ''' 0 to 4, calls the search servlet, and lists the reply. The Get Selected button is enabled
    ''' only when a listing succeeds.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click

        ' <summary>
        ' Search for option contracts.
        ' </summary>

        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim arrParams(7) As String
        Dim arrValues(7) As String
        Dim strAllData As String
        Dim strDataToSend As String
        Dim ex As Exception

        strAllData = ""

        Me.Cursor = Cursors.WaitCursor

        Try
            ' With no symbol nothing is sent, and the list and button keep their current state.
            If Me.txtSymbol.Text = "" Then
                Call MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                Call Me.txtSymbol.Focus()
            Else
                arrParams(Search.frmContract.SearchParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
                arrValues(Search.frmContract.SearchParameters.Symbol) = Me.txtSymbol.Text
                arrParams(Search.frmContract.SearchParameters.InstrumentName) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
                arrValues(Search.frmContract.SearchParameters.InstrumentName) = Me.txtInstrumentName.Text
                arrParams(Search.frmContract.SearchParameters.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
                ' The expiry chosen in the control is converted by the script helper before
                ' sending, not sent as typed.
                arrValues(Search.frmContract.SearchParameters.ExpiryDate) = mobjUtiliytScrip.GetLongExpiryDateForScript(Constants.General.EX_NSE_VALUE, Me.ctlExpiryDate.ExpiryDate, "")


                arrParams(Search.frmContract.SearchParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
                arrValues(Search.frmContract.SearchParameters.OptionType) = Me.txtOptionType.Text
                arrParams(Search.frmContract.SearchParameters.Token) = Constants.SearchConstants.PARAMCONTRACTID
                arrValues(Search.frmContract.SearchParameters.Token) = Me.txtToken.Text

                Try
                    strAllData = mobjGetDataForStock.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_CONTRACTS_SEARCH, arrParams, arrValues, False, Nothing)
                Catch ex
                    Infrastructure.Logger.WriteLog("Error in frmContract inside btnFind_Click" + ex.Message)
                    Me.lstContract.Items.Clear()
                    Me.btnGetSelectedContract.Enabled = False
                    Call MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                    Exit Sub
                Finally
                    Me.Cursor = Cursors.Default
                End Try

                ' The first character "1" marks a server error, and characters 2 to 5 reading
                ' "NULL" mean no match. VB's And evaluates both sides, so the reply must be at
                ' least 6 characters long or Substring throws. If the server call above threw,
                ' the list has been cleared and the sub has already returned.
                If strAllData.Substring(0, 1) <> "1" And strAllData.Substring(2, 4).ToUpper <> "NULL" Then
                    ' Puts a header record after the first "~". For a reply "A~B" this sends
                    ' "A~7|~NCNID|...|NCNOptionType~B": seven field names that FillContractListBox
                    ' reads by name. A reply with no "~" makes Substring throw, and the outer
                    ' Catch logs it.
                    strDataToSend = strAllData.Substring(0, strAllData.IndexOf("~")) + "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" + strAllData.Substring(strAllData.IndexOf("~"))
                    objRecordHelper = New RecordSplitter.RecordHelper(strDataToSend)
                    Me.btnGetSelectedContract.Enabled = True

                    Call FillContractListBox(objRecordHelper)
                Else
                    Me.lstContract.Items.Clear()
                    Me.btnGetSelectedContract.Enabled = False
                    ' Shows the reply from its third character onward.
                    Call MyMessage.Show(strAllData.Substring(2), "", Me.Text, CustomDialogIcons.Error)
                End If
            End If
        Catch ex
            Infrastructure.Logger.WriteLog("Error in frmContract inside  btnFind_Click" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, _
                                  ByVal e As EventArgs) Handles btnClearAll.Click

        ' <summary>
        ' Clears all the controls in the form.
        ' </summary>

        ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so the id travels with each row but is not seen.
    ''' </summary>
    Private Sub FillUserHeader()

        ' <summary>
        ' Creates the Column header for displaying rows.
        ' </summary>

        Me.lstContract.Columns.Clear()
        Me.lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        Me.lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        Me.lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        Me.lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Setting ListViewItemSorter makes the ListView sort at once. Clicking column 2 sorts it and
    ''' stores 2. Clicking 2 again sets AltSort and resets the stored column to -1, so a third click
    ''' sorts as the first did.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        ' <summary>
        ' Sort the list based on the header clicked.
        ' </summary>

        Dim objSortClass As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass
        Dim ex As Exception

        Try
            objSortClass.column = e.Column

            If mintSelectedCol = e.Column Then
                objSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If

            lstContract.ListViewItemSorter = objSortClass
        Catch ex
            Infrastructure.Logger.WriteLog("Error in frmContract inside lstContract_ColumnClick" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs a full search from code. If any row comes back, the first is selected and loaded;
    ''' otherwise the form is cleared. The dock panels are hidden so only the results show.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, _
                           ByVal pstrInstrument As String, _
                           ByVal pstrExpiryDate As String, _
                           ByVal pstrOptionType As String, _
                           ByVal plngToken As Long)

        ' <summary>
        ' Populate the selected options in the page.
        ' </summary>

        ' <param name="pstrSymbol">Symbol of the selected option.</param>
        ' <param name="pstrInstrument">Instrument Name of the selectedcontract.</param>
        ' <param name="pstrExpiryDate">Expiry Date of the selected EX_NSE_VALUE option.</param>
        ' <param name="pstrOptionType">Option type of the selected option.</param>
        ' <param name="plngToken">Token of the contract.</param>

        Dim ex As Exception

        Try
            Me.txtSymbol.Text = pstrSymbol
            Me.txtInstrumentName.Text = pstrInstrument
            Me.ctlExpiryDate.ExpiryDate = pstrExpiryDate
            Me.txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token filter, so the box is left blank rather than showing
            ' "0".
            If plngToken = 0 Then
                Me.txtToken.Text = ""
            Else
                Me.txtToken.Text = plngToken
            End If
            Me.MyText = "Contract Details"
            Me.dockmanger.HideAllContents()
            ' The handlers are called directly, so the search finishes before the item count below
            ' is checked.
            Call btnFind_Click(Me, EventArgs.Empty)
            If Me.lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                Me.btnGetSelectedContract_Click(Me, EventArgs.Empty)
            Else
                Call btnClearAll_Click(Me, EventArgs.Empty)
            End If
        Catch ex
            Infrastructure.Logger.WriteLog("Error in frmContract inside ShowContracts" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' PerformClick does nothing while the button is disabled, so double-click and Enter load a
    ''' contract only after a search has listed rows.
    ''' </summary>
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Return) Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub

    Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged
    End Sub

    ''' <summary>
    ''' Narrows the expiry list to the typed symbol and instrument. The check skips this before Load
    ''' has taken the script helper.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtiliytScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtiliytScrip.GetExpiryDates(Constants.General.EX_NSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

End Class
