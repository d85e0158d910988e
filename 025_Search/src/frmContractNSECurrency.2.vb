' Runs a search form for NSE currency contracts: the user finds contracts by symbol, instrument,
' expiry, option type and token, picks one from the result list, and its full record is loaded
' into the controls of the tapNSEContract tab. btnFind_Click sends the search and passes the reply
' to FillContractListBox. btnGetSelectedContract_Click stores the chosen row's id in
' mlngNSEContractId. FetchAllData then reads that id and keeps the detail reply in
' mobjRecordHelper, which FillConrolsWithValues reads. ShowContracts runs the same chain from code
' when a caller already knows the search values.
Imports Constants
Imports System.Windows.Forms
Imports Infrastructure
Imports Infrastructure.MessageDetails
Imports Infrastructure.Interface
Imports CommonDialog
Imports Utilities
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports DataForStocks

Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

#Region "Declaration"

    ''' <summary>
    ''' Sets up the helpers the other handlers use, so it must run before any search. It fills the
    ''' expiry and symbol pickers with every NSE currency value, and keeps the detail tab read-only
    ''' until a contract is chosen.
    ''' </summary>
    Private Sub frmContractNseCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = GetDataForStocks.GetInstance
        mobjUtilityScrip = UtilitiesHelper.UtilityScript.GetInstance()

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_NSE_VALUE, General.MKT_CURRENCY_VALUE)
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NSE_VALUE, General.MKT_CURRENCY_VALUE)
        EnableDisableControls(tapNSEContract.Controls, False)
        ShowDockableMsgPnl(Me, pnlFindContract, "NSECurrency Contract", General.DOCK_POSITION_RIGHT, pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' The order matches the slots btnFind_Click fills: symbol 0, instrument 1, expiry 2, option
    ''' type 3 and token 4.
    ''' </summary>
    Enum SearchParameters
        Symbol = 0
        InstrumentName = 1
        ExpiryDate = 2
        OptionType = 3
        Token = 4
        SIZE = 5
    End Enum

    ''' <summary>
    ''' Exposes mlngNSEContractId, the id FetchAllData loads. Any value of 0 or less makes
    ''' FetchAllData return False without calling the server.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngNSEContractId
        End Get
        Set(ByVal value As Long)
            mlngNSEContractId = value
        End Set
    End Property

    Private Sub InitializeComponentCustom()
        txtNCCContractToken.Tag = General.NUMERIC_TAG
        txtNCCCALevel.Tag = General.NUMERIC_TAG
        txtNCCPermittedToTrade.Tag = General.NUMERIC_TAG
        txtNCCWarningQty.Tag = General.NUMERIC_TAG
        txtNCCVolFreezeQty.Tag = General.NUMERIC_TAG
        txtNCCEligibilityNormalMarket.Tag = General.NUMERIC_TAG
        txtNCCTradingStatusOddLot.Tag = General.NUMERIC_TAG
        txtNCCTradingStatusAuvtionMarket.Tag = General.NUMERIC_TAG
        txtNCCIssueRate.Tag = General.NUMERIC_TAG
        txtNCCBoardLotQty.Tag = General.NUMERIC_TAG
        txtNCCTickSize.Tag = General.NUMERIC_TAG
        txtNCCEligibilityNormalMarket.Tag = General.NUMERIC_TAG
        txtNCCOldToken.Tag = General.NUMERIC_TAG
        txtNCCAssetToken.Tag = General.NUMERIC_TAG
        txtNCCPurpose.Tag = General.NUMERIC_TAG
        txtNCCSCID.Tag = General.NUMERIC_TAG
        btnGetSelectedContract.Enabled = False
        EnableDisableControls(tapNSEContract.Controls, False)
        UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)

    End Sub

    ''' <summary>
    ''' Clears only the detail tab. The search fields and result list are left as they are, unlike
    ''' in ResetSearchPanel.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapNSEContract.Controls)

    End Sub

    ''' <summary>
    ''' Besides the detail tab, this empties every search field, reloads the full symbol list and
    ''' shows the docked panels again that ShowContracts hides.
    ''' </summary>
    Public Sub ResetSearchPanel()
        ResetControls(tapNSEContract.Controls)

        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(General.EX_NSE_VALUE, General.MKT_CURRENCY_VALUE)
        txtInstrumentName.Text = ""
        txtOptionType.Text = ""
        txtToken.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    Private Function FetchAllData() As Boolean
        ' With a VB upper bound of 3 each array holds four slots, but only slot 0 (the contract
        ' id) is sent.
        Dim strParaName(3) As String
        Dim strParaValue(3) As String
        Dim strReturned As String

        If mlngNSEContractId <= 0 Then Return False

        Cursor = Cursors.WaitCursor

        strParaName(0) = "NCCID"
        strParaValue(0) = mlngNSEContractId
        Try
            strReturned = mobjGetDataForStock.GetDataFromServer("ListNSECurrencyContract", strParaName, strParaValue)
        Catch ex As Exception
            ' A failed call is only logged. The caller sees False and leaves the detail controls
            ' unchanged.
            Logger.WriteLog("Error in frmContractNSECurrency inside  FetchAllData" & ex.Message)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try

        ' The first character of the reply flags an error with "1", and the rest of the reply is
        ' the message shown.
        If strReturned.Substring(0, 1) = "1" Then

            Cursor = Cursors.Default
            MyMessage.Show(strReturned.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            Return False
        End If

        ' Kept in a field because the callers pass mobjRecordHelper on to FillConrolsWithValues
        ' after this returns True.
        mobjRecordHelper = New RecordHelper(strReturned)

        Cursor = Cursors.Default
        Return True

    End Function

    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim inti As Integer
        Dim strExpiry As String
        Dim strInstrumentType As String
        Dim strId As String
        Dim strStockSymbol As String
        Dim strStrike As String
        Dim strOption As String
        Dim strToken As String

        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            FillUserHeader()
            ' Rows before ROW_DATA_START are header rows, so a count greater than ROW_DATA_START
            ' means there is at least one contract to list.
            If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then
                For inti = General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1

                    strId = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_InstrumentType)
                    strStockSymbol = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_Symbol)
                    strExpiry = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_ExpiryDate)
                    strStrike = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_StrikePrice)
                    strOption = pobjRecordHelper.getFieldByName(inti, NSEContractBean.f_OptionType)

                    ' The argument order (id, symbol, instrument, expiry, strike, option, token)
                    ' follows the column order FillUserHeader builds.
                    lstContract.Items.Add(New ContractItem(strId, strStockSymbol, strInstrumentType, strExpiry, strStrike, strOption, strToken))

                Next
            End If

            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  FillContractListBox" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        Dim objContractItem As ContractItem

        Try
            ' Only the first selected row is used, even if several rows are selected.
            If lstContract.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select some contract first.", "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf lstContract.SelectedItems.Count > 0 Then

                tapNSEContract.Enabled = True
                objContractItem = lstContract.SelectedItems(0)
                mlngNSEContractId = objContractItem.Id

                If FetchAllData() Then
                    ' Copies the reply's data row into the tab's controls, matching fields through
                    ' the column-name row at ROW_COLUMN_NAME.
                    FillConrolsWithValues(tapNSEContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The arrays have eight slots, but only slots 0 to 4 are filled. The rest stay Nothing
        ' when sent.
        Dim strParameterName(7) As String
        Dim strParameterValue(7) As String
        Dim strResult As String
        Dim objModifyRecord As RecordHelper
        Dim strModifiedServerString As String
        Dim strReturned As String = ""

        Cursor = Cursors.WaitCursor

        Try
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
                txtSymbol.Focus()
                ' Exit Sub inside Try still runs the outer Finally, so the wait cursor is reset.
                Exit Sub
            End If

            strParameterName(0) = SearchConstants.PARAMSYMBOL
            strParameterValue(0) = txtSymbol.Text

            strParameterName(1) = SearchConstants.PARAMINSTRUMENTTYPE
            strParameterValue(1) = txtInstrumentName.Text

            strParameterName(2) = SearchConstants.PARAMEXPIRYDATE
            ' The expiry picked in the picker is converted to its long form for the NSE currency
            ' market before it is sent.
            strParameterValue(2) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_NSE_VALUE, ctlExpiryDate.ExpiryDate, General.MKT_CURRENCY_VALUE)

            strParameterName(3) = SearchConstants.PARAMOPTIONTYPE
            strParameterValue(3) = txtOptionType.Text

            strParameterName(4) = SearchConstants.PARAMCONTRACTID
            strParameterValue(4) = txtToken.Text

            Try
                strReturned = mobjGetDataForStock.GetDataFromServer("NseCurrencyContractSearch", strParameterName, strParameterValue)
            Catch ex As Exception
                Logger.WriteLog("Error in frmContractNSECurrency inside  btnFind_Click" & ex.Message)
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Finally
                Cursor = Cursors.Default
            End Try

            ' A reply starting with "1" is an error, and "NULL" at index 2 means no match. AndAlso
            ' skips the "NULL" test when the reply starts with "1".
            If strReturned.Substring(0, 1) <> "1" AndAlso strReturned.Substring(2, 4).ToUpper() <> "NULL" Then
                ' Splices a column-count and column-name row into the reply after its first "~" so
                ' that RecordHelper can look up fields by name. For example, "0~a|b~..." becomes
                ' "0~7|~NCNID|...|NCNOptionType~a|b~...", the names FillContractListBox reads. The count 7
                ' must match the seven names listed here.
                strModifiedServerString = strReturned.Substring(0, strReturned.IndexOf("~")) & "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" & strReturned.Substring(strReturned.IndexOf("~"))
                objModifyRecord = New RecordHelper(strModifiedServerString)
                ' The select button is only enabled once a search succeeds, so the double-click
                ' and Enter paths cannot load from an empty list.
                btnGetSelectedContract.Enabled = True
                FillContractListBox(objModifyRecord)

            Else
                lstContract.Items.Clear()
                ' The same text after the status character is shown for a server error and for a
                ' "NULL" reply.
                MyMessage.Show(strReturned.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  btnFind_Click" & ex.Message)
        Finally
            Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()

    End Sub

    Private Sub FillUserHeader()

        lstContract.Columns.Clear()

        ' Add column header
        lstContract.Columns.Add("Id", 0, HorizontalAlignment.Left)
        ' The Id column above has zero width. It stays hidden but keeps the id in column 0 of each
        ' row.
        lstContract.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lstContract.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lstContract.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lstContract.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lstContract.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
        lstContract.Columns.Add("Token", 50, HorizontalAlignment.Left)

    End Sub

    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim csSort As New InheritedList.InheritedList.SortClass
        Try
            csSort.column = e.Column
            ' A second click on the same column reverses the sort and forgets the column. For
            ' example, clicking column 2 three times sorts it normal, then reversed, then normal
            ' again.
            If mintSelectedCol = e.Column Then
                csSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a sorter to a ListView sorts its items straight away, so no separate Sort
            ' call is needed.
            lstContract.ListViewItemSorter = csSort
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  lstContract_ColumnClick" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ' The expiry is set through the picker's ExpiryDate, which btnFind_Click reads and
            ' converts.
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 means no token, so the field is left blank and the search does not
            ' filter on it.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If

            dockmanger.HideAllContents()
            lstContract.Items.Clear()

            'call find button (its panel is hidden now, so a PerformClick would do nothing)
            btnFind_Click(Me, EventArgs.Empty)
            If lstContract.Items.Count > 0 Then
                lstContract.Items(0).Selected = True
                btnGetSelectedContract_Click(Me, EventArgs.Empty)
            Else
                btnClearAll_Click(Me, EventArgs.Empty)
            End If


            ' With a token, the contract found is fetched again by its own id and both panels are
            ' hidden. With a token of 0 or none found, FetchAllData returns False and they stay visible.
            If plngToken = 0 OrElse lstContract.Items.Count = 0 Then mlngNSEContractId = 0

            ' On success, hiding pnlFindContract raises pnlFindContract_VisibleChanged, which
            ' shrinks the form to the detail area.
            If FetchAllData() Then
                pnlFind.Visible = False
                pnlFindContract.Visible = False

                FillConrolsWithValues(tapNSEContract.Controls, General.ROW_DATA_START, General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractNSECurrency inside  ShowContracts" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContractNseCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form from any state. A search or load in progress on this thread
            ' has already finished before the key is handled.
            Me.Close()
        End If

    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick

        ' Goes through the button so double-click uses the same selection checks and loading as a
        ' click.
        btnGetSelectedContract.PerformClick()

    End Sub

    Private Sub lstContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstContract.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            btnGetSelectedContract.PerformClick()

        End If

    End Sub

    Private Sub pnlFindContract_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFindContract.VisibleChanged
        If pnlFindContract.Visible = False Then
            ' The minimum size is lowered first, so the narrower width below is not held back by
            ' an older, larger minimum. For example, a 900-wide form with a 250-wide panel ends
            ' with width and minimum both 650.
            Me.MinimumSize = New Size(Me.Width - Me.pnlFindContract.Width, Me.Height)
            Me.Width = Me.Width - Me.pnlFindContract.Width
        End If

    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' mobjUtilityScrip is Nothing until the Load handler runs, so focus changes before then
        ' are ignored. After that, the expiry list is narrowed to the typed symbol and instrument.
        If mobjUtilityScrip IsNot Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_NSE_VALUE, General.MKT_CURRENCY_VALUE, txtSymbol.Text, txtInstrumentName.Text)
        End If
    End Sub

#End Region

End Class
