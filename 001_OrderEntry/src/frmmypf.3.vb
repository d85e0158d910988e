' Handles portfolio entry and search for the form. Two regex validators check the typed quantity
' and price text. The Add button prepares the entry panel, and the script-add handler validates
' that panel and posts a new portfolio line to the server. The modify handler and Modify run the
' same flow: confirm exactly one real symbol row is ticked, lock the add and delete buttons, query
' the server for that symbol, and load the reply into ctlInheritedList. Replies are pipe- and
' tilde-delimited; the search path stores the tilde pieces in totalqty and the last piece in
' tokenstring, with its pipe pieces in splittoken, and falls back to setData() output when the
' reply's third pipe field is not above zero.
Imports Constants
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports RecordSplitter
Imports CommonDialog

Partial Public Class frmMypf
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Accepts an optional leading minus followed by one or more digits and nothing else. The first
    ''' pattern rejects any other character outright and the second enforces the shape, so "-12"
    ''' passes while "1-2", "--3" and the empty string fail.
    ''' </summary>
    Public Function IsInteger(ByVal strNumber As String) As Boolean
        Dim notIntPattern As Regex = New Regex("[^0-9-]")
        Dim intPattern As Regex = New Regex("^-[0-9]+$|^[0-9]+$")
        Return (Not notIntPattern.IsMatch(strNumber) AndAlso intPattern.IsMatch(strNumber))
    End Function
    ''' <summary>
    ''' Accepts digits with at most one decimal point and requires a final digit. "12.50" and ".5"
    ''' pass, "12." fails because the second pattern is anchored only at the end and needs a digit
    ''' there, and "1..2" or "1.2.3" fail on the third pattern, which finds any two dots. A minus
    ''' sign is rejected by the first pattern, while "0" passes.
    ''' </summary>
    Public Function IsPositiveNumber(ByVal strNumber As String) As Boolean

        Dim notIntPattern As Regex = New Regex("[^0-9.]")
        Dim intPattern As Regex = New Regex("^[.][0-9]+$|[0-9]*[.]*[0-9]+$")
        Dim floatExpr = New Regex("[0-9]*[.][0-9]*[.][0-9]*")
        Return (Not notIntPattern.IsMatch(strNumber) AndAlso intPattern.IsMatch(strNumber) AndAlso Not floatExpr.IsMatch(strNumber))
    End Function
    ''' <summary>
    ''' Switches the panel to add mode: the add button is shown, the modify button is hidden, and
    ''' the entry controls are unlocked and cleared. The panel's exchange takes the same index as
    ''' the filter combo cmbExchange, so both combos must list exchanges in the same order.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.btnSecuritySearch.Enabled = True
        pnlAdd.Visible = True
        btnScriptadd.Visible = True
        btnScrpitmodify.Visible = False
        cboExchange.SelectedIndex = cmbExchange.SelectedIndex
        cboSeries.SelectedIndex = 0
        cboBUYSELL.SelectedIndex = 0
        txtSaudaDate.Enabled = True
        cboExchange.Enabled = True
        cboSeries.Enabled = True
        cboBUYSELL.Enabled = True
        txtSymbol.Enabled = True
        txtSymbol.Text = ""
        txtPrice.Text = ""
        txtQty.Text = ""
    End Sub
    
    ''' <summary>
    ''' Validates the add panel and sends one new portfolio line to the server. The cursor is set to
    ''' wait before any check, so every early exit restores it.
    ''' </summary>
    Private Sub btnScriptadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptadd.Click
        Dim lineoftext As String
        Dim words As String()

        ' Both arrays hold 16 slots but only 0 to 13 are filled, leaving the last two as Nothing;
        ' names and values are paired by index.
        Dim colNames As String() = New String(15) {}
        
        colNames(0) = UserConstants.PARAMEXCHANGE
        colNames(1) = UserConstants.PARAMMARKET

        colNames(2) = UserConstants.PARAMSYMBOL
        colNames(3) = UserConstants.PARAMSERIES
        colNames(4) = UserConstants.PARAMINSTTYPE

        colNames(5) = UserConstants.PARAMEXPIRYDATE
        colNames(6) = UserConstants.PARAMSTRIKEPRICE
        colNames(7) = UserConstants.PARAMOPTIONTYPE
        colNames(8) = UserConstants.PARAMTOKEN
        colNames(9) = UserConstants.PARAMUSERID1
        colNames(10) = UserConstants.PARAMBUYSELL
        colNames(11) = UserConstants.PARAMQUANTITY
        colNames(12) = UserConstants.PARAMPRICE
        colNames(13) = UserConstants.PARAMSAUDADATE
        

        Dim colValues As String() = New String(15) {}
        Me.Cursor = Cursors.WaitCursor
        ' Combo indexes are sent one-based, so the first exchange goes as "1"; the integer becomes
        ' text by implicit conversion.
        colValues(0) = cboExchange.SelectedIndex + 1
        ' Market, instrument type, strike price and option type are fixed at "1", with expiry "00"
        ' and token "0". Only exchange, symbol, series, client, side, quantity, price and date
        ' come from the panel.
        colValues(1) = "1"
        colValues(2) = txtSymbol.Text
        colValues(3) = cboSeries.SelectedItem
        colValues(4) = "1"
        colValues(5) = "00"
        colValues(6) = "1"
        colValues(7) = "1"
        colValues(8) = "0"
        colValues(9) = ctlBackOffice.SubUserBackOfficeId
        colValues(10) = cboBUYSELL.SelectedIndex + 1
        colValues(11) = txtQty.Text
        colValues(12) = txtPrice.Text
        colValues(13) = setDate1(txtSaudaDate.Text)
       
        ' Values are gathered first, but nothing is sent unless every check passes. The checks
        ' stop at the first failure and focus the offending control: client code, symbol, quantity
        ' present and integral, price present and numeric, then a trade date no later than today.
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If txtSymbol.Text = "" Then
            MyMessage.Show("Please Enter Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)
            txtSymbol.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If txtQty.Text = "" Then
            MyMessage.Show("Please Enter Quantity !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            txtQty.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If Me.IsInteger(txtQty.Text) = False Then
            MyMessage.Show("Please Enter numbers!!", gstrMyTitle, Text, CustomDialogIcons.Information)
            txtQty.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If txtPrice.Text = "" Then
            MyMessage.Show("Please Enter Price !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            txtPrice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If Me.IsPositiveNumber(txtPrice.Text) = False Then
            MyMessage.Show("Please Enter Numbers OR Decimal Numbers!!", gstrMyTitle, Text, CustomDialogIcons.Information)
            txtPrice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        If txtSaudaDate.Value.Date > Date.Today Then
            MyMessage.Show("Date should not be greater than Today's date!!", gstrMyTitle, Text, CustomDialogIcons.Information)
            txtSaudaDate.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        ' A first reply field of "0" means success, and the second field carries the message to
        ' show before the list is reloaded through btnRefresh_Click.
        lineoftext = GetDataFromServer(UserConstants.SERVLET_AddPortfolioScript, colNames, colValues, False, Nothing)
        words = lineoftext.Split("|")
        If words(0) = "0" Then
            MyMessage.Show(words(1), gstrMyTitle, Text, CustomDialogIcons.Information)
            btnRefresh_Click(sender, e)
        Else
            ' Any other first field is reported as the symbol missing on the chosen exchange, and
            ' the list is refreshed unless the dialog returns Yes.
            If MyMessage.Show("Symbol is not available in  " + cboExchange.SelectedItem + "!!", gstrMyTitle, Text, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then


                btnRefresh_Click(sender, e)
            End If

        End If
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Loads the ticked symbol's records for editing. Exactly one row must be ticked, and it must
    ''' not be the summary row whose second column reads "Total".
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)

            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)

            Exit Sub
        End If

        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)

            Exit Sub
        End If
        ' Add and delete are locked and the modify button replaces the add button before the
        ' exchange check, so an exit on "ALL" leaves them locked.
        btnAdd.Enabled = False
        btnDelete.Enabled = False
        btnScriptdelete.Enabled = False
        btnScriptadd.Visible = False
        btnScrpitmodify.Visible = True
        btnScriptdelete.Show()
        btnDisable()
        btnModify.Enabled = False

        ctlInheritedList.Columns(0).Width = 20
        If cmbExchange.SelectedItem = "ALL" Then
            MyMessage.Show("Please select Exchange", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Nine slots are allocated and seven are filled; each name pairs with the value at the
        ' same index.
        Dim colNames As String() = New String(8) {}
        Dim colValues As String() = New String(8) {}

        ' The search window always ends today, and the portfolio type is reset to its first entry
        ' whatever the user had chosen.
        todate.Text = Date.Today()
        cmbPFType.SelectedIndex = 0

        colNames(0) = "exchange"
        colNames(1) = "Market"
        colNames(2) = UserConstants.PARAMPORTFOLIOTYPE1
        colNames(3) = "USBackOfficeId"
        colNames(4) = UserConstants.PARAMFROMDATE1
        colNames(5) = UserConstants.PARAMTODATE1
        colNames(6) = "newsymbol"

        Me.Cursor = Cursors.WaitCursor

        colValues(0) = cmbExchange.SelectedIndex + 1
        colValues(1) = cmbMarket.SelectedIndex + 1
        colValues(2) = cmbPFType.SelectedIndex + 1
        colValues(3) = ctlBackOffice.SubUserBackOfficeId
        colValues(4) = setDate1(frmdate.Text)
        colValues(5) = setDate1(todate.Text)
        colValues(6) = GetSymbol()
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If frmdate.Value.Date > todate.Value.Date Then
            MyMessage.Show("From date should not be greater than To date!!", gstrMyTitle, Text, CustomDialogIcons.Information)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Market index 1 is accepted only with exchange index 1, the pairing the message calls NSE
        ' for Futures & Options. The string "1" is compared with the integer index by implicit
        ' conversion.
        If (cmbMarket.SelectedIndex = "1") And (Not cmbExchange.SelectedIndex = "1") Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.Information)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim lineOfText As String = GetDataFromServer(UserConstants.SERVLET_SearchPortfolioScript, colNames, colValues, False, Nothing)

        Dim words As String() = lineOfText.Split("|")

        ' A first field of "1" marks an error reply whose second field is the text to show.
        If words(0) = "1" Then
            MyMessage.Show(words(1), gstrMyTitle, Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim cname As String = words(2)
        ' The same tilde pieces are also stored in the totalqty field.
        Dim words1 As String() = lineOfText.Split("~")
        totalqty = lineOfText.Split("~")
        

        Dim valstring As String = ""
        ' Rejoins every tilde piece except the last two. For "a~b~c~d" the loop covers indexes 0
        ' and 1, giving "a~b"; with fewer than three pieces the loop does not run and valstring
        ' stays empty.
        For i As Integer = 0 To words1.Length - 3
            If i = words1.Length - 3 Then
                valstring = valstring & words1(i)

            Else
                valstring = valstring & words1(i) & "~"

            End If

        Next
        ' The final tilde piece goes into the form field tokenstring, and its pipe pieces go into
        ' splittoken.
        tokenstring = words1(words1.Length - 1)

        splittoken = tokenstring.Split("|")
        words = valstring.Split("|")
        ' The valstring split is overwritten straight away, so the test below reads the whole
        ' reply's third pipe field, implicitly converted to a number.
        words = lineOfText.Split("|")

        If words(2) > 0 Then
            ' noOfRecords is the text after the last tilde, the same piece held in tokenstring;
            ' for "x~y~5" it is "5".
            Dim noOfRecords As String = lineOfText.Substring(lineOfText.LastIndexOf("~") + 1, lineOfText.Length - (lineOfText.LastIndexOf("~") + 1))
            MyMessage.Show("For " & colValues(6) & ",Quantity " & noOfRecords & " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ' This branch loads the list from everything before the last tilde, which keeps one
            ' more piece than valstring, and it enables editing.
            Dim recordHelper As RecordHelper = New RecordHelper(lineOfText.Substring(0, lineOfText.LastIndexOf("~")))
            ctlInheritedList.SetMessage(recordHelper)
            ctlInheritedList.Columns(0).Width = 20
            btnEdit.Enabled = True
        Else
            Dim noOfRecords As String = lineOfText.Substring(lineOfText.LastIndexOf("~") + 1, lineOfText.Length - (lineOfText.LastIndexOf("~") + 1))
            MyMessage.Show("For " & colValues(6) & ",Quantity " & noOfRecords & " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ' Otherwise the server reply is replaced by setData() output and put through the same
            ' tilde trimming. Here the zero test and the list both use valstring, not the full
            ' text.
            lineOfText = setData()
            words1 = lineOfText.Split("~")
            totalqty = lineOfText.Split("~")

            valstring = ""


            For i As Integer = 0 To words1.Length - 3
                If i = words1.Length - 3 Then
                    valstring = valstring & words1(i)

                Else
                    valstring = valstring & words1(i) & "~"

                End If

            Next
            tokenstring = words1(words1.Length - 1)
            splittoken = tokenstring.Split("|")
            words = valstring.Split("|")
            If words(2) > 0 Then
                Dim recordHelper As RecordHelper = New RecordHelper(valstring)
                ctlInheritedList.SetMessage(recordHelper)
                ctlInheritedList.Columns(0).Width = 20
            Else
                MyMessage.Show("No Records Found !!", gstrMyTitle, Text, CustomDialogIcons.Information)
                ctlInheritedList.Items.Clear()
            End If

            Me.Cursor = Cursors.Default
            ' After the fallback, editing stays off, the record delete button is shown and the
            ' script delete button is hidden.
            btnEdit.Enabled = False
            btnDelete.Show()
            btnScriptdelete.Hide()
        End If

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Runs the same checks, server search and list loading as btnModify_Click, but returns a
    ''' string and does not adjust btnEdit or the delete buttons at the end. It returns "" after any
    ''' failed check, an error reply, or a reply whose third pipe field is above zero. It returns
    ''' noOfRecords only when the setData() fallback ran.
    ''' </summary>
    Private Function Modify() As String

        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)

            Return ""
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
            MyMessage.Show("Please select only one symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)

            Return ""
        End If

        If ctlInheritedList.CheckedItems(0).SubItems(1).Text = "Total" Then
            MyMessage.Show("Please select proper Symbol!!", gstrMyTitle, Text, CustomDialogIcons.Information)

            Return ""
        End If
        btnAdd.Enabled = False
        btnDelete.Enabled = False
        btnScriptdelete.Enabled = False
        btnScriptadd.Visible = False
        btnScrpitmodify.Visible = True
        btnScriptdelete.Show()
        btnDisable()
        btnModify.Enabled = False

        ctlInheritedList.Columns(0).Width = 20
        If cmbExchange.SelectedItem = "ALL" Then
            MyMessage.Show("Please select Exchange", gstrMyTitle, Text, CustomDialogIcons.Information)
            Return ""
        End If

        Dim colNames As String() = New String(8) {}
        Dim colValues As String() = New String(8) {}

        todate.Text = Date.Today()
        cmbPFType.SelectedIndex = 0

        colNames(0) = "exchange"
        colNames(1) = "Market"
        colNames(2) = UserConstants.PARAMPORTFOLIOTYPE1
        colNames(3) = "USBackOfficeId"
        colNames(4) = UserConstants.PARAMFROMDATE1
        colNames(5) = UserConstants.PARAMTODATE1
        colNames(6) = "newsymbol"

        Me.Cursor = Cursors.WaitCursor

        colValues(0) = cmbExchange.SelectedIndex + 1
        colValues(1) = cmbMarket.SelectedIndex + 1
        colValues(2) = cmbPFType.SelectedIndex + 1
        colValues(3) = ctlBackOffice.SubUserBackOfficeId
        colValues(4) = setDate1(frmdate.Text)
        colValues(5) = setDate1(todate.Text)
        colValues(6) = GetSymbol()
        If ctlBackOffice.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please Enter Client Code !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ctlBackOffice.Focus()
            Me.Cursor = Cursors.Default
            Return ""
        End If
        If frmdate.Value.Date > todate.Value.Date Then
            MyMessage.Show("From date should not be greater than To date!!", gstrMyTitle, Text, CustomDialogIcons.Information)
            frmdate.Focus()
            Me.Cursor = Cursors.Default
            Return ""
        End If

        If (cmbMarket.SelectedIndex = "1") And (Not cmbExchange.SelectedIndex = "1") Then
            MyMessage.Show("Please select Exchange NSE for Futures & Options.", gstrMyTitle, Text, CustomDialogIcons.Information)
            cmbExchange.Focus()
            Me.Cursor = Cursors.Default
            Return ""
        End If

        Dim lineOfText As String = GetDataFromServer(UserConstants.SERVLET_SearchPortfolioScript, colNames, colValues, False, Nothing)

        Dim words As String() = lineOfText.Split("|")

        If words(0) = "1" Then
            MyMessage.Show(words(1), gstrMyTitle, Text, CustomDialogIcons.Information)
            Me.Cursor = Cursors.Default
            Return ""
        End If

        Dim cname As String = words(2)
        Dim words1 As String() = lineOfText.Split("~")
        totalqty = lineOfText.Split("~")

        Dim valstring As String = ""
        For i As Integer = 0 To words1.Length - 3
            If i = words1.Length - 3 Then
                valstring = valstring & words1(i)

            Else
                valstring = valstring & words1(i) & "~"

            End If

        Next
        ' The final tilde piece is stored in tokenstring, and its pipe pieces are stored in
        ' splittoken, just as in btnModify_Click.
        tokenstring = words1(words1.Length - 1)
        splittoken = tokenstring.Split("|")

        words = valstring.Split("|")
        words = lineOfText.Split("|")
        ' As in btnModify_Click, words now comes from the full reply, so its third pipe field
        ' decides between the server data and the setData() fallback.
        If words(2) > 0 Then
            Dim noOfRecords As String = lineOfText.Substring(lineOfText.LastIndexOf("~") + 1, lineOfText.Length - (lineOfText.LastIndexOf("~") + 1))
            MyMessage.Show("For " & colValues(6) & ",Quantity " & noOfRecords & " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ' The list is loaded from everything before the last tilde, but unlike btnModify_Click
            ' this branch leaves btnEdit as it was.
            Dim recordHelper As RecordHelper = New RecordHelper(lineOfText.Substring(0, lineOfText.LastIndexOf("~")))
            ctlInheritedList.SetMessage(recordHelper)
            ctlInheritedList.Columns(0).Width = 20

        Else
            Dim noOfRecords As String = lineOfText.Substring(lineOfText.LastIndexOf("~") + 1, lineOfText.Length - (lineOfText.LastIndexOf("~") + 1))
            MyMessage.Show("For " & colValues(6) & ",Quantity " & noOfRecords & " can be editable !!", gstrMyTitle, Text, CustomDialogIcons.Information)
            ' From here on lineOfText holds setData() output, while noOfRecords keeps the count
            ' taken from the server reply above.
            lineOfText = setData()
            words1 = lineOfText.Split("~")
            totalqty = lineOfText.Split("~")
            valstring = ""

            For i As Integer = 0 To words1.Length - 3
                If i = words1.Length - 3 Then
                    valstring = valstring & words1(i)

                Else
                    valstring = valstring & words1(i) & "~"

                End If

            Next
            tokenstring = words1(words1.Length - 1)

            splittoken = tokenstring.Split("|")
            words = valstring.Split("|")

            ' The zero test now reads the third pipe field of the trimmed setData() text; when it
            ' is not above zero the list is cleared.
            If words(2) > 0 Then

                Dim recordHelper As RecordHelper = New RecordHelper(valstring)
                ctlInheritedList.SetMessage(recordHelper)
                ctlInheritedList.Columns(0).Width = 20
            Else
                MyMessage.Show("No Records Found !!", gstrMyTitle, Text, CustomDialogIcons.Information)

                ctlInheritedList.Items.Clear()


            End If

            Me.Cursor = Cursors.Default
            ' The returned value is still the text after the last tilde of the server reply,
            ' captured before setData() replaced lineOfText.
            Return noOfRecords
        End If


        Me.Cursor = Cursors.Default
        Return ""
    End Function

End Class
