' Searches NCDEX commodity contracts and shows the chosen one's full details. Load fills the
' symbol and expiry choices, disables the detail tab and docks the search panel. FillListView
' sends the search fields to the server, adds a column-name record to the reply and passes it to
' FillContractListBox, which fills lstContract. Picking a list item stores its id in
' mlngNCDEXContractId; FetchAllData then reads that contract into mobjRecordHelper, and
' FillConrolsWithValues copies it into the detail tab. mobjUtilityScrip and mobjGetDataForStock
' are set only in Load, and the later calls depend on them.
Imports ContractSelector.modGeneric
Imports Infrastructure
Imports CommonDialog
Imports Constants

Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each member is one more than the one before, so Symbol through ContractID run 0 to 4 and
    ''' SIZE is 5, a count of those members.
    ''' </summary>
    Enum FetchParameters
        Symbol = 0
        InstrumentType = Symbol + 1
        ExpiryDate = InstrumentType + 1
        OptionType = ExpiryDate + 1
        ContractID = OptionType + 1
        SIZE = ContractID + 1
    End Enum

    Private Sub frmContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ' Expiry dates and symbols are limited to the NCDEX exchange in the commodities market;
        ' txtSymbol_LostFocus later narrows the expiry list to one symbol.
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)

        ' The detail controls stay disabled until a contract is picked. The fetch button stays off
        ' until FillListView gets a successful search reply.
        EnableDisableControls(tapNCDEXContract.Controls, False)
        btnGetSelectedContract.Enabled = False
        ShowDockableMsgPnl(Me, pnlFindContract, mstrFormNameUse & " Search", FormDockManager.epnlSearchCriteria, pnlAllControls, Me.dockmanger)
    End Sub

    ''' <summary>
    ''' Setting Id only stores the value. The contract is not fetched until FetchAllData runs.
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = mlngNCDEXContractId
        End Get
        Set(ByVal value As Long)
            mlngNCDEXContractId = value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        Try

            Dim objUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            If objUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) Then
                mstrFormNameUse = objUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE) & " Contract "
                Me.MyText = mstrFormNameUse
                Me.Text = mstrFormNameUse
                Me.tapNCDEXContract.MyText = mstrFormNameUse
                Me.tapNCDEXContract.Text = mstrFormNameUse
            End If
            objUtilityEMS = Nothing
        Catch ex As Exception

        End Try

        txtNCDToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDCALevel.Tag = Constants.General.NUMERIC_TAG
        txtNCDPermittedToTrade.Tag = Constants.General.NUMERIC_TAG
        txtNCDWarningPercent.Tag = Constants.General.NUMERIC_TAG
        txtNCDFreezePercent.Tag = Constants.General.NUMERIC_TAG
        txtNCDNormalStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDOddlotStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDAuctionStatus.Tag = Constants.General.NUMERIC_TAG
        txtNCDIssueRate.Tag = Constants.General.NUMERIC_TAG
        txtNCDBoardLotQuantity.Tag = Constants.General.NUMERIC_TAG
        txtNCDTickSize.Tag = Constants.General.NUMERIC_TAG
        txtNCDEligibilityIndicator.Tag = Constants.General.NUMERIC_TAG
        txtNCDOldToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDAssetToken.Tag = Constants.General.NUMERIC_TAG
        txtNCDPurpose.Tag = Constants.General.NUMERIC_TAG
        txtNCDSCID.Tag = Constants.General.NUMERIC_TAG

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Only "1" or "Y", after trimming, checks the box. Any other value, including empty or
    ''' lowercase "y", clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    Private Sub ResetAllControls()
        ResetControls(tapNCDEXContract.Controls)
    End Sub

    ''' <summary>
    ''' Needs Load to have run first, because it reloads the symbol choices through
    ''' mobjUtilityScrip.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls((tapNCDEXContract.Controls()))
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Returns False without calling the server when no contract is selected (id zero or less). On
    ''' success the record is left in mobjRecordHelper for the caller to read.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        If mlngNCDEXContractId <= 0 Then Return False
        ' The arrays have four slots, but only slot 0 is filled: the id under the f_Id name.
        Dim strParamNames(3) As String
        Dim strParamValues(3) As String
        Me.Cursor = Cursors.WaitCursor
        strParamNames(0) = NCDEXContractBean.f_Id
        strParamValues(0) = mlngNCDEXContractId
        Dim strData As String
        Try
            strData = mobjGetDataForStock.GetDataFromServer(NCDEXContractBean.SERVLET_NAME_LIST_NCDEX_CONTRACT, strParamNames, strParamValues)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContractNCDEX inside FetchAllData" & ex.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A first character of "1" marks an error reply, and the rest is the message. For example,
        ' "1Not found" shows "Not found".
        If strData.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(strData.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False
        Else
            mobjRecordHelper = New RecordSplitter.RecordHelper(strData)
        End If
        Me.Cursor = Cursors.Default
        Return True
    End Function

    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lintRow As Integer
        Dim lstrExpiryDate, lstrInstrumentID, lstrStrikePrice, lstrOptionType, lstrSymbol, lstrToken, lstrId As String

        lstContract.SuspendLayout()
        lstContract.Items.Clear()

        Try
            Try
                FillUserHeader()
                ' Rows before ROW_DATA_START are header rows. The strict ">" means the loop runs
                ' only when at least one data row follows them.
                If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                    For lintRow = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                        lstrId = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_Id)
                        lstrToken = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_Token)
                        lstrInstrumentID = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_InstrumentType)
                        lstrSymbol = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_Symbol)
                        lstrExpiryDate = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_ExpiryDate)
                        lstrStrikePrice = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_StrikePrice)
                        lstrOptionType = pobjRecordHelper.getFieldByName(lintRow, Constants.NCDEXContractBean.f_OptionType)
                        ' The ContractItem arguments are in the same order as the columns built by
                        ' FillUserHeader, with the id first.
                        lstContract.Items.Add(New ContractItem(lstrId, lstrSymbol, lstrInstrumentID, lstrExpiryDate, lstrStrikePrice, lstrOptionType, lstrToken))
                    Next
                End If
                lstContract.ResumeLayout()
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractNCDEX inside FillContractListBox" & ex.Message)
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Try
            Dim lobjContractItem As ContractItem
            If lstContract.SelectedItems.Count > 0 Then
                tapNCDEXContract.Enabled = True
                ' Only the first selected item is used. Its Id becomes the key that FetchAllData
                ' sends to the server.
                lobjContractItem = lstContract.SelectedItems(0)
                mlngNCDEXContractId = lobjContractItem.Id
                If FetchAllData() Then
                    ' Values are copied by matching each control against the column-name row,
                    ' starting at the first data row.
                    FillConrolsWithValues(tapNCDEXContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside btnGetSelectedContract_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' The parameter arrays have eight slots, but only slots 0 to 4 are filled. Symbol is required;
    ''' the other fields may be blank.
    ''' </summary>
    Public Sub FillListView()
        Dim lstrParamNames(7) As String
        Dim lstrParamValues(7) As String
        Dim lstrServerData As String
        Dim lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrErrorMessage As String = ""

        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()

        Try
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                Exit Sub
            End If

            lstrParamNames(0) = SearchConstants.PARAMSYMBOL
            lstrParamValues(0) = txtSymbol.Text

            lstrParamNames(1) = SearchConstants.PARAMINSTRUMENTTYPE
            lstrParamValues(1) = txtInstrumentName.Text

            lstrParamNames(2) = SearchConstants.PARAMEXPIRYDATE
            ' The chosen expiry is changed to the long form the server expects before it is sent.
            lstrParamValues(2) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_NCDEX_VALUE, ctlExpiryDate.ExpiryDate, Constants.General.MKT_COMMODITIES_VALUE)

            lstrParamNames(3) = SearchConstants.PARAMOPTIONTYPE
            lstrParamValues(3) = txtOptionType.Text

            lstrParamNames(4) = SearchConstants.PARAMCONTRACTID
            lstrParamValues(4) = txtToken.Text

            Try
                ' If the call throws, the error is shown here and lstrErrorMessage stays at its
                ' initial value.
                lstrErrorMessage = mobjGetDataForStock.GetDataFromServer(NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, lstrParamNames, lstrParamValues)
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
            End Try

            ' A reply is accepted only when it does not start with "1" and characters 2 to 5 do
            ' not read "NULL" in any case. That second check treats an empty result the same as an
            ' error.
            If lstrErrorMessage.Substring(0, 1) <> "1" AndAlso lstrErrorMessage.Substring(2, 4).ToUpper <> "NULL" Then
                ' The seven-name header record is inserted just before the first "~". For example,
                ' "A~B" becomes "A~7|~NCDID|…|NCDOptionType~B". RecordHelper then finds the column
                ' names that FillContractListBox looks up by name.
                lstrData = lstrErrorMessage.Substring(0, lstrErrorMessage.IndexOf("~")) & "~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType" & lstrErrorMessage.Substring(lstrErrorMessage.IndexOf("~"))
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
                FillContractListBox(lobjRecordHelper)
                btnGetSelectedContract.Enabled = True
            Else
                ' The message shown skips the first two characters of the reply.
                MyMessage.Show(lstrErrorMessage.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    Private Sub FillUserHeader()
        lstContract.Columns.Clear()
        ' The Id column has width 0, so it is hidden but keeps the column order that matches
        ' ContractItem.
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)
    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim lobjSortClass As InheritedList.InheritedList.SortClass = New InheritedList.InheritedList.SortClass

        Try
            lobjSortClass.column = e.Column
            ' Clicking the same column twice in a row sets AltSort and resets mintSelectedCol to
            ' -1. A third click on that column sorts normally again.
            If mintSelectedCol = e.Column Then
                lobjSortClass.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Setting ListViewItemSorter makes the ListView re-sort at once with the new comparer.
            lstContract.ListViewItemSorter = lobjSortClass
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside lstContract_ColumnClick" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Lets other code run a search from given criteria and open the first match. With no match,
    ''' the detail controls are reset.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, _
                              ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token filter, so the field is left blank rather than showing
            ' "0".
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            dockmanger.HideAllContents()
            FillListView()
            If lstContract.Items.Count > 0 Then
                dockmanger.HideAllContents()
                ' Selecting the first row raises SelectedIndexChanged, which also runs the fetch
                ' handler.
                lstContract.Items.Item(0).Selected = True
                ' PerformClick does nothing unless the button is enabled. FillListView enables it
                ' only after a successful search.
                btnGetSelectedContract.PerformClick()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNCDEX inside ShowContract" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lstContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.SelectedIndexChanged
        If lstContract.SelectedItems.Count > 0 Then
            ' Details follow the list selection straight away, without pressing the fetch button.
            btnGetSelectedContract_Click(Me, New System.EventArgs)
        End If
    End Sub

    Private Sub frmContractNCDEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        ' A double-click re-runs the fetch for the current selection.
        btnGetSelectedContract.PerformClick()
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' The check covers the case where focus leaves before Load has set mobjUtilityScrip.
        If (mobjUtilityScrip IsNot Nothing) Then
            ' Expiry dates are narrowed to the symbol and instrument typed so far. An empty
            ' instrument is still passed as is.
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE, txtSymbol.Text, txtInstrumentName.Text)
        End If
    End Sub
End Class
