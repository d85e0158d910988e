' Handles the portfolio screen's row actions: editing a checked row's quantity and price, deleting
' it, reloading the list from a server search, taking a scrip picked in the search form, and
' exporting the list to a file. Edit and delete each take two clicks. btnEdit fills pnlAdd from
' curtotalqty and btnScrpitmodify sends the change. btnDelete shows btnScriptdelete only when
' Modify returns something other than "0", and btnScriptdelete sends the delete. All server calls
' go through GetDataFromServer with parallel arrays of parameter names and values, and the replies
' are split on "|". A first field of "1" stops the flow after showing the second field.
Imports Utilities
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Search

Partial Public Class frmMypf
    Inherits GUI.cmpForm

#Region "Events, Delegates & Enumerators"

    ''' <summary>
    ''' BackOfficeId and LoginId take the implicit values 0 and 1, while SIZE is set explicitly to 4
    ''' rather than following on as 2.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId
        LoginId
        SIZE = 4
    End Enum

    ''' <summary>
    ''' Carries the buy/sell indicator and market id as integers, and the key, quantity and price as
    ''' strings.
    ''' </summary>
    Public Delegate Sub PlaceOrderEventEventHandler(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, ByVal pstrKey As String, ByVal pstrQty As String, ByVal pstrPrice As String)

#End Region

#Region "Methods"
    ''' <summary>
    ''' Sends the quantity and price typed into pnlAdd for the single checked row. The id from
    ''' GetEditItems identifies the row, and on a reply that does not start with "1" the handler
    ''' calls btnModify_Click and hides the panel.
    ''' </summary>
    Private Sub btnScrpitmodify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScrpitmodify.Click

        Dim spliter() As String
        Dim strCPFId As String
        Dim strResponse As String
        Dim strEditStatus() As String
        Dim strEditValues() As String

        btnDisable()
        ' Sets the first list column back to 20 pixels, as the other handlers and DataRefresh also
        ' do after list work.
        ctlInheritedList.Columns(0).Width = 20

        ' OrElse short-circuits, so CheckedItems(0) is only read when at least one row is checked.
        ' A row whose second column reads "Total" is refused.
        If ctlInheritedList.CheckedItems.Count = 0 OrElse ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        Else
            ' Whatever GetEditItems returns is sent as the value paired with PARAMCPFID1.
            strCPFId = GetEditItems()

            ' ReDim(4) gives five slots, 0 to 4, in each array. Each name at index i pairs with
            ' the value at the same index, and only indexes 0 to 2 are filled, so 3 and 4 stay
            ' Nothing.
            ReDim strEditStatus(4)
            ReDim strEditValues(4)

            cmbPFType.SelectedIndex = 0

            strEditStatus(0) = UserConstants.PARAMQUANTITY1
            strEditStatus(1) = UserConstants.PARAMPRICE1
            strEditStatus(2) = UserConstants.PARAMCPFID1

            strEditValues(0) = txtQty.Text
            strEditValues(1) = txtPrice.Text
            strEditValues(2) = strCPFId

            ' Each failed check shows its message, moves focus to the offending control and exits
            ' before any server call.
            If ctlBackOffice.SubUserBackOfficeId = "" Then
                MyMessage.Show("please enter client code !!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                ctlBackOffice.Focus()
                Cursor = Cursors.Default
                Exit Sub
            End If
            If txtQty.Text = "" Then
                MyMessage.Show("Please Enter Quantity !!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                txtQty.Focus()
                Exit Sub
            End If
            If IsInteger(txtQty.Text) = False Then
                MyMessage.Show("Please Enter numbers!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                txtQty.Focus()
                Exit Sub
            End If
            If txtPrice.Text = "" Then
                MyMessage.Show("Please Enter Price !!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                txtPrice.Focus()
                Exit Sub
            End If
            If IsPositiveNumber(txtPrice.Text) = False Then
                MyMessage.Show("Please Enter Numbers OR Decimal Numbers!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                txtPrice.Focus()
                Exit Sub
            End If

            ' The servlet constant picks the server operation, and the two arrays become its named
            ' parameters.
            strResponse = GetDataFromServer(UserConstants.SERVLET_EditPortfolioScript, strEditStatus, strEditValues, False, Nothing)


            ' A reply such as "0|Done" splits into "0" and "Done". Either way the second field is
            ' shown, so a reply with no "|" has no index 1 to read.
            spliter = strResponse.Split("|"c)
            If spliter(0) = "1" Then
                MyMessage.Show(spliter(1), gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                Cursor = Cursors.Default
                Exit Sub
            End If
            MyMessage.Show(spliter(1), gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Cursor = Cursors.Default
            btnModify_Click(sender, e)
            pnlAdd.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Opens pnlAdd prefilled from curtotalqty after one non-"Total" row is checked. It disables
    ''' the symbol, series, exchange, date and buy/sell controls, so only quantity and price stay
    ''' editable for btnScrpitmodify.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        btnDisable()
        btnSecuritySearch.Enabled = False
        txtSymbol.Enabled = False
        cboSeries.Enabled = False
        cboExchange.Enabled = False
        txtSaudaDate.Enabled = False
        cboBUYSELL.Enabled = False

        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ctlInheritedList.Columns(0).Width = 20

        GetEditItems()

        ' curtotalqty is read right after GetEditItems. A first element of "-1" blocks editing,
        ' and the other indexes fill the panel: 1 symbol, 2 series, 3 exchange, 4 quantity, 5
        ' price, 8 date, 9 buy/sell code.
        If curtotalqty(0).ToString() = "-1" Then
            MyMessage.Show("You can not edit this record!!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        Else
            pnlAdd.Visible = True
            txtSymbol.Text = curtotalqty(1)
            cboSeries.SelectedItem = curtotalqty(2)
            ' Upper-casing lets the stored exchange text match an item in cboExchange, because
            ' SelectedItem only selects an item equal to the value.
            cboExchange.SelectedItem = curtotalqty(3).ToUpper

            txtQty.Text = curtotalqty(4)
            txtPrice.Text = curtotalqty(5)
            txtSaudaDate.Text = curtotalqty(8)
            ' The buy/sell code is 1-based while SelectedIndex is 0-based, so code 1 selects index
            ' 0 and code 2 selects index 1.
            cboBUYSELL.SelectedIndex = curtotalqty(9) - 1
        End If
    End Sub
    ''' <summary>
    ''' First step of a delete. After the same selection checks, it requires a specific exchange
    ''' filter. When Modify returns something other than "0", it reveals btnScriptdelete and
    ''' disables btnEdit, so the actual delete happens on the next click.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        ' SelectedItem is an Object, so comparing it with "ALL" relies on late-bound conversion.
        ' With "ALL" selected, both delete buttons are disabled instead.
        If cmbExchange.SelectedItem = "ALL" Then
            'Exchange/Market selection validation
            MyMessage.Show("Please select Exchange", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            btnDelete.Enabled = False
            btnScriptdelete.Enabled = False
        Else

            If ctlInheritedList.CheckedItems.Count = 1 Then
                If Modify() <> "0" Then
                    btnScriptdelete.Visible = True
                    btnScriptdelete.Enabled = True
                    btnEdit.Enabled = False
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Second step of a delete. It repeats the selection and exchange checks, takes the row id from
    ''' GetEditItems, asks for confirmation and sends a single-parameter delete request. A returned
    ''' id of "-1" refuses the delete, and an empty id skips the request.
    ''' </summary>
    Private Sub btnScriptdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScriptdelete.Click
        Dim strPFid As String
        Dim strResponse As String
        Dim strDeleteStatus() As String
        Dim strDeleteValues() As String
        Dim strResponseMessage() As String

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        If Not cmbExchange.SelectedItem = "ALL" Then

            btnDisable()
            ctlInheritedList.Columns(0).Width = 20


            strPFid = GetEditItems()

            If strPFid = "-1" Then
                MyMessage.Show("You cannot delete this record!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If


            ' ReDim(2) gives three slots per array, of which only index 0 is used for the id.
            ReDim strDeleteStatus(2)
            ReDim strDeleteValues(2)

            todate.Text = DateTime.Today()
            cmbPFType.SelectedIndex = 0

            'Code Addded for to delete Script from Portfolio
            strDeleteStatus(0) = UserConstants.PARAMCPFID2
            ' The wait cursor is set before the confirmation dialog. The "1" reply branch resets
            ' it itself, and the cancel, success and empty-id paths all reach the reset at the end
            ' of the method.
            Cursor = Cursors.WaitCursor

            strDeleteValues(0) = strPFid
            If strPFid <> "" Then
                If MyMessage.Show("Are you sure to delete the selected record?", gstrMyTitle, Text, CustomDialogButtons.Okcancel, CustomDialogIcons.Question) = CustomDialogResults.Ok Then
                    strResponse = GetDataFromServer(UserConstants.SERVLET_DeletePortfolioScript, strDeleteStatus, strDeleteValues, False, Nothing)

                    strResponseMessage = strResponse.Split("|"c)
                    If strResponseMessage(0) = "1" Then
                        MyMessage.Show(strResponseMessage(1), gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                        Cursor = Cursors.Default
                        Exit Sub
                    Else
                        ' On success the text after "|" is split again on "~" and only its first
                        ' piece is shown, so "0|Deleted~x" displays "Deleted".
                        strResponseMessage = strResponseMessage(1).Split("~"c)
                        MyMessage.Show(strResponseMessage(0), gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                        ' Modify is asked again after the delete to decide whether btnScriptdelete
                        ' stays available. btnEdit ends disabled on both paths.
                        If Modify() <> "0" Then
                            btnScriptdelete.Visible = True
                            btnScriptdelete.Enabled = True
                            btnEdit.Enabled = False
                        End If
                        btnAdd.Enabled = True
                        btnEdit.Enabled = False
                    End If
                End If
            Else
                Cursor = Cursors.Default
            End If
        Else
            MyMessage.Show("Please select Exchange!!", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reloads ctlInheritedList from the portfolio search servlet. It sends seven named filters, 0
    ''' to 6, although the arrays are sized for nine entries, 0 to 8. If the third "|" field of the
    ''' reply is above zero, everything before the last "~" goes to the list. Otherwise the list
    ''' keeps its previous rows.
    ''' </summary>
    Private Sub DataRefresh()
        ctlInheritedList.Columns(0).Width = 20

        Dim strarrBOPFDetails(8) As String

        ' The end date is reset to today and the portfolio type to its first entry before either
        ' is read into the request.
        todate.Text = DateTime.Today()

        cmbPFType.SelectedIndex = 0

        strarrBOPFDetails(0) = "exchange"
        strarrBOPFDetails(1) = "Market"
        strarrBOPFDetails(2) = UserConstants.PARAMPORTFOLIOTYPE1
        strarrBOPFDetails(3) = "USBackOfficeId"
        strarrBOPFDetails(4) = UserConstants.PARAMFROMDATE1
        strarrBOPFDetails(5) = UserConstants.PARAMTODATE1
        strarrBOPFDetails(6) = "newsymbol"

        Cursor = Cursors.WaitCursor

        Dim strResponse As String
        Dim strArrPortfolio() As String
        Dim strarrBOPFValues(8) As String
        ' Combo positions are sent 1-based: exchange index 0 goes out as "1", index 1 as "2", and
        ' the same holds for market and portfolio type.
        strarrBOPFValues(0) = cmbExchange.SelectedIndex + 1
        strarrBOPFValues(1) = cmbMarket.SelectedIndex + 1
        strarrBOPFValues(2) = cmbPFType.SelectedIndex + 1
        strarrBOPFValues(3) = ctlBackOffice.SubUserBackOfficeId
        ' Both dates pass through setDate1 before sending, and the symbol filter comes from
        ' GetSymbol.
        strarrBOPFValues(4) = setDate1(frmdate.Text)
        strarrBOPFValues(5) = setDate1(todate.Text)
        strarrBOPFValues(6) = GetSymbol()

        Dim strArr As String


        If ctlBackOffice.SubUserBackOfficeId = "" Then
        End If

        ' Both SelectedIndex values are compared with the string "1" through implicit conversion.
        ' The message ties market index 1 to exchange index 1, and any other exchange is refused
        ' before the request is sent.
        If cmbMarket.SelectedIndex = "1" And (cmbExchange.SelectedIndex <> "1") Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            cmbExchange.Focus()
            Cursor = Cursors.Default
            Exit Sub
        End If
        strResponse = GetDataFromServer(UserConstants.SERVLET_SearchPortfolioScript, strarrBOPFDetails, strarrBOPFValues, False, Nothing)
        strArrPortfolio = strResponse.Split("|"c)
        ' The third field is converted to a number for the comparison. For a reply
        ' "a|b|3|r1~r2~t", LastIndexOf finds the final "~", so the list gets "a|b|3|r1~r2" and
        ' strArr gets "t".
        If strArrPortfolio(2) > 0 Then
            strArr = strResponse.Substring(strResponse.LastIndexOf("~") + 1, strResponse.Length - (strResponse.LastIndexOf("~") + 1))
            ctlInheritedList.SetMessage(New RecordSplitter.RecordHelper(strResponse.Substring(0, strResponse.LastIndexOf("~"))))
        End If
        Cursor = Cursors.Default
        ctlInheritedList.Columns(0).Width = 20
    End Sub
    ''' <summary>
    ''' btnDisable and btnEnable switch the buy, sell and MBP buttons together. The modify, edit and
    ''' delete handlers call btnDisable before working on a row.
    ''' </summary>
    Private Sub btnDisable()
        btnBuy.Enabled = False
        btnSell.Enabled = False
        btnMbp.Enabled = False
    End Sub
    Private Sub btnEnable()
        btnBuy.Enabled = True
        btnSell.Enabled = True
        btnMbp.Enabled = True
    End Sub
    ''' <summary>
    ''' Opens the scrip search form with this form as caller and names ReceiveSelectedScript as a
    ''' string, so that name and the method below must stay in step. Any exception is shown as a
    ''' message, and the cursor is reset on both paths.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", False, False)
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End Try
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The market id is fixed at 1 whatever is selected, and only the exchange is looked up from
    ''' the text of cboExchange.
    ''' </summary>
    Private Sub btnSecuritySearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSecuritySearch.Click
        Dim intExchangeId As Integer
        Dim intMarketId As Integer

        intExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)


        intMarketId = 1

        ScriptSearch(intExchangeId, intMarketId)
    End Sub
    ''' <summary>
    ''' Scans MDI children for the first form of the given type, then restores, shows and activates
    ''' it. frmMultiLegMW instances are always skipped, so asking for that type returns False.
    ''' </summary>
    Private Function IsFormAlreadyOpen(ByVal pobjType As System.Type) As Boolean
        Dim objForm As Form
        For Each objForm In MdiChildren
            If objForm.GetType Is GetType(frmMultiLegMW) Then
                Continue For
            End If

            If objForm.GetType Is pobjType Then
                objForm.WindowState = FormWindowState.Normal
                objForm.Show()
                objForm.Activate()
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Acts only when the search result's caller has the same handle hash as this form, so results
    ''' meant for other forms are ignored. Only the first script is used. Below MKT_DERIVATIVE_VALUE
    ''' it fills the symbol and series, while the derivative branch leaves those controls unchanged.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Caller Is Nothing Then
                    If e.Caller.Handle.GetHashCode().Equals(Me.Handle.GetHashCode()) Then
                        Dim pstrSegementID As String = SGT_EQUITY_VALUE
                        Dim pColScripts As ScriptCollection = e.Script
                        Dim lstrExchangeId As String
                        Dim lstrMarketId As String

                        If pColScripts.Count > 0 Then
                            Dim pobjEquity As IScript = pColScripts.Item(0)
                            lstrExchangeId = pobjEquity.ExchangeId
                            lstrMarketId = pobjEquity.MarketId

                            If lstrMarketId >= MKT_DERIVATIVE_VALUE Then
                                Dim pZCO As ContractBase = pobjEquity
                                pstrSegementID = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(pZCO.InstrumentName, "N", lstrExchangeId)
                            Else
                                txtSymbol.Text = pobjEquity.Symbol
                                ' The series is read through a cast to SecurityBase, because
                                ' IScript is used here only for the exchange, market and symbol.
                                cboSeries.SelectedItem = CType(pobjEquity, SecurityBase).Series
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Exceptions in the first block are swallowed apart from the cursor reset, so the
            ' second block still hides the search form and brings this form back.
            Cursor = Cursors.Default
        End Try
        Try
            If Not sender Is Nothing Then
                sender.Hide()
            End If

            Visible = True
            Activate()
            Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnPnlclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlclose.Click
        pnlAdd.Visible = False
    End Sub
    ''' <summary>
    ''' Writes the list to a user-chosen file with commas after every field, including the last.
    ''' Both header and data rows start at column 1, so the first column is never written. Headers
    ''' with empty text are left out, but data still has a field for every column. With columns "",
    ''' "Symbol", "Qty" the header line is "Symbol,Qty,".
    ''' </summary>
    Private Sub mntExportAsCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntExportAsCSV.Click
        Dim intItemIndex As Integer
        Dim intSubItemIndex As Integer
        Dim m_StreamWriter As System.IO.StreamWriter = Nothing
        Dim objSaveFileDialog As New SaveFileDialog()
        Dim strInputRecord As String
        Dim strFileName As String
        Dim sbData As New System.Text.StringBuilder
        With objSaveFileDialog
            .AddExtension = True
            .DefaultExt = "*.csv"
            .Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            .InitialDirectory = Application.StartupPath
        End With
        If Not objSaveFileDialog.ShowDialog() = DialogResult.OK Then
            Exit Sub
        End If
        Try
            If objSaveFileDialog.CheckPathExists Then
                If objSaveFileDialog.CheckFileExists Then
                    ' When file need to replaced
                End If
                Cursor = Cursors.WaitCursor
                strFileName = objSaveFileDialog.FileName
                ' False makes the writer overwrite an existing file rather than append to it.
                m_StreamWriter = New System.IO.StreamWriter(strFileName, False)

                'Write Header to file
                For intItemIndex = 1 To ctlInheritedList.Columns.Count - 1
                    If ctlInheritedList.Columns.Item(intItemIndex).Text <> "" Then
                        strInputRecord = ctlInheritedList.Columns.Item(intItemIndex).Text
                        sbData.Append(strInputRecord).Append(",")
                    End If
                Next
                m_StreamWriter.WriteLine(sbData.ToString)
                ' The builder is emptied after each line, so every row starts fresh.
                sbData.Remove(0, sbData.Length)
                'Write data to file
                If ctlInheritedList.Items.Count > 0 Then strInputRecord = ctlInheritedList.Items.Item(0).SubItems.Item(0).Text
                For intItemIndex = 0 To ctlInheritedList.Items.Count - 1
                    For intSubItemIndex = 1 To ctlInheritedList.Columns.Count - 1
                        strInputRecord = ctlInheritedList.Items.Item(intItemIndex).SubItems.Item(intSubItemIndex).Text
                        sbData.Append(strInputRecord).Append(",")
                    Next
                    m_StreamWriter.WriteLine(sbData.ToString)
                    sbData.Remove(0, sbData.Length)
                Next
                sbData = Nothing
                m_StreamWriter.Flush()
                m_StreamWriter.Close()
                ' Setting the writer to Nothing after the normal close keeps the Finally block
                ' from closing it a second time.
                m_StreamWriter = Nothing
                Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & strFileName, gstrMyTitle, Text, CustomDialogIcons.Exclamation)

                Cursor = Cursors.WaitCursor
                ' Mid is 1-based, so the start at Length-2 takes the last three characters: for
                ' "a.csv" of length 5, Mid(s,3,3) gives "csv". Files with other extensions are
                ' saved but not opened.
                If Mid(strFileName, (strFileName.Length - 2), 3).ToUpper = "csv".ToUpper Then
                    Try
                        ' Shell raises an exception if Excel cannot be started, and that falls
                        ' back to opening the same file in Notepad.
                        Shell("excel """ & strFileName & """", AppWinStyle.NormalFocus, False)
                    Catch ex As Exception
                        Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus, False)
                    End Try
                ElseIf Mid(strFileName, (strFileName.Length - 2), 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & strFileName & """", AppWinStyle.NormalFocus, False)
                End If
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Some Error Occured While Saving the File " & vbNewLine & ex.Message, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        Finally
            ' Closes the writer on the error path as well, where the file may be only partly
            ' written.
            If Not m_StreamWriter Is Nothing Then
                m_StreamWriter.Close()
            End If
        End Try
        Cursor = Cursors.Default

    End Sub

#End Region

End Class
