' Searches ZALVITRO derivative contracts on the server and shows one contract's full details in
' the controls of tapZALVITROContract. The Load handler must run first: it fetches the singleton
' helpers that every later server call uses, and it fills the symbol choices and expiry dates. A
' search runs FillListView, which calls FillContractListBox to build the result list. Picking a
' row stores its id in mlngZALVITROContractId. FetchAllData sends that id to the detail servlet
' and keeps the reply in mobjRecordHelper for FillConrolsWithValues. ShowContracts drives the same
' path from outside the form and selects the first result itself.
Imports CommonDialog
Imports Infrastructure
Imports RecordSplitter

Public Class frmContractZALVITRO
    Inherits GUI.cmpForm

#Region "Declaration"
    ''' <summary>
    ''' Holds the records of the last successful detail fetch. It is replaced only when the reply
    ''' does not start with "1", so a failed fetch leaves the earlier contract's data here.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper

    ''' <summary>
    ''' Id of the contract whose details are requested, set from the selected list row or through
    ''' Id. FetchAllData sends no request when this is zero or less.
    ''' </summary>
    Private mlngZALVITROContractId As Long
    ''' <summary>
    ''' Column last sorted in normal order, or -1 after a reversed sort. Clicking column 2 three
    ''' times in a row gives normal order, then reversed (value -1), then normal again (value 2).
    ''' </summary>
    Private mintSelectedCol As Integer

    ''' <summary>
    ''' This and the two helpers below stay Nothing until the Load handler assigns their singleton
    ''' instances.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
#End Region

#Region "Enum"
    ''' <summary>
    ''' In order, the members have the values 0 to 5. The first five match slots 0 to 4 that
    ''' FillListView fills (symbol, instrument, expiry, option type, token), and SIZE equals 5.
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

#Region "Public Property"
    Public Property Id() As Long
        Get
            Return mlngZALVITROContractId
        End Get
        Set(ByVal Value As Long)
            mlngZALVITROContractId = Value
        End Set
    End Property
#End Region

#Region "Methods"

    Private Sub InitializeComponentCustom()

        Me.txtBCNToken.Tag = Constants.General.NUMERIC_TAG
        Me.txtBCNMarketLot.Tag = Constants.General.NUMERIC_TAG
        Me.txtBCNTickSize.Tag = Constants.General.NUMERIC_TAG
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' The comparison is case-sensitive after trimming, so "1" or "Y" checks the box, while "y",
    ''' "N", "" or any other text clears it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)
        If Trim(strData) = "1" Or Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Clears only the detail controls on the tab page. The search fields and the result list keep
    ''' their contents.
    ''' </summary>
    Private Sub ResetAllControls()
        ResetControls(tapZALVITROContract.Controls)
    End Sub
#End Region

