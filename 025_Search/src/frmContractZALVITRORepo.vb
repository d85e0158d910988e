' Lets the user search repo contracts on one exchange and then view the full record of a chosen
' contract. Load fetches the expiry dates and symbol choices, disables the detail controls and
' docks the search panel. Find sends the criteria to the search servlet, adds a column-name row to
' the reply and lists one row per contract. Choosing a row, by button, double-click or
' ShowContracts, stores its id, fetches that contract into mobjRecordHelper and fills the detail
' controls from it. Load must run first, because every server call uses the helpers it obtains.
Imports ExpiryDateControl
Imports Constants
Imports Constants.General
Imports Constants.NetWorkConstants
Imports Utilities.UtilitiesHelper
Imports Constants.ScriptServerConstants
Imports Constants.ZALVITRORepoContractBean
Imports Constants.SearchConstants
Imports Constants.ContractConstants
Imports CommonDialog.MyMessage
Imports Infrastructure.Logger

Public Class frmContractZALVITRORepo

#Region " Declarations "
    ''' <summary>
    ''' Parsed record of the single contract last fetched by FetchAllData;
    ''' GetSelectedZALVITRORepoContractDetails reads it right after a successful fetch, and each
    ''' successful fetch replaces it.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Id of the contract whose details are fetched; FetchAllData does nothing when it is zero or
    ''' negative.
    ''' </summary>
    Private mlngZALVITRORepoContractId As Long
    ''' <summary>
    ''' Last clicked column, or -1 after a repeat click, so clicks alternate: click column 2 sorts
    ''' normally and stores 2, click 2 again sorts the other way and stores -1, a third click sorts
    ''' normally again.
    ''' </summary>
    Private mintSelectedCol As Int32
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS

    Public Enum FetchParameters
        Symbol
        InstrumentType
        ExpiryDate
        OptionType
        ContractID
        SIZE
    End Enum

#End Region

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#Region " Activity methods.."

    Private Sub frmZALVITRORepoContract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Variable declaration
        Dim strExchange As String
        ' Shared helper instances; FillListView, FetchAllData and txtSymbol_LostFocus all depend
        ' on these being set here.
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        'Fetches the options expiry dates for the opions index selected
        ctlExpiryDate.ExpiryDates = mobjUtilityScrip.FetchScriptExpiryDates(General.EX_ZALVITRO_VALUE, MKT_REPO_VALUE)
        'Fetches the opions index for the selected expiry date
        txtSymbol.Choices = mobjUtilityScrip.GetScriptRepoSymbols(General.EX_ZALVITRO_VALUE, MKT_REPO_VALUE, "")
        'Disabling the controls for edit and further data manipulation
        EnableDisableControls(tapZALVITRORepoContract.Controls, False)
        ' Stays disabled until a search returns a reply without an error flag.
        btnGetSelectedContract.Enabled = False
        strExchange = ""
        ' Exchange display name plus market name, reused for the tab caption and the search panel
        ' title.
        strExchange = mobjUtilityEMS.GetExchangeString(EX_ZALVITRO_VALUE) & " " & MKT_REPO
        tapZALVITRORepoContract.Text = strExchange & " Contracts"
        ShowDockableMsgPnl(Me, pnlFindContract, strExchange & " Contract Search", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)
        Me.dockmanger.HideAllContents()
    End Sub

    ''' <summary>
    ''' Setting this does not fetch anything; GetSelectedZALVITRORepoContractDetails overwrites it
    ''' from the selected list row.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngZALVITRORepoContractId
        End Get
        Set(ByVal value As Long)
            mlngZALVITRORepoContractId = value
        End Set
    End Property

#End Region

#Region " Form Editing methods.."

    Private Sub InitializeComponentCustom()
        'Use tag as constant name, as per the value of Contant tag assign as per the value of contant 
        txtBRCToken.Tag = General.NUMERIC_TAG
        txtBRCSecurityType.Tag = General.NUMERIC_TAG
        txtBRCStartDate.Tag = General.NUMERIC_TAG
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Checks the box only for "1" or "Y" after trimming; the match is case-sensitive, so "y", an
    ''' empty string or anything else unchecks it.
    ''' </summary>
    Private Sub SetCheckControlValue(ByRef chkControl As System.Windows.Forms.CheckBox, ByVal strData As String)
        If Trim(strData) = "1" OrElse Trim(strData) = "Y" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub
#End Region

