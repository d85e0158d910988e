' A search form for commodity contracts of exchange General.EX_ZALVITRO_VALUE in market
' General.MKT_COMMODITIES_VALUE. FillListView sends the typed criteria to a search servlet and
' inserts a column header into the reply. FillContractListBox then turns each data row into a
' ContractItem in lstContract. Picking a row (button, double-click, Enter or ShowContracts) runs
' GetSelectedContractDetails, which stores the row's Id in mlngBSECOMMContractId; FetchAllData
' reads that Id, fetches the details into mobjRecordHelper, and those values fill the detail tab.
' Both helper singletons are set in the Load handler, and the search and detail methods use them.
Imports DataForStocks
Imports RecordSplitter
Imports Constants.ZALVITROCommContractBean
Imports Constants.SearchConstants
Imports Constants
Imports CommonDialog
Imports Utilities.UtilitiesHelper.UtilityScript
Imports Infrastructure.Logger
Imports GUI
Imports Utilities

Partial Public Class frmContractZALVITROComm
    Inherits GUI.cmpForm

#Region "Declarations"

    ''' <summary>
    ''' Indexes the parallel name and value arrays in FillListView: Symbol=0 up to ContractID=4, and
    ''' SIZE=5. The arrays are declared with upper bound 7, and only the five named slots are
    ''' assigned.
    ''' </summary>
    Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

#End Region

#Region "Form events"

    ''' <summary>
    ''' Gets both singletons before anything else, because the expiry and symbol lookups below and
    ''' every later server call go through them.
    ''' </summary>
    Private Sub frmContractZALVITROComm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilityScript.GetInstance

        ' Loads the expiry list for the whole exchange and market; txtSymbol_LostFocus later
        ' narrows it to the typed symbol and instrument.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_ZALVITRO_VALUE, _
                                                                                General.MKT_COMMODITIES_VALUE)

        ' Loads every ZALVITRO commodities symbol once. ResetSearchPanel reloads the same list.
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_ZALVITRO_VALUE, _
                                                            General.MKT_COMMODITIES_VALUE, "", "", False, False, "", "")

        ' Stays disabled until FillListView receives a reply it accepts.
        btnGetSelectedContract.Enabled = False
        EnableDisableControls(tapBSECOMMContract.Controls, False)
        ' Docks the search criteria panel so it can be hidden by ShowContracts and shown again by
        ' ResetSearchPanel.
        ShowDockableMsgPnl(Me, pnlFindContract, "BSECOMMContracts Search", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' Reads and writes the same field that GetSelectedContractDetails overwrites and FetchAllData
    ''' reads; a value of zero or less makes FetchAllData return False without calling the server.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngBSECOMMContractId
        End Get
        Set(ByVal Value As Long)
            mlngBSECOMMContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        Call MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Clears only the detail tab; unlike ResetSearchPanel it keeps the search inputs, the symbol
    ''' choices and the dock layout.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapBSECOMMContract.Controls)
    End Sub

    ''' <summary>
    ''' Returns the form to its starting search state and shows the docked search panel again,
    ''' undoing HideAllContents from ShowContracts.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tapBSECOMMContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_ZALVITRO_VALUE, _
                                                            General.MKT_COMMODITIES_VALUE, "", "", False, False, "", "")
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Sends the current contract Id as the single f_Id pair to the details servlet and keeps the
    ''' parsed reply in mobjRecordHelper for GetSelectedContractDetails. It returns False for a
    ''' non-positive Id, a server-flagged error (shown to the user) or an exception (only logged).
    ''' </summary>
    Private Function FetchAllData() As Boolean
        Dim strFields(3) As String
        Dim strValues(3) As String
        Dim strReturn As String
        If mlngBSECOMMContractId <= 0 Then
            FetchAllData = False
            Exit Function
        Else
            Cursor = Cursors.WaitCursor
            strFields(0) = f_Id
            ' The Long is implicitly converted to text, so an Id of 42 is sent as "42".
            strValues(0) = mlngBSECOMMContractId
            Try
                strReturn = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS, _
                                                                    strFields, strValues, False, Nothing)
            Catch ex As Exception
                WriteLog("Error in frmContractBSECOMM inside FetchAllData" & ex.Message)
                FetchAllData = False
                Exit Function
            Finally
                Cursor = Cursors.Default
            End Try
            ' A reply starting with "1" marks a server error whose message follows; for example
            ' "1abc" shows "abc".
            If strReturn.Substring(0, 1) = "1" Then
                Cursor = Cursors.Default
                MyMessage.Show(strReturn.Substring(1), "", Text, CustomDialogIcons.Error)
                FetchAllData = False
            Else
                mobjRecordHelper = New RecordHelper(strReturn)
                Cursor = Cursors.Default
                FetchAllData = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the columns, then adds one ContractItem per record from General.ROW_DATA_START to
    ''' the last one, skipping the header rows before it. With a start index of 2 and 5 records,
    ''' rows 2, 3 and 4 become items; with 2 or fewer records only the columns appear.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intIdx As Integer
        Dim intCount As Integer
        Dim strContractcode As String
        Dim strExpiryDate As String
        Dim strInstrument As String
        Dim strId As String
        Dim strStrikePrice As String
        Dim strOptionType As String
        Dim strToken As String
        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                intCount = pobjRecordHelper.numberOfRecords
                For intIdx = General.ROW_DATA_START To intCount - 1
                    ' Fields are looked up by name, so the header that FillListView inserts must
                    ' carry these names.
                    strId = pobjRecordHelper.getFieldByName(intIdx, f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intIdx, f_Token)
                    strInstrument = pobjRecordHelper.getFieldByName(intIdx, f_InstrumentName)
                    strContractcode = pobjRecordHelper.getFieldByName(intIdx, f_ContractCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intIdx, f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intIdx, f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intIdx, f_OptionType)
                    lstContract.Items.Add(New ContractItem(strId, strContractcode, strInstrument, _
                            strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            WriteLog("Error in frmContractBSECOMM inside FillContractListBox" & ex.Message)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Button Events "

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Call GetSelectedContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Call FillListView()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Call ResetAllControls()
    End Sub

#End Region

#Region "Functions"

#Region "ListView"

    ''' <summary>
    ''' Columns are recreated on every fill. The Id column has width 0, which hides it from view.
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
    ''' A second click on the same column sets AltSort and resets mintSelectedCol to -1, so a third
    ''' click sorts as the first did. Assigning ListViewItemSorter makes the ListView sort at once.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objHelper As InheritedList.InheritedList.SortClass
        objHelper = New InheritedList.InheritedList.SortClass()
        Try
            objHelper.column = e.Column
            If mintSelectedCol = e.Column Then
                objHelper.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            lstContract.ListViewItemSorter = objHelper
        Catch ex As Exception
            WriteLog("Error in frmContractBSECOmm inside lstContract_ColumnClick" & ex.Message)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets calling code fill the search fields and run the search directly. A token of 0 means no
    ''' token filter, so the field is blanked. The first result is selected and its details are
    ''' loaded; with no results the detail tab is cleared.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String,
        ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ' Sets the single chosen expiry date; ExpiryDates, set elsewhere, is the list offered.
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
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
            WriteLog("Error in frmContractZALVITROComm inside ShowContracts" & ex.Message)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' strParameters holds the request parameter names and strFieldName holds the matching values,
    ''' paired by FetchParameters index. An empty symbol stops the search before any server call,
    ''' and the Finally still restores the cursor.
    ''' </summary>
    Public Sub FillListView()
        Dim strParameters(7) As String
        Dim strFieldName(7) As String
        Dim strReturn As String = ""
        Dim strErrorString As String
        Dim objRecordHelper As RecordHelper
        Cursor = Cursors.WaitCursor
        Try
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text)
                txtSymbol.Focus()
                Exit Sub
            End If
            strParameters(FetchParameters.Symbol) = PARAMSYMBOL
            strFieldName(FetchParameters.Symbol) = txtSymbol.Text

            strParameters(FetchParameters.InstrumentType) = PARAMINSTRUMENTTYPE
            strFieldName(FetchParameters.InstrumentType) = txtInstrumentName.Text

            strParameters(FetchParameters.ExpiryDate) = PARAMEXPIRYDATE
            ' The expiry shown in the control is converted to its long form for this exchange and
            ' market before it is sent.
            strFieldName(FetchParameters.ExpiryDate) = _
                    mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_ZALVITRO_VALUE, _
                                ctlExpiryDate.ExpiryDate, General.MKT_COMMODITIES_VALUE)
            strParameters(FetchParameters.OptionType) = PARAMOPTIONTYPE
            strFieldName(FetchParameters.OptionType) = txtOptionType.Text

            strParameters(FetchParameters.ContractID) = PARAMCONTRACTID
            strFieldName(FetchParameters.ContractID) = txtToken.Text
            ' If this call fails, the error is shown, the list is cleared and the search stops.
            Try
                strReturn = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH, _
                    strParameters, strFieldName, False, Nothing)
            Catch ex As Exception
                WriteLog("Error in frmContractZALVITROComm inside btnFind_Click" & ex.Message)
                lstContract.Items.Clear()
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Finally
                Cursor = Cursors.Default
            End Try
            ' Accepts the reply unless its first character is "1" or characters 2 to 5 read "NULL"
            ' in any case. The header is spliced in at the first "~": "AB~rows" becomes
            ' "AB~7|~BCCID|…|BCCOptionType~rows", where 7 equals the count of names that follow.
            ' That lets RecordHelper and FillContractListBox find fields by name.
            If Not (strReturn.Substring(0, 1) = "1" OrElse strReturn.Substring(2, 4).ToUpper = "NULL") Then
                strErrorString = strReturn.Substring(0, strReturn.IndexOf("~")) & _
                    "~7|~BCCID|BCCToken|BCCInstrumentName|BCCContractCode|" & _
                    "BCCExpiryDate|BCCStrikePrice|BCCOptionType" & _
                    strReturn.Substring(strReturn.IndexOf("~"))
                objRecordHelper = New RecordHelper(strErrorString)
                ' Enabled on the first accepted reply; later failed searches do not disable it
                ' again.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objRecordHelper)
            Else
                lstContract.Items.Clear()
                ' The message shown skips the first two characters of the reply.
                MyMessage.Show(strReturn.Substring(2), "", Me.Text, _
                        CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            WriteLog("Error in frmContractBSECOMM inside btnFind_Click" & ex.Message)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Fill Data"

    ''' <summary>
    ''' Uses the first selected row, casts it to ContractItem and stores its Id for FetchAllData. On
    ''' success, FillConrolsWithValues fills the detail tab from mobjRecordHelper, with
    ''' ROW_DATA_START as the value row and ROW_COLUMN_NAME as the name row. The tab is enabled
    ''' before the fetch, so it stays enabled even if the fetch fails.
    ''' </summary>
    Public Sub GetSelectedContractDetails()
        Try
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text)
                Exit Sub
            ElseIf lstContract.SelectedItems.Count > 0 Then
                tapBSECOMMContract.Enabled = True
                Dim objContractItem As ContractItem
                objContractItem = lstContract.SelectedItems(0)
                mlngBSECOMMContractId = objContractItem.Id
                If FetchAllData() = True Then
                    FillConrolsWithValues(tapBSECOMMContract.Controls, General.ROW_DATA_START, _
                        General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#End Region

#Region "Key events"

    Private Sub frmContractZALVITROComm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedContractDetails()
    End Sub

    ''' <summary>
    ''' Enter goes through PerformClick, which does nothing while btnGetSelectedContract is
    ''' disabled. So Enter has no effect until a search succeeds.
    ''' </summary>
    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Enter) Then
            btnGetSelectedContract.PerformClick()
        End If
    End Sub
#End Region

#Region " Control Events "

    ''' <summary>
    ''' Reloads the expiry choices for the typed symbol and instrument. The Nothing check covers
    ''' focus changes before the Load handler sets the helper.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_ZALVITRO_VALUE, _
                        General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

#End Region

End Class
