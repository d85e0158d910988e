' Searches a server for equity securities by symbol, series and company name, lists the matches,
' and fills the NSE or ZALVITRO security page for the one chosen. FindScrip sends the search in
' one of two ways: it waits for the reply, or it passes a callback that RefreshForm moves onto the
' form's thread. Both paths splice a six-column header into the reply, parse it with RecordHelper
' and pass it to FillSecurityListBox. Choosing a row by button, double-click or Enter stores
' mlngSecurityId and calls FetchAllData and FetchAschData. FetchAschData also sets mintExchangeID
' and the stage text. Load obtains the three helper instances that the searches and lookups here
' use.
Imports GUI
Imports System
Imports Utilities
Imports Constants
Imports Constants.General
Imports CommonDialog
Imports ControlManage
Imports RecordSplitter
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports HTTPRequestHelper.HTTPHelper
Partial Public Class frmSecurity
    Inherits cmpForm

    ''' <summary>
    ''' Name and value indexes come in pairs, each value index one past its name: 2 and 3 for the
    ''' security, 4 and 5 for NSE, 6 and 7 for ZALVITRO.
    ''' </summary>
    Public Enum NameValueIndexes
        SecurityNameIndex = 2
        SecurityValueIndex = 3
        NSENameIndex = 4
        NSEValueIndex = 5
        ZALVITRONameIndex = 6
        ZALVITROValueIndex = 7
    End Enum

    ''' <summary>
    ''' List row that keeps a match's ids next to its display columns. Text holds SCId, and the
    ''' subitems follow in the order Symbol, CompanyName, Series, NSCID, BSCID, matching the columns
    ''' FillSecurityHeader creates. ISIN and ExchangeId are kept only as properties, with no column.
    ''' </summary>
    Public Class SecurityItem
        Inherits ListViewItem
        Private mstrSCId, mstrSymbol, mstrSeries, mstrCompanyName, mstrNSCID, mstrBSCID, mstrISIN As String


        ''' <summary>
        ''' These setters change only the stored field. The subitem shown in the list keeps the
        ''' value given to the constructor.
        ''' </summary>
        Public Property SCId() As String
            Get
                Return mstrSCId
            End Get
            Set(ByVal Value As String)
                mstrSCId = Value

            End Set
        End Property


        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value

            End Set
        End Property

        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value

            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return mstrCompanyName
            End Get
            Set(ByVal Value As String)
                mstrCompanyName = Value

            End Set
        End Property

        Public Property NSCID() As String
            Get
                Return mstrNSCID
            End Get
            Set(ByVal Value As String)
                mstrNSCID = Value

            End Set
        End Property

        Public Property BSCID() As String
            Get
                Return mstrBSCID
            End Get
            Set(ByVal Value As String)
                mstrBSCID = Value

            End Set
        End Property

        Public Property ISIN As String

        Public Property ExchangeId As String
        ''' <summary>
        ''' The parameters put series before company name, but the subitems put company name before
        ''' series, so callers must follow this signature rather than the column order.
        ''' </summary>
        Public Sub New(ByVal pstrSCId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrCompanyName As String, ByVal pstrNSCID As String, ByVal pstrBSCID As String, pstrISIN As String, pstrExchangeID As String)

            MyBase.New()

            mstrSCId = pstrSCId
            mstrSymbol = pstrSymbol
            mstrCompanyName = pstrCompanyName
            mstrSeries = pstrSeries
            mstrNSCID = pstrNSCID
            mstrBSCID = pstrBSCID
            Me.ISIN = pstrISIN
            Me.ExchangeId = pstrExchangeID
            Me.Text = pstrSCId
            Me.SubItems.Add(pstrSymbol)
            Me.SubItems.Add(pstrCompanyName)
            Me.SubItems.Add(pstrSeries)
            Me.SubItems.Add(pstrNSCID)
            Me.SubItems.Add(pstrBSCID)

        End Sub


    End Class

    ''' <summary>
    ''' One-string delegate used to re-run RefreshForm and FetchAschData on the form's thread, and
    ''' by ShowSecurityDetails to start FetchAschData without waiting.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)

    Private Sub frmSecurity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim l_strNSETitle As String
        Dim l_strZALVITROTitle As String
        Dim lblnIsvalidExchange As Boolean

        ShowDockableMsgPnl(Me, pnlFindSecurity, "Security Search.", FormDockManager.epnlSearchCriteria, pnlAllControls, dockmanger)

        pnlFindSecurity.Visible = True

        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        mobjUitlityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

        ' A valid exchange has its page titled with the exchange's display string. An invalid one
        ' has its page removed from tabSecurity if it is still there, so the Contains check
        ' further down sees it gone.
        lblnIsvalidExchange = mobjUitlityEMS.IsValidExchange(EX_NSE_VALUE)

        If (lblnIsvalidExchange = True) Then
            l_strNSETitle = mobjUitlityEMS.GetExchangeString(EX_NSE_VALUE) + "  Security "
            tapNSESecurity.MyText = l_strNSETitle
            tapNSESecurity.Text = l_strNSETitle
        Else
            lblnIsvalidExchange = tabSecurity.Controls.Contains(tapNSESecurity)
            If lblnIsvalidExchange Then
                tabSecurity.Controls.Remove(tapNSESecurity)
            End If
        End If

        lblnIsvalidExchange = mobjUitlityEMS.IsValidExchange(EX_ZALVITRO_VALUE)
        If (lblnIsvalidExchange = True) Then
            l_strZALVITROTitle = mobjUitlityEMS.GetExchangeString(EX_ZALVITRO_VALUE) + "  Security "
            tapZALVITROSecurity.MyText = l_strZALVITROTitle
            tapZALVITROSecurity.Text = l_strZALVITROTitle
        Else
            lblnIsvalidExchange = tabSecurity.Controls.Contains(tapZALVITROSecurity)
            If lblnIsvalidExchange Then
                tabSecurity.Controls.Remove(tapZALVITROSecurity)
            End If
        End If

        PopulateSymbols()

        ' When NSE is the current exchange, the ZALVITRO page is chosen if it survived the checks
        ' above, otherwise the NSE page. Any other exchange value selects the ZALVITRO page
        ' directly.
        If mintExchangeID = EX_NSE_VALUE Then
            If (tabSecurity.Contains(tapZALVITROSecurity)) Then
                ' Selecting the ZALVITRO tab raises SelectedIndexChanged, which sizes it to match
                ' tapSecurity.
                tabSecurity.SelectedTab = tapZALVITROSecurity
            Else
                tabSecurity.SelectedTab = tapNSESecurity
            End If
            EnableDisableControls(tapZALVITROSecurity.Controls, True)
        Else
            tabSecurity.SelectedTab = tapZALVITROSecurity

        End If

    End Sub

    Private Sub PopulateSymbols()

        ' This is a shared setting and turns off the cross-thread check for every control in the
        ' process.
        Control.CheckForIllegalCrossThreadCalls = False

        ' Loads the equity symbol list into txtSymbol's Choices for the symbol entry box.
        txtSymbol.Choices = mobjUtilityScrip.GetScriptSymbols(0, MKT_EQUITY_VALUE, "", "", False, False)

    End Sub

    ''' <summary>
    ''' Clears the list and recreates its headers, then reads rows from ROW_DATA_START up to
    ''' numberOfRecords - 1. When the count is not above ROW_DATA_START, only the headers remain. A
    ''' row is added only when GetScript finds a script for its id. A non-numeric id makes CLng
    ''' throw to the caller's Catch.
    ''' </summary>
    Private Sub FillSecurityListBox(ByRef pobjRecordHelper As RecordHelper)

        Dim lintLoopCounter As Integer
        Dim lintNumRecords As Integer
        Dim lstrScid As String
        Dim strBScID As String
        Dim strNScID As String
        Dim strCompanyName As String
        Dim strSymbol As String
        Dim strSeries As String
        Dim lobjSecurity As SecurityBase
        Dim lstrExchangeID As String

        lvwSecurity.Items.Clear()
        FillSecurityHeader()

        If pobjRecordHelper.numberOfRecords > ROW_DATA_START Then
            lintNumRecords = pobjRecordHelper.numberOfRecords
            For lintLoopCounter = ROW_DATA_START To lintNumRecords - 1

                lstrScid = pobjRecordHelper.getFieldByName(lintLoopCounter, SecurityBean.f_Id)
                strSymbol = pobjRecordHelper.getFieldByName(lintLoopCounter, SecurityBean.f_Symbol)
                strCompanyName = pobjRecordHelper.getFieldByName(lintLoopCounter, SecurityBean.f_CompanyName)
                strSeries = pobjRecordHelper.getFieldByName(lintLoopCounter, SecurityBean.f_Series)
                strNScID = pobjRecordHelper.getFieldByName(lintLoopCounter, NSCSecurities.NSC_ID)
                strBScID = pobjRecordHelper.getFieldByName(lintLoopCounter, ZALVITROSecurityBean.f_Id)


                ' A row with an NSC id is resolved on NSE, otherwise on ZALVITRO, so a security listed
                ' on both exchanges resolves to NSE.
                If Not String.IsNullOrWhiteSpace(strNScID) Then
                    lstrExchangeID = EX_NSE_VALUE
                Else
                    lstrExchangeID = EX_ZALVITRO_VALUE
                End If

                ' Looks up by exchange, numeric SCId and equity market. The script found supplies
                ' the ISIN and exchange id, which are not among the six columns read above.
                lobjSecurity = mobjUtilityScrip.GetScript(CInt(lstrExchangeID), CLng(lstrScid), CInt(MKT_EQUITY_VALUE))

                If lobjSecurity IsNot Nothing Then
                    lvwSecurity.Items.Add(New SecurityItem(lstrScid, strSymbol, strSeries, strCompanyName, strNScID, strBScID, lobjSecurity.ISIN, CStr(lobjSecurity.ExchangeId)))
                End If


            Next
        End If


    End Sub

    ''' <summary>
    ''' Id, NSC Id and BSC Id get width 0, so each row keeps them but they stay hidden. Only Symbol,
    ''' Company Name and Series show.
    ''' </summary>
    Private Sub FillSecurityHeader()
        lvwSecurity.Columns.Clear()
        lvwSecurity.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Company Name", 120, HorizontalAlignment.Left)
        lvwSecurity.Columns.Add("Series", 50, HorizontalAlignment.Center)
        lvwSecurity.Columns.Add("NSC Id", 0, HorizontalAlignment.Right)
        lvwSecurity.Columns.Add("BSC Id", 0, HorizontalAlignment.Right)
    End Sub


    ''' <summary>
    ''' Uses the first selected row: its SCId becomes mlngSecurityId, and its ISIN and exchange id
    ''' go to FetchAllData. FetchAschData then looks the script up again from the txtSymbol and
    ''' txtSeries text, not from the row, and calls FetchAllData again when it finds one. Any
    ''' exception, such as a non-numeric SCId, is shown as a message.
    ''' </summary>
    Private Sub btnGetSelectedSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSelectedSecurity.Click

        Try
            If lvwSecurity.SelectedItems.Count > 0 Then
                If lvwSecurity.SelectedIndices(0) <> -1 Then
                    'both btnGetSelectedSecurity_Click event and dbl-click event will have values named e, sender

                    tabSecurity.Enabled = True
                    ' The cast holds because FillSecurityListBox adds only SecurityItem rows to
                    ' this list.
                    Dim secItem As SecurityItem = CType(lvwSecurity.SelectedItems.Item(0), SecurityItem)
                    mlngSecurityId = CLng(secItem.SCId)
                    FetchAllData(secItem.ISIN, secItem.ExchangeId)
                    FetchAschData(secItem.ExchangeId)
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindScrip()
    End Sub

    ''' <summary>
    ''' Waits for the reply: with no callback, the response is taken from GetDataFromServer's return
    ''' value. A blank symbol stops before any request and restores the cursor.
    ''' </summary>
    Private Sub FindScrip()


        Dim lobjRecordHelper As RecordHelper
        Dim lngNumParams As Long = 5
        Dim strParamName(lngNumParams - 1) As String
        Dim strParamValue(lngNumParams - 1) As String
        Dim strServerResponse As String
        Dim strResponse As String = ""

        Me.Cursor = Cursors.WaitCursor

        If (txtSymbol.Text = "") Then
            MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        strParamName(0) = SearchConstants.PARAMSYMBOL
        strParamValue(0) = txtSymbol.Text
        strParamName(1) = SearchConstants.PARAMSERIES
        strParamValue(1) = txtSeries.Text
        strParamName(2) = SearchConstants.PARAMCOMPANYNAME
        strParamValue(2) = txtCompanyName.Text
        Try
            strResponse = mobjGetDataForStock.GetDataFromServer(SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, strParamName, strParamValue, False, Nothing)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

        Try


            ' The match path needs a first character other than "1" and characters 2 to 5 other
            ' than "NULL". AndAlso skips the "NULL" test when the response starts with "1".
            If strResponse.Substring(0, 1) <> "1" AndAlso strResponse.Substring(2, 4).ToUpper <> "NULL" Then

                ' Inserts a header record after the server's first record. For a reply "0|OK~R1",
                ' the prefix "0|OK" is followed by
                ' "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" and then "~R1", so
                ' RecordHelper sees the six column names before the data.
                strServerResponse = strResponse.Substring(0, strResponse.IndexOf("~")) + _
                "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" + strResponse.Substring(strResponse.IndexOf("~"))
                lobjRecordHelper = New RecordHelper(strServerResponse)
                btnGetSelectedSecurity.Enabled = True
                FillSecurityListBox(lobjRecordHelper)

            Else
                btnGetSelectedSecurity.Enabled = False
                ' The error text starts at the third character: for a reply "1|abc", the message
                ' shown is "abc".
                MyMessage.Show(strResponse.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sends symbol, series, exchange and ISIN to the same servlet and returns at once. The reply
    ''' arrives in RefreshForm through the ResponseReturned delegate, and UpdateControls resets the
    ''' wait cursor set here.
    ''' </summary>
    Private Sub FindScrip(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchangeId As String, ByVal pstrISIN As String)


        Dim lngNumParams As Long = 7
        Dim strParamName(lngNumParams - 1) As String
        Dim strParamValue(lngNumParams - 1) As String
        Dim strResponse As String = ""


        Me.Cursor = Cursors.WaitCursor

        If (txtSymbol.Text = "") Then
            MyMessage.Show("Please enter the Symbol", "", Me.Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        strParamName(0) = SearchConstants.PARAMSYMBOL
        strParamValue(0) = pstrSymbol
        strParamName(1) = SearchConstants.PARAMSERIES
        strParamValue(1) = pstrSeries
        strParamName(2) = SearchConstants.PARAMCOMPANYNAME
        strParamValue(2) = txtCompanyName.Text
        strParamName(3) = SearchConstants.PARAMEXCHANGE
        strParamValue(3) = pstrExchangeId
        strParamName(4) = "ISIN_NO"
        ' ISIN_NO's value is filled only for an ISIN with non-blank text; otherwise its slot stays
        ' Nothing.
        If pstrISIN IsNot Nothing AndAlso pstrISIN.Trim().Length > 0 Then
            strParamValue(4) = pstrISIN
        End If

        Try
            Dim lDelResult As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)

            mobjGetDataForStock.GetDataFromServer(SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, strParamName, strParamValue, False, lDelResult)

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub


    ''' <summary>
    ''' The callback can arrive on another thread. BeginInvoke queues the same call onto the form's
    ''' thread without waiting, and that second call, with InvokeRequired now false, goes to
    ''' UpdateControls.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        If InvokeRequired Then
            Dim dDeleg As New del_RefreshForm(AddressOf RefreshForm)
            Dim obj(0) As Object
            obj(0) = pstrResult
            BeginInvoke(dDeleg, obj)
        Else
            UpdateControls(pstrResult)
        End If

    End Sub

    Private Sub UpdateControls(ByVal pstrResult As String)
        Dim strServerResponse As String
        Dim lobjRecordHelper As RecordHelper

        Try

            ' Same test and header splice as FindScrip. A reply shorter than six characters that
            ' does not start with "1" makes Substring throw, and the Catch shows that message.
            If pstrResult.Substring(0, 1) <> "1" AndAlso pstrResult.Substring(2, 4).ToUpper <> "NULL" Then

                strServerResponse = pstrResult.Substring(0, pstrResult.IndexOf("~")) + _
                "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" + pstrResult.Substring(pstrResult.IndexOf("~"))
                lobjRecordHelper = New RecordHelper(strServerResponse)
                btnGetSelectedSecurity.Enabled = True
                FillSecurityListBox(lobjRecordHelper)
                Me.MyText = "Security Details"
                ' After filling, the first row is selected and loaded as if Get Selected were
                ' clicked. With no rows, the form is cleared through the Clear All handler.
                If (lvwSecurity.Items.Count > 0) Then
                    lvwSecurity.Items(0).Selected = True
                    btnGetSelectedSecurity_Click(Me, EventArgs.Empty)
                Else
                    btnClearAll_Click(Me, EventArgs.Empty)
                End If

            Else
                btnGetSelectedSecurity.Enabled = False
                MyMessage.Show(pstrResult.Substring(2), "", Me.Text, CustomDialogIcons.Error)
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the controls through ResetAllControls and returns the buttons to the add state: Add
    ''' shown, Edit disabled.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ResetAllControls()
        btnAddSecurity.Visible = True
        btnEditSecurity.Enabled = False
    End Sub

    ''' <summary>
    ''' Clicking a column sorts it normally. Clicking the same column again sets AltSort and resets
    ''' mintselectedcol to -1, so a third click sorts normally again. For example, clicks on column
    ''' 2 give normal, alternate, normal. Setting ListViewItemSorter re-sorts the list.
    ''' </summary>
    Private Sub lvwSecurity_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwSecurity.ColumnClick
        Dim lSortcls As New InheritedList.InheritedList.SortClass()
        lSortcls.column = e.Column
        If (mintselectedcol = e.Column) Then
            lSortcls.AltSort = True
            mintselectedcol = -1
        Else
            mintselectedcol = e.Column
        End If
        lvwSecurity.ListViewItemSorter = lSortcls
    End Sub

    ''' <summary>
    ''' Shows the calling form again when its type's base type has the full name TYPE_FORM. Errors
    ''' are swallowed, so a failure here does not stop the close.
    ''' </summary>
    Private Sub frmSecurity_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If mobjCallingForm IsNot Nothing Then
                If (mobjCallingForm.GetType.BaseType).FullName = TYPE_FORM Then
                    CType(mobjCallingForm, Form).Visible = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills symbol and series, then selects the page for the exchange; any exchange id other than
    ''' NSE gets the ZALVITRO page. FetchAschData is then started without waiting.
    ''' </summary>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        txtSymbol.Text = pstrSymbol
        txtSeries.Text = pstrSeries
        Dim uiupdate As del_RefreshForm
        Dim strExchangeId As String = mobjUitlityEMS.GetExchangeId(pstrExchange)

        If strExchangeId = EX_NSE_VALUE Then
            tabSecurity.SelectedTab = tapNSESecurity
            tapNSESecurity.BringToFront()
        Else
            tapZALVITROSecurity.BringToFront()
            tabSecurity.SelectedTab = tapZALVITROSecurity

        End If
        uiupdate = AddressOf FetchAschData
        uiupdate.BeginInvoke(strExchangeId, Nothing, Nothing)
    End Sub

    Private Sub FetchAschData(ByVal pstrExchangeID As String)
        ' ShowSecurityDetails starts this on a thread-pool thread: it is handed to the form's
        ' thread, which reads and fills the boxes.
        If InvokeRequired Then Invoke(New del_RefreshForm(AddressOf FetchAschData), pstrExchangeID) : Exit Sub

        Dim lobjSecurity As SecurityBase

        ' Looks up by exchange, equity market, symbol and series. When nothing is found, the form
        ' is left as it is.
        lobjSecurity = mobjUtilityScrip.GetScript(CInt(pstrExchangeID), CInt(MKT_EQUITY_VALUE), txtSymbol.Text, txtSeries.Text)

        If lobjSecurity Is Nothing Then
            Exit Sub
        End If

        txtCompanyName.Text = lobjSecurity.CompanyName
        ' The script found replaces mlngSecurityId and mintExchangeID, and FetchAllData runs with
        ' its ISIN and exchange.
        mlngSecurityId = lobjSecurity.Id
        mintExchangeID = lobjSecurity.ExchangeId
        FetchAllData(lobjSecurity.ISIN, CStr(lobjSecurity.ExchangeId))
        ' ZALVITRO shows Stage as it is. NSE derives its text from NSCIssueRate below.
        If mintExchangeID = EX_ZALVITRO_VALUE Then
            txtSCStage.Text = Convert.ToString(lobjSecurity.Stage)
        ElseIf mintExchangeID = EX_NSE_VALUE Then
            ' NSE_GSM_STAGE0, or a rate from 1 to 6, gives " GSM: Stage-" plus the rate; for
            ' example, 3 gives " GSM: Stage-3". The > 0 and < 7 tests convert the rate string to a
            ' number. Rates 9 and 10 get fixed texts, and any other rate, such as 8, leaves
            ' txtNSCStage unchanged.
            If Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate) = NSE_GSM_STAGE0 Then
                txtNSCStage.Text = " GSM: Stage-" & Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate)
            ElseIf Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate) > 0 _
                AndAlso Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate) < 7 Then
                txtNSCStage.Text = " GSM: Stage-" & Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate)
            ElseIf Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate) = "9" Then
                txtNSCStage.Text = "Additional Surveillance Measures (ASM)"
            ElseIf Convert.ToString((CType(lobjSecurity, NSESecurity)).NSCIssueRate) = "10" Then
                txtNSCStage.Text = "Surveillance Measure / Insolvency Resolution Process"
            End If
        End If

    End Sub


    ''' <summary>
    ''' A double-click takes the same path as the Get Selected button.
    ''' </summary>
    Private Sub lvwSecurity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurity.DoubleClick
        btnGetSelectedSecurity_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Escape closes the form from the form, either tab page or the list.
    ''' </summary>
    Private Sub frmSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub tapNSESecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tapNSESecurity.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub tapZALVITROSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tapZALVITROSecurity.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub lvwSecurity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSecurity.KeyDown
        ' PerformClick raises Click only while the button is enabled, so Enter does nothing after
        ' a failed search has disabled it.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            btnGetSelectedSecurity.PerformClick()
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub tabSecurity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSecurity.SelectedIndexChanged
        If (tabSecurity.SelectedTab Is tapZALVITROSecurity) Then
            ' Keeps the ZALVITRO page the same size as tapSecurity whenever it is shown.
            tapZALVITROSecurity.Height = tapSecurity.Height
            tapZALVITROSecurity.Width = tapSecurity.Width

        End If

    End Sub
End Class