#Region " Populating ZALVITRO Repo contract controls with data"
    ''' <summary>
    ''' Clears the detail controls only; the search criteria and the result list keep their values.
    ''' </summary>
    Private Sub ResetAllControls()
        'Blanks out all the controls so existing data is cleared up
        ResetControls(tapZALVITRORepoContract.Controls)
    End Sub

    ''' <summary>
    ''' Returns True only when the server reply for the current id parsed into mobjRecordHelper; a
    ''' non-positive id, an exception or an error reply all return False and keep the previous
    ''' record.
    ''' </summary>
    Private Function FetchAllData() As Boolean
        'Var Initialization
        Dim strZALVITRORepoContractData As String  'record comming from server
        Dim strFieldNames(3) As String
        Dim strFieldValues(3) As String

        If mlngZALVITRORepoContractId <= 0 Then
            Return False
        End If

        Cursor = Cursors.WaitCursor
        strFieldNames(0) = f_Id
        ' Only slot 0 of the arrays is filled; the id is passed as the contract's key field.
        strFieldValues(0) = mlngZALVITRORepoContractId

        Try
            ' The Finally below restores the cursor whichever way this call ends.
            strZALVITRORepoContractData = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT, strFieldNames, strFieldValues, False, Nothing)
        Catch ex As Exception
            Cursor = Cursors.Default
            WriteLog("Error in frmContractZALVITRORepo inside FetchAllData" & ex.Message)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try

        ' A leading "1" flags a server error and the rest is the message, so a reply of "1No
        ' record" shows "No record".
        If strZALVITRORepoContractData.Substring(0, 1) = "1" Then
            Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(strZALVITRORepoContractData.Substring(1), "", Text, CommonDialog.CustomDialogIcons.Error)
            Return False
        End If

        mobjRecordHelper = New RecordSplitter.RecordHelper(strZALVITRORepoContractData)

        Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the columns and adds one ContractItem per data row, reading the fields by the names
    ''' that FillListView inserted into the reply.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strZALVITRORepoContractRecord As String  'record comming from server for single stock
        Dim strSymbol As String
        Dim strInstrumentName As String
        Dim strExpiryDate As String
        Dim strOptionType As String
        Dim strStrikePrice As String
        Dim strZALVITRORepoContractID As String
        Dim strToken As String

        lstContract.SuspendLayout()
        lstContract.Items.Clear()
        Try
            FillUserHeader()
            ' Rows before ROW_DATA_START are header rows, so the loop runs only when at least one
            ' data row follows them.
            If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
                For i As Integer = ROW_DATA_START To pobjRecordHelper.numberOfRecords - 1
                    strZALVITRORepoContractID = pobjRecordHelper.getFieldByName(i, f_Id)
                    strToken = pobjRecordHelper.getFieldByName(i, f_Token)
                    strSymbol = pobjRecordHelper.getFieldByName(i, f_Symbol)
                    strInstrumentName = pobjRecordHelper.getFieldByName(i, f_Symbol)
                    strExpiryDate = pobjRecordHelper.getFieldByName(i, f_MaturityDate)
                    lstContract.Items.Add(New ContractItem(strZALVITRORepoContractID, strInstrumentName, strSymbol, strExpiryDate, strStrikePrice, strOptionType, strToken))
                Next
            End If
            lstContract.ResumeLayout()
        Catch Exp As Exception
            WriteLog("Error in frmContractZALVITRORepo inside FillContractListBox" & Exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected row's full record into the detail controls; with no selection it
    ''' does nothing.
    ''' </summary>
    Private Sub GetSelectedZALVITRORepoContractDetails()
        Dim objItem As ContractItem

        Try
            If lstContract.SelectedItems.Count > 0 Then
                ' Enables the tab page so the detail controls can be filled and viewed.
                tapZALVITRORepoContract.Enabled = True
                objItem = lstContract.SelectedItems(0)
                mlngZALVITRORepoContractId = objItem.Id
                If FetchAllData() Then
                    FillConrolsWithValues(tapZALVITRORepoContract.Controls, ROW_DATA_START, ROW_COLUMN_NAME, mobjRecordHelper, Me)
                End If
            End If
        Catch Ex As Exception
            WriteLog("Error in frmContractZALVITRORepo inside btnGetSelectedContract_Click" & Ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region " Finding ZALVITRO Repo contracts and displaying..."

    Private Sub btnGetSelectedContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedContract.Click
        GetSelectedZALVITRORepoContractDetails()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Runs the contract search from the criteria controls and fills the result list, or shows the
    ''' server's message.
    ''' </summary>
    Private Sub FillListView()
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strFieldNames(7) As String
        Dim strFieldValues(7) As String
        Dim strZALVITRORepoContractHeader As String
        Dim strZALVITRORepoContractData As String = ""

        Me.Cursor = Cursors.WaitCursor
        lstContract.Items.Clear()
        Try
            ' Symbol is the one required criterion; the search is not sent without it.
            If txtSymbol.Text = "" Then
                CommonDialog.MyMessage.Show("Please enter the Symbol", "", Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
                txtSymbol.Focus()
                Exit Sub
            End If


            strFieldNames(0) = PARAMSYMBOL
            strFieldValues(0) = txtSymbol.Text

            strFieldNames(2) = PARAMEXPIRYDATE

            ' The expiry chosen in the control is turned into the form the server expects by the
            ' script utility.
            strFieldValues(2) = mobjUtilityScrip.GetLongExpiryDateForScript(General.EX_ZALVITRO_VALUE, ctlExpiryDate.ExpiryDate, "")

            strFieldNames(3) = PARAMOPTIONTYPE
            strFieldValues(3) = txtOptionType.Text

            strFieldNames(4) = PARAMCONTRACTID
            ' The token text is sent as the contract id criterion.
            strFieldValues(4) = txtToken.Text



            Try
                ' If this call throws, the message is shown and the reply stays empty, so the
                ' Substring below throws and the outer Catch logs it.
                strZALVITRORepoContractData = mobjGetDataForStock.GetDataFromServer(SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH, strFieldNames, strFieldValues, False, Nothing)
            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            End Try

            ' Accepts the reply unless it starts with the "1" error flag or characters 2 to 5 read
            ' "NULL" in any case; for "0~NULL" the second test fails and "NULL" is shown as the
            ' message.
            If strZALVITRORepoContractData.Substring(0, 1) <> "1" AndAlso strZALVITRORepoContractData.Substring(2, 4).ToUpper <> "NULL" Then
                ' Inserts a column-name row after the first "~" segment: a reply "0~rows" becomes
                ' "0~7|~BRCId|BRCToken|BRCTransferable|BRCSymbol|BRCMaturityDate~rows", giving
                ' getFieldByName names to match.
                strZALVITRORepoContractHeader = strZALVITRORepoContractData.Substring(0, strZALVITRORepoContractData.IndexOf("~")) _
                & "~7|~BRCId|BRCToken|BRCTransferable|BRCSymbol|BRCMaturityDate" & strZALVITRORepoContractData.Substring(strZALVITRORepoContractData.IndexOf("~"))
                objRecordHelper = New RecordSplitter.RecordHelper(strZALVITRORepoContractHeader)
                FillContractListBox(objRecordHelper)

                ' Enabled once any reply without an error flag arrives, even when it lists no
                ' rows.
                btnGetSelectedContract.Enabled = True
            Else
                CommonDialog.MyMessage.Show(strZALVITRORepoContractData.Substring(2), "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If

        Catch Exp As Exception
            WriteLog("Error in frmContractZALVITRORepo inside btnFind_Click" & Exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is present but not visible.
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

    Private Sub lstContract_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstContract.ColumnClick
        Dim objSort As New InheritedList.InheritedList.SortClass
        Try
            objSort.column = e.Column
            If mintSelectedCol = e.Column Then
                objSort.AltSort = True
                mintSelectedCol = -1
            Else
                mintSelectedCol = e.Column
            End If
            ' Assigning a new sorter makes the ListView sort its items at once.
            lstContract.ListViewItemSorter = objSort
        Catch Exp As Exception
            WriteLog("Error in frmContractZALVITRORepo inside lstContract_ColumnClick" & Exp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Supporting external showing of data .."

    ''' <summary>
    ''' Fills the criteria from a caller's values, runs the search and shows the first match's
    ''' details, or clears the details when nothing matches.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        Try
            txtSymbol.Text = pstrSymbol
            txtInstrumentName.Text = pstrInstrument
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
            txtOptionType.Text = pstrOptionType

            ' A token of 0 leaves the token criterion empty, so the search does not filter on it.
            If plngToken = 0 Then
                txtToken.Text = ""
            Else
                txtToken.Text = plngToken
            End If
            FillListView()
            If lstContract.Items.Count > 0 Then
                dockmanger.HideAllContents()
                ' Selecting the first row is what gives GetSelectedZALVITRORepoContractDetails an item
                ' to read.
                lstContract.Items(0).Selected = True
                ' Reads the row selected on the line above.
                Call GetSelectedZALVITRORepoContractDetails()
            Else
                ResetAllControls()
            End If
        Catch ex As Exception
            WriteLog("Error in frmContractZALVITRORepo inside ShowContracts" & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmContractZALVITRORepo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub lstContract_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstContract.DoubleClick
        GetSelectedZALVITRORepoContractDetails()
    End Sub

    ''' <summary>
    ''' Reloads the expiry dates for the typed symbol and instrument; it is skipped until Load has
    ''' set the script utility.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If Not mobjUtilityScrip Is Nothing Then
            ctlExpiryDate.ExpiryDates = mobjUtilityScrip.GetExpiryDates(General.EX_ZALVITRO_VALUE, MKT_REPO_VALUE, txtSymbol.Text, txtInstrumentName.Text, False, False)
        End If
    End Sub

#End Region

End Class