#Region " btnGetSelectedContract_Click "

    ''' <summary>
    ''' Sends a single key/value pair, the contract id in slot 0, to the detail servlet. It returns
    ''' True only after a reply that does not start with "1" has been parsed into mobjRecordHelper.
    ''' </summary>
    Private Function FetchAllData() As Boolean

        Dim strData As String
        Dim strKey(3) As String
        Dim strValue(3) As String

        ' An id of zero or less means no contract is chosen, so the function fails without
        ' contacting the server.
        If mlngZALVITROContractId <= 0 Then
            FetchAllData = False
            Exit Function
        End If

        Me.Cursor = Cursors.WaitCursor

        strKey.SetValue(Constants.ZALVITROContractBean.f_Id, 0)
        strValue.SetValue(CStr(mlngZALVITROContractId), 0)

        Try
            strData = mobjGetDataForStock.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_GET_ZALVITRO_CONTRACT_DETAILS, strKey, strValue, False, Nothing)
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in frmContractZALVITRO inside FetchAllData" & exp.Message)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' A leading "1" marks a server error, and the rest of the reply is the text shown to the
        ' user. For example, "1Not found" displays "Not found".
        If strData.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MyMessage.Show(strData.Substring(1), "", Me.Text, CustomDialogIcons.Error)
            FetchAllData = False
        Else
            mobjRecordHelper = New RecordHelper(strData)
            Me.Cursor = Cursors.Default
            FetchAllData = True
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the column headers on every call, then adds one row for each record from
    ''' ROW_DATA_START up to numberOfRecords - 1. Records before ROW_DATA_START are never listed.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim intCount As Integer

        lstContract.SuspendLayout()
        lstContract.Items.Clear()

        Try
            Dim strId As String
            Dim strExpiryDate As String
            Dim strInstrumentType As String
            Dim strSeriesCode As String
            Dim strStrikePrice As String
            Dim strOptionType As String
            Dim strToken As String

            FillUserHeader()
            ' The strict greater-than means a reply with exactly ROW_DATA_START records adds no
            ' rows and leaves only the headers.
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                For intCount = Constants.General.ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strId = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_Id)
                    strToken = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_Token)
                    strInstrumentType = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_InstrumentType)
                    strSeriesCode = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_SeriesCode)
                    strExpiryDate = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intCount, Constants.ZALVITROContractBean.f_OptionStyle)
                    ' Values are passed in the same order as the header columns from
                    ' FillUserHeader, so the series code sits in the Symbol column's place and the
                    ' id in the zero-width column.
                    lstContract.Items.Add(New ContractItem(strId, strSeriesCode, strInstrumentType, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch exp As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside FillContractListBox" & exp.Message)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " btnGetSelectedContract_Click "

    ''' <summary>
    ''' Loads the first selected row's contract into the tab page. It does nothing when no row is
    ''' selected. If the fetch fails, the controls keep the previous contract's values.
    ''' </summary>
    Private Sub GetSelectedZALVITROContractDetails()
        Dim objContractItem As ContractItem

        Try
            If lstContract.SelectedItems.Count > 0 Then
                tapZALVITROContract.Enabled = True
                objContractItem = lstContract.SelectedItems.Item(0)
                mlngZALVITROContractId = CLng(objContractItem.Id)

                If FetchAllData() Then
                    ' Passes the data row index and the column-name row index of mobjRecordHelper,
                    ' together with the tab page controls, for the detail fill.
                    FillConrolsWithValues(tapZALVITROContract.Controls, Constants.General.ROW_DATA_START, Constants.General.ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If

            End If

        Catch exp As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside btnGetSelectedContract_Click" & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

#End Region

#Region "Button  Event"

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedZALVITROContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

#Region "FillListView"

    ''' <summary>
    ''' Runs the contract search from the search fields. The list is cleared first, so a failed or
    ''' rejected search always leaves it empty.
    ''' </summary>
    Private Sub FillListView()
        Dim objRecordHelper As RecordHelper

        Dim strKey(7) As String
        Dim strValue(7) As String
        Dim strTrimData As String
        Dim strData As String = ""

        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()

        Try

            ' Symbol is the only required field. Instrument, option type and token may be blank
            ' and are still sent as empty values in slots 1, 3 and 4.
            If txtSymbol.Text = "" Then
                MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Exclamation)
                txtSymbol.Focus()
                Exit Sub
            End If

            ''passing all search parameters
            strKey.SetValue(Constants.SearchConstants.PARAMSYMBOL, 0)
            strValue.SetValue(txtSymbol.Text, 0)
            strKey.SetValue(Constants.SearchConstants.PARAMINSTRUMENTTYPE, 1)
            strValue.SetValue(Me.txtInstrumentName.Text, 1)

            strKey.SetValue(Constants.SearchConstants.PARAMEXPIRYDATE, 2)
            ' The selected expiry is converted to the long ZALVITRO form the search expects.
            strValue.SetValue(mobjUtilityScrip.GetLongExpiryDateForScript(CInt(Constants.General.EX_ZALVITRO_VALUE), Me.ctlExpiryDate.ExpiryDate, ""), 2)

            strKey.SetValue(Constants.SearchConstants.PARAMOPTIONTYPE, 3)
            strValue.SetValue(Me.txtOptionType.Text, 3)
            strKey.SetValue(Constants.SearchConstants.PARAMCONTRACTID, 4)
            strValue.SetValue(Me.txtToken.Text, 4)

            Try
                ' If this call throws, the message is shown and strData stays "". The Substring
                ' check below then throws and is logged by the outer Catch.
                strData = mobjGetDataForStock.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH, strKey, strValue, False, Nothing)
            Catch exp As Exception
                MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.Error)
            End Try

            ' A valid result needs a first character other than "1" and a four-character block at
            ' index 2 to 5 that is not "NULL" in any letter case. A reply shorter than six
            ' characters throws here and is logged by the outer Catch.
            If strData.Substring(0, 1) <> "1" AndAlso strData.Substring(2, 4).ToUpper <> "NULL" Then
                ' Inserts a header record after the first "~"-delimited segment, so the parser
                ' gets seven named fields for the list columns. For example, "A~B" becomes
                ' "A~7|~BCNID|BCNToken|...|BCNOptionStyle~B", and the count 7 matches the seven
                ' names.
                strTrimData = strData.Substring(0, strData.IndexOf("~")) & "~7|~BCNID|BCNToken|BCNInstrumentType|BCNSeriesCode|BCNExpiryDate|BCNStrikePrice|BCNOptionStyle" & strData.Substring(strData.IndexOf("~"))
                objRecordHelper = New RecordHelper(strTrimData)
                FillContractListBox(objRecordHelper)
                ' The detail button stays disabled from Load until at least one search reaches
                ' this point.
                btnGetSelectedContract.Enabled = True
            Else
                ' Drops the first two characters of the reply and shows the rest as the error
                ' text.
                MyMessage.Show(strData.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside btnFind_Click" & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' The Id column has width 0, so it is hidden while still holding the contract id for each row.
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
    ''' A new sorter is created on every click. Only two consecutive clicks on the same column set
    ''' AltSort to reverse the order.
    ''' </summary>
    Private Sub lstContract_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        ' Create an instance of the class that compares the
        ' ListViewItem objects, and make that the comparer
        ' used when ListView.Sort is called.

        Dim lvwColumnSorter As New InheritedList.InheritedList.SortClass
        Try
            lvwColumnSorter.column = e.Column
            ' If the mintSelectedCol variable matches the Column
            ' that's been clicked on, this column is already sorted,
            ' so reverse the sort order.
            If mintSelectedCol = e.Column Then
                lvwColumnSorter.AltSort = True
                mintSelectedCol = -1
            Else
                ' Make this the new sort column.
                mintSelectedCol = CInt(e.Column)
            End If

            ' Set the new ListViewItemSorter.  This triggers a
            ' re-sort of the Items collection.
            lstContract.ListViewItemSorter = lvwColumnSorter
        Catch exp As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside lstContract_ColumnClick" & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Init"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitializeComponentCustom()
    End Sub

