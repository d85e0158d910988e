' Searches a server for currency contracts on the form's exchange and shows one contract's details
' in a tab of controls. A search runs through FillListView, from the Find button or from
' ShowContracts. It sends the filter fields to one of two servlets chosen by Is_USECurrency,
' splices a fixed header into the reply and lists the rows through FillContractListBox. Picking a
' row, by button or double click, stores its id in mlngZALVITROCurrencyContractId, which
' FetchAllData sends to a second servlet; the reply is kept in mobjRecordHelper and copied into
' the tab's controls. The Load handler assigns the helper objects that the search, reset and
' symbol handlers call.
Option Strict Off
Option Explicit On

Imports GUI
Imports RecordSplitter
Imports Utilities
Imports CommonDialog
Imports Constants
Imports Infrastructure
Partial Public Class frmContractZALVITROCurrency
    Inherits cmpForm


    ''' <summary>
    ''' Fetches the three helper singletons, then fills the expiry date and symbol pickers for the
    ''' exchange id resolved from Exchange and the currency market. The tab's detail controls and
    ''' the Get Selected button start disabled, since no contract has been loaded or searched yet.
    ''' The exchange's display string titles both the tab and the dockable search panel, upper-cased
    ''' for the panel.
    ''' </summary>
    Private Sub frmContractZALVITROCurrency_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance

        mobjUtilityScrip = UtilitiesHelper.UtilityScript.GetInstance
        mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Exchange), MKT_CURRENCY_VALUE)

        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(mobjUtilityEMS.GetExchangeId(Exchange), MKT_CURRENCY_VALUE)
        Dim lstrScripDisplayType As String = ""
        EnableDisableControls(tabZALVITROCurrencyContract.Controls, False)


        btnGetSelectedContract.Enabled = False

        lstrScripDisplayType = ""

        lstrScripDisplayType = mobjUtilityEMS.GetExchangeString(mobjUtilityEMS.GetExchangeId(Exchange))

        tabZALVITROCurrencyContract.Text = lstrScripDisplayType & " Currency Contract "

        ShowDockableMsgPnl(Me, pnlFindContract, lstrScripDisplayType.ToUpper & " Currency Contract", EnumWindows.SearchContractWindow, pnlAllControls, dockmanger)

    End Sub

    ''' <summary>
    ''' Reads and writes the same contract id field that GetSelectedZALVITROCurrencyContractDetails
    ''' sets from the picked row and FetchAllData sends to the server.
    ''' </summary>
    Public Property Id() As Long
        Get
            Id = mlngZALVITROCurrencyContractId
        End Get
        Set(ByVal Value As Long)
            mlngZALVITROCurrencyContractId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()

        txtBCCToken.Tag = NUMERIC_TAG
        txtBCCMarketLot.Tag = NUMERIC_TAG
        txtBCCTickSize.Tag = NUMERIC_TAG

        MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Only "1" or "Y" after trimming checks the box; any other text, such as "y" or "0", clears
    ''' it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)
        If Trim(strData) = "1" Or Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub

    Private Sub ResetAllControls()
        ResetControls(tabZALVITROCurrencyContract.Controls)
    End Sub

    ''' <summary>
    ''' Unlike ResetAllControls, which only clears the detail tab, this also blanks the five search
    ''' fields, reloads the symbol choices and shows the dock contents that ShowContracts hides.
    ''' </summary>
    Public Sub ResetSearchPanel()

        ResetControls(tabZALVITROCurrencyContract.Controls)
        txtSymbol.Text = ""
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(mobjUtilityEMS.GetExchangeId(Exchange), MKT_CURRENCY_VALUE)
        txtInstrumentName.Text = ""
        txtToken.Text = ""
        txtOptionType.Text = ""
        ctlExpiryDate.Text = ""
        dockmanger.ShowAllContents()
    End Sub

    ''' <summary>
    ''' Loads one contract's details by its id. Returns False without a call when the id is zero or
    ''' negative, when the server call throws (logged), or when the reply starts with "1", in which
    ''' case the rest of the reply is shown as the message. On success the reply is parsed into
    ''' mobjRecordHelper for the caller to read.
    ''' </summary>
    Private Function FetchAllData() As Boolean

        ' Only index 0 is filled; the other slots of these four-element arrays are left as
        ' Nothing.
        Dim strFieldNamesArray(3) As String
        Dim strFieldValuesArray(3) As String
        Dim lstrData As String

        If mlngZALVITROCurrencyContractId <= 0 Then FetchAllData = False : Exit Function

        Me.Cursor = Cursors.WaitCursor

        strFieldNamesArray(0) = ZALVITROCurrencyContractBean.f_Id
        strFieldValuesArray(0) = mlngZALVITROCurrencyContractId

        Try
            ' Is_USECurrency picks the servlet, as described on that property; FillListView makes
            ' the same choice for the search servlet.
            If Is_USECurrency Then
                lstrData = mobjGetDataForStock.GetDataFromServer(ZALVITROCurrencyContractBean.SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS, strFieldNamesArray, strFieldValuesArray)
            Else
                lstrData = mobjGetDataForStock.GetDataFromServer("ListNTACurrencyContracts", strFieldNamesArray, strFieldValuesArray)

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside FetchAllData" & ex.Message)
            FetchAllData = False : Exit Function
        Finally
            Me.Cursor = Cursors.Default
        End Try
        If lstrData.Substring(0, 1) = "1" Then

            Me.Cursor = Cursors.Default
            MyMessage.Show(lstrData.Substring(1), "", Me.Text)
            FetchAllData = False

        Else
            mobjRecordHelper = New RecordHelper(lstrData)
            Me.Cursor = Cursors.Default
            FetchAllData = True
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the result list from a parsed search reply: the columns are recreated first, then
    ''' each row from ROW_DATA_START to the last record becomes one ContractItem. When
    ''' numberOfRecords is not above ROW_DATA_START, the list is left with headers only.
    ''' SuspendLayout and ResumeLayout bracket the adds so the ListView lays out once.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)

        Dim lintCount As Integer

        Dim lstrId As String
        Dim lstrExpiryDate As String
        Dim lstrSymbol As String
        Dim lstrInstrumentType As String
        Dim lstrSeriesCode As String

        Dim lstrStrickPrice As String
        Dim lstrOptionStyle As String
        Dim lstrToken As String


        lstContract.SuspendLayout()
        Me.lstContract.Items.Clear()

        Try

            FillUserHeader()

            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then

                For lintCount = ROW_DATA_START To pobjRecordHelper.numberOfRecords() - 1


                    lstrId = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_Id)
                    lstrToken = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_Token)
                    lstrInstrumentType = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_InstrumentType)
                    lstrSeriesCode = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_SeriesCode)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_ExpiryDate)
                    lstrStrickPrice = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_StrikePrice)
                    lstrOptionStyle = pobjRecordHelper.getFieldByName(lintCount, ZALVITROCurrencyContractBean.f_OptionStyle)

                    ' The seven values go in the same order as the columns FillUserHeader adds,
                    ' with the hidden Id first and the series code in the Symbol position.
                    lstContract.Items.Add(New ContractItem(lstrId, lstrSeriesCode, lstrInstrumentType, lstrExpiryDate, lstrStrickPrice, lstrOptionStyle, lstrToken))

                Next

            End If
            lstContract.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside FillContractListBox" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected row's contract: its id replaces the stored contract id,
    ''' FetchAllData pulls the details, and FillConrolsWithValues copies them into the tab, passing
    ''' ROW_DATA_START and ROW_COLUMN_NAME. With nothing selected it does nothing; the tab is
    ''' enabled before the fetch, so it stays enabled even if the fetch returns False.
    ''' </summary>
    Private Sub GetSelectedZALVITROCurrencyContractDetails()

        Dim lobjContractItem As ContractItem

        Try

            If lstContract.SelectedItems.Count > 0 Then
                tabZALVITROCurrencyContract.Enabled = True
                lobjContractItem = CType(lstContract.SelectedItems(0), ContractItem)
                mlngZALVITROCurrencyContractId = lobjContractItem.Id

                If (FetchAllData) Then

                    FillConrolsWithValues(tabZALVITROCurrencyContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)

                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside btnGetSelectedContract_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedZALVITROCurrencyContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Runs a search from the search fields and fills the list; the Get Selected button is enabled
    ''' only when a reply passes the data check and is parsed. An empty symbol stops the search with
    ''' a warning before any server call, leaving the list cleared.
    ''' </summary>
    Private Sub FillListView()

        Dim lrsRecordset As RecordHelper

        ' Five of the eight slots are filled, in the order of the FetchParameters enum; the token
        ' box is sent as the contract id parameter.
        Dim strFieldNamesArray(7) As String
        Dim strFieldValuesArray(7) As String
        Dim strData As String
        Dim strFetchedData As String = ""


        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()


        Try

            If txtSymbol.Text = "" Then

                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.WARNING)
                txtSymbol.Focus()
                Exit Sub

            End If

            strFieldNamesArray(0) = SearchConstants.PARAMSYMBOL
            strFieldValuesArray(0) = txtSymbol.Text


            strFieldNamesArray(1) = SearchConstants.PARAMINSTRUMENTTYPE
            strFieldValuesArray(1) = txtInstrumentName.Text

            strFieldNamesArray(2) = SearchConstants.PARAMEXPIRYDATE
            ' The picked expiry date is converted through GetLongExpiryDateForScript for the
            ' exchange before sending, rather than sent as shown.
            strFieldValuesArray(2) = mobjUtilityScrip.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Exchange), ctlExpiryDate.ExpiryDate)

            strFieldNamesArray(3) = SearchConstants.PARAMOPTIONTYPE
            strFieldValuesArray(3) = txtOptionType.Text

            strFieldNamesArray(4) = SearchConstants.PARAMCONTRACTID
            strFieldValuesArray(4) = txtToken.Text

            Try

                If Is_USECurrency Then
                    strFetchedData = mobjGetDataForStock.GetDataFromServer(ZALVITROCurrencyContractBean.SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH, strFieldNamesArray, strFieldValuesArray)
                Else
                    strFetchedData = mobjGetDataForStock.GetDataFromServer("NTACurrencyContractsSearch", strFieldNamesArray, strFieldValuesArray)
                End If

            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text)
                Exit Try
            End Try

            ' A reply counts as data when its first character is not "1" and the four characters
            ' from index 2 are not "NULL" in any letter case; AndAlso keeps the second test from
            ' running on a reply that starts with "1".
            If strFetchedData.Substring(0, 1) <> "1" AndAlso strFetchedData.Substring(2, 4).ToUpper <> "NULL" Then

                ' Splices a fixed header into the reply. The text before the first "~" is kept,
                ' then "~7|~" and the seven BCC column names are inserted, then the original text
                ' from that "~" onward follows, so the inserted count, 7, matches the seven names.
                ' A reply with no "~" makes IndexOf return -1 and Substring throw, which the outer
                ' Catch logs.
                strData = strFetchedData.Substring(0, strFetchedData.IndexOf("~")) & "~7|~BCCID|BCCToken|BCCInstrumentType|BCCSeriesCode|BCCExpiryDate|BCCStrikePrice|BCCOptionStyle" & strFetchedData.Substring(strFetchedData.IndexOf("~"))
                lrsRecordset = New RecordHelper(strData)
                FillContractListBox(lrsRecordset)
                btnGetSelectedContract.Enabled = True

            Else
                ' For replies that fail the data check, the text after the first two characters is
                ' shown as the message.
                MyMessage.Show(strFetchedData.Substring(2), "", Me.Text)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside  btnFind_Click" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' ResetAllControls clears only the detail tab's controls, unlike ResetSearchPanel, which also
    ''' blanks the search fields.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is carried but not visible; the columns are rebuilt on
    ''' every fill.
    ''' </summary>
    Private Sub FillUserHeader()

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
    ''' Clicking a column sorts by it; clicking the same column again sets AltSort and forgets the
    ''' column, so a third click sorts as on the first. For example, three clicks on column 2 give a
    ''' plain sort, an AltSort sort, then a plain sort again. Assigning ListViewItemSorter makes the
    ''' ListView sort at once.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick

        Dim lobjSorter As New InheritedList.InheritedList.SortClass

        With Me
            Try

                lobjSorter.column = e.Column

                If .mintSelectedCol = e.Column Then
                    lobjSorter.AltSort = True
                    .mintSelectedCol = -1
                Else
                    .mintSelectedCol = e.Column
                End If

                .lstContract.ListViewItemSorter = lobjSorter

            Catch ex As Exception
                Logger.WriteLog("Error in frmContractZALVITROCurrency inside lstContract_ColumnClick" & ex.Message)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End With

    End Sub

    ''' <summary>
    ''' The members run 0 to 4 in the same order as the parameter slots FillListView fills, and SIZE
    ''' equals 5, the number of those parameters.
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
    ''' Exchange name that every helper call in the form turns into an exchange id through
    ''' GetExchangeId.
    ''' </summary>
    Public Property Exchange() As String

    ''' <summary>
    ''' This is stored as a String, and the If tests convert it back: 1 becomes "1", which tests
    ''' True and picks the ZALVITRO servlet; 0 becomes "0", which tests False and picks the NTA one.
    ''' </summary>
    Public Property Is_USECurrency() As String

    ''' <summary>
    ''' Runs a search from supplied values: it stores the servlet choice, fills the search fields,
    ''' hides the dock contents and calls FillListView. If any rows come back, the first one is
    ''' selected and its details are loaded. Otherwise the detail tab is reset, which also happens
    ''' when the symbol is empty and the search stops early.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long, ByVal pIs_USECurrency As Long)

        Try

            ' The Long flag is stored in the String property through implicit conversion, which
            ' Option Strict Off allows.
            Is_USECurrency = pIs_USECurrency

            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType
            ' A token of 0 leaves the token filter blank instead of searching for token 0.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If

            If Not dockmanger Is Nothing Then dockmanger.HideAllContents()

            FillListView()
            If lstContract.Items.Count > 0 Then


                lstContract.Items(0).Selected = True
                GetSelectedZALVITROCurrencyContractDetails()

            Else

                ResetAllControls()

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmContractZALVITROCurrency inside ShowContracts" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmContractZALVITRO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' Double-clicking a row loads it the same way as the Get Selected button.
    ''' </summary>
    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedZALVITROCurrencyContractDetails()
    End Sub
    ''' <summary>
    ''' Narrows the expiry date choices to the typed symbol and instrument when the symbol box loses
    ''' focus. The refresh is skipped while mobjUtilityScrip is Nothing; the Load handler is where
    ''' it is assigned.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(mobjUtilityEMS.GetExchangeId(Exchange), MKT_CURRENCY_VALUE, txtSymbol.Text, txtInstrumentName.Text)
        End If
    End Sub
End Class