#End Region

    ''' <summary>
    ''' Order matters here: the helpers must be fetched before any call that uses them, and the
    ''' expiry list and symbol choices are loaded for the ZALVITRO exchange and the derivative
    ''' market.
    ''' </summary>
    Private Sub frmZALVITROContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Dim varSymbols As Object
        varSymbols = mobjUtilityScrip.GetScriptSymbols(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), "", "", False, False, "", "")
        txtSymbol.Choices = varSymbols

        ' Detail controls and the detail button start disabled. GetSelectedZALVITROContractDetails
        ' enables the tab page once a row is chosen.
        EnableDisableControls(tapZALVITROContract.Controls, False)
        btnGetSelectedContract.Enabled = False

        Dim strExchangeText As String = ""
        ' The exchange display name is used in both the tab caption and the search panel title.
        strExchangeText = mobjUtilityEMS.GetExchangeString(Constants.General.EX_ZALVITRO_VALUE)
        tapZALVITROContract.Text = strExchangeText & " Contracts"

        ShowDockableMsgPnl(Me, pnlFindContract, strExchangeText & " Contract Search", FormDockManager.epnlSearchCriteria, pnlAllControls, Me.dockmanger)

    End Sub

#Region " Shared Methods "

    Private Sub frmContractZALVITRO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Escape closes the form from any control that passes the key on to the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Fills the search fields from the caller's values and runs the search. A token of 0 means no
    ''' token filter, so the field is left blank. If there are results, the docked search panel is
    ''' hidden and the first row's details are loaded. Otherwise the detail controls are reset.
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
                txtToken.Text = CStr(plngToken)
            End If

            FillListView()

            If lstContract.Items.Count > 0 Then
                dockmanger.HideAllContents()

                ' Selecting the row in code raises no click, so the detail load is called directly
                ' on the next line.
                lstContract.Items(0).Selected = True
                GetSelectedZALVITROContractDetails()
            Else
                ResetAllControls()
            End If

        Catch exp As Exception
            Logger.WriteLog("Error in frmContractZALVITRO inside ShowContracts" & exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedZALVITROContractDetails()
    End Sub

    ''' <summary>
    ''' Refreshes the expiry choices for the typed symbol and instrument. The Nothing check covers a
    ''' focus change that happens before the Load handler has assigned the helper.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE), txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub
End Class
