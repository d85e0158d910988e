' Handles the square-off actions on the net position list and sets up the form each time it is
' activated. Both square-off handlers read rows of ctlInheritedList and match column headers
' against fixed names. From those rows they fill two parallel arrays of keys and values, which are
' sent as one request to GetDataFromInteractiveServer or GetDataFromServer, depending on
' gblnSendOrderOverInteractiveIP. If the reply's first "|" field is "1", its second field is shown
' as a warning, and btnFind is then clicked to reload the list. The partial path reads its
' quantity from mintPartialSquareOffQty after a modal frmPartialSquareOffQtyForm closes. The
' Activated handler picks which square-off buttons are visible from global flags and
' cboReportType, and arranges the docked search panel.
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports System.Threading
Imports Utilities.Strings
Imports Utilities.Numbers
Imports Utilities.Conversions
Imports Utilities.ExportData
Imports FasTradeListview

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variable declaration"
#End Region

    ''' <summary>
    ''' btn's Click Event will Partially Square Off the Selected Order
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPartialSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartialSquareOff.Click

        ' Works on exactly one checked row. It validates the list, asks for confirmation, gets a
        ' quantity from a dialog seeded with the row's C/F Qty, encodes one record with key suffix
        ' 0 and sends it as a "PartialSquareOff" request.
        Dim strArrayLine() As String
        Dim oGetFullRowData As InheritedList.InheritedVirtualListfast

        Dim i As Integer, j As Integer, intCheckCounter As Integer
        Dim strMkt As String, stroeToken As String
        Dim strResult As String, strTokens() As String, strValue() As String
        Dim strToken As String, strReturn As String = ""
        ' intPosition is a Byte, so the column loop can index columns 0 to 255 only.
        Dim intPosition As Byte = 0
        Dim strNetPositionReceived As String
        ' These start empty so that the "|"-joined summary built for each record always has three
        ' parts, even when a matching column is absent.
        strMkt = "" ' 5112
        strToken = ""
        stroeToken = "" '5112
        intCheckCounter = 0
        Try
            ' An empty list does nothing and shows no message. A blank first cell in row 0 is
            ' treated as a list with no real orders.
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.GetItemAt(0, 0) <> "" Then
                    If ctlInheritedList.CheckedObjects.Count = 0 Then
                        MessageBox_Show(Me, "Please select orders to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox_Show(Me, "There is no order to Squareoff", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' Only one checked row is accepted, because the quantity dialog and the fixed key
                ' suffix 0 describe a single record.
                If ctlInheritedList.CheckedObjects.Count > 1 Then
                    MessageBox_Show(Me, "Multiple records not allowed for partial square off", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' With the single allowed row this gives 14 slots: seven column fields, the
                ' quantity, the transaction code, three trailer keys and the two keys that
                ' GetDataFromServer writes into the last slots.
                ReDim strTokens((ctlInheritedList.CheckedObjects.Count * 7) + 6)
                ReDim strValue((ctlInheritedList.CheckedObjects.Count * 7) + 6)
                j = 0

                ' When gblnDisableConfirmationPopUp is set, the request goes out without asking;
                ' any answer but Yes aborts before anything is disabled.
                If Not gblnDisableConfirmationPopUp Then
                    If Not MessageBox_Show(Me, "Are you sure you want to  PartialSquareOff at Market Price ", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
                i = 0
                Dim colIndex As Integer = -1
                ' CheckedIndices(0) is the view index of the single checked row. C/F Qty is found
                ' by header text, and GetColumnIndex returning -1 leads to the message asking the
                ' user to show that column.
                i = ctlInheritedList.CheckedIndices(0)
                colIndex = ctlInheritedList.GetColumnIndex("C/F Qty")
                If colIndex <> -1 Then
                    Dim strDisplayQty As String
                    strDisplayQty = ctlInheritedList.GetItemAt(i, colIndex)
                    ' A carried-forward quantity of zero leaves nothing to square off, so the
                    ' handler returns quietly. Non-numeric text makes CInt throw, which ends in
                    ' the Catch.
                    If CInt(strDisplayQty.Trim) = 0 Then
                        Exit Sub
                    End If
                    Dim frmQtyForm As frmPartialSquareOffQtyForm = New frmPartialSquareOffQtyForm(CInt(strDisplayQty))

                    ' The handler is attached only around the modal ShowDialog call. The chosen
                    ' quantity is then read back from mintPartialSquareOffQty once the dialog has
                    ' closed.
                    AddHandler frmQtyForm.QtySelected, AddressOf HandleSelectedPartialSQOffQty
                    frmQtyForm.ShowDialog()
                    RemoveHandler frmQtyForm.QtySelected, AddressOf HandleSelectedPartialSQOffQty

                    ' A value below 1 means no usable quantity was chosen. The field is set back
                    ' to zero so the next click starts clean.
                    If mintPartialSquareOffQty < 1 Then
                        mintPartialSquareOffQty = 0
                        Exit Sub
                    End If
                    ' The quantity takes the sign of the position: with C/F Qty -50 and 20 chosen,
                    ' OEQTY is sent as -20.
                    If CInt(strDisplayQty.Trim) < 0 Then
                        mintPartialSquareOffQty = mintPartialSquareOffQty * (-1)
                    End If
                    ' The model object is fetched once so that every cell below is read by column
                    ' index through GetValueOfObjectAt.
                    Dim objCheckedObj As Object = ctlInheritedList.GetModelObject(i)

                    ' From here i only serves as the base offset into the arrays. With j counting
                    ' the slots written, i + j is always the next free slot.
                    i = 0
                    EnableDisableButtons(False)
                    oGetFullRowData = ctlInheritedList
                    Dim strQty As String
                    ' Column 0 must hold a positive number. Otherwise no record is written,
                    ' intCheckCounter stays 0, and only the trailer keys go out, with
                    ' NUMBEROFRECORDS set to 0.
                    strQty = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, 0)
                    If Not strQty Is Nothing AndAlso strQty.Trim <> "" AndAlso CDbl(strQty.Trim) > 0 Then
                        ' Each header is compared with a fixed name, ignoring case, and each match
                        ' appends one key with its cell value. Keys follow the on-screen column
                        ' order, and a hidden column just leaves its key out.
                        For intPosition = 0 To oGetFullRowData.Columns.Count - 1
                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Exch".ToUpper Then
                                strTokens(i + j) = "OEDestination" & 0
                                strValue(i + j) = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                j = j + 1
                            End If
                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Select".ToUpper Then
                                strTokens(i + j) = "OEToken" & 0
                                strToken = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                strValue(i + j) = strToken
                                j = j + 1
                            End If

                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Seg".ToUpper Then
                                strTokens(i + j) = "OESegment" & 0
                                strValue(i + j) = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                j = j + 1
                            End If

                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Mkt".ToUpper Then
                                strTokens(i + j) = "OEMarket" & 0
                                strValue(i + j) = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                strMkt = strValue(i + j)
                                j = j + 1
                            End If

                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "UserId".ToUpper Then
                                strTokens(i + j) = "OEUSID" & 0
                                strValue(i + j) = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                strMkt = strValue(i + j)
                                j = j + 1
                            End If

                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Dealer ID".ToUpper Then
                                strTokens(i + j) = "OEADMINUSID" & 0
                                strValue(i + j) = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                j = j + 1
                            End If
                            'Deleting Intraday position using Square off and Partial Square Off Button is not working
                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Intra/CNC Flag".ToUpper Then
                                strTokens(i + j) = "INTRADELV" & 0
                                strValue(i + j) = ctlInheritedList.GetValueOfObjectAt(objCheckedObj, intPosition)
                                j = j + 1
                            End If
                        Next intPosition
                        ' Quantity and transaction code "2000" always follow the column fields.
                        ' With all seven recognised columns present they land in slots 7 and 8, so
                        ' j ends at 9.
                        strTokens(i + j) = "OEQTY" & 0
                        strValue(i + j) = CStr(mintPartialSquareOffQty)
                        j = j + 1
                        strTokens(i + j) = "OETransactionCode" & 0
                        strValue(i + j) = "2000"
                        j = j + 1
                        strNetPositionReceived = stroeToken & "|" & strToken & "|" & strMkt
                        strReturn = strNetPositionReceived & "~" & strReturn
                        intCheckCounter = intCheckCounter + 1
                    End If
                    oGetFullRowData = Nothing
                    ' The three trailer keys take the next free slots after the record.
                    ' ConsolidatedNetposition is N for Detailed and Y for Consolidated Summary,
                    ' and stays Nothing for any other report type.
                    strTokens(i + j) = "NUMBEROFRECORDS"
                    strValue(i + j) = CStr(intCheckCounter)
                    strTokens(i + j + 1) = "SQUAREOFFALL"
                    strValue(i + j + 1) = "N"
                    strTokens(i + j + 2) = "ConsolidatedNetposition"
                    If Me.cboReportType.Text = "Detailed" Then
                        strValue(i + j + 2) = "N"
                    ElseIf Me.cboReportType.Text = "Consolidated Summary" Then
                        strValue(i + j + 2) = "Y"
                    End If
                    ' Both routes receive the same request name and arrays; only the server call
                    ' differs.
                    If gblnSendOrderOverInteractiveIP Then
                        strResult = GetDataFromInteractiveServer("PartialSquareOff", strTokens, strValue, False, Nothing, False, "")

                    Else
                        strResult = GetDataFromServer("PartialSquareOff", strTokens, strValue, False, Nothing, False, "")
                    End If
                    ' Any first field other than "1" shows nothing. A "1" with no second field
                    ' throws, which is caught and logged.
                    strArrayLine = strResult.Split(CChar("|"))
                    If strArrayLine(0) = "1" Then
                        MessageBox_Show(Me, strArrayLine(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    End If
                    ' The quantity is cleared before the reload so a stale value cannot carry into
                    ' the next partial square off.
                    mintPartialSquareOffQty = 0
                    btnFind.PerformClick()
                Else
                    MessageBox_Show(Me, "Please select the CFQty Column from the Select Column Option", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Catch excException As System.Exception
            ' Conversion and reply-parsing errors are only logged; the user sees no message, and
            ' control still reaches the button re-enable below.
            Logger.WriteLog("frmListNetPosition btnPartialSquareOff_Click Exception = " & excException.Message)
        End Try
        ' Reached after success or a caught exception. The early Exit Sub paths skip it, but all
        ' of them happen before the buttons are disabled.
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' btn's Click Event will Square Off the Selected Order
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click

        ' Handles any number of rows. It uses the checked items when the list shows check boxes
        ' and the selected items otherwise, encodes each row whose column 0 is positive as a
        ' numbered record, and sends them all in one "SquareOff" request.
        Dim strArrayLine() As String
        Dim oGetFullRowData As InheritedList.InheritedVirtualListfast
        Dim lstListItemCollection As System.Collections.IList
        Dim objListItem As System.Windows.Forms.ListViewItem

        Dim i As Integer, j As Integer, intCount As Integer
        Dim strMkt As String, stroeToken As String
        Dim strResult As String, strTokens() As String, strValue() As String
        Dim strToken As String, strReturn As String = ""
        Dim intPosition As Byte = 0
        Dim strNetPositionReceived As String
        strMkt = "" ' 5112
        strToken = ""
        stroeToken = "" '5112
        Dim intCheckCounter As Integer = 0
        Try
            'Start Disable timer tick
            SquareOffSelectedDisableTimer.Start()
            If ctlInheritedList.CheckBoxes Then
                intCount = ctlInheritedList.CheckedItems.Count
                lstListItemCollection = ctlInheritedList.CheckedItems
            Else
                intCount = ctlInheritedList.SelectedItems.Count
                lstListItemCollection = ctlInheritedList.SelectedItems
            End If
            If ctlInheritedList.GetItemAt(0, 0) <> "" Then
                If intCount = 0 Then
                    MessageBox_Show(Me, "Please select orders to Squareoff", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox_Show(Me, "There is no order to Squareoff", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The bound leaves room for nine column fields and one transaction code per row plus
            ' the trailer. Example: two Detailed rows with seven matched columns each give row 0
            ' slots 0-6 with code at 7, and row 1 slots 8-14 with code at 15. The trailer then
            ' takes 16-18, inside the bound of 24.
            ReDim strTokens(lstListItemCollection.Count * 10 + 4)
            ReDim strValue(lstListItemCollection.Count * 10 + 4)
            j = 0

            ' Confirmation and all early exits come before EnableDisableButtons(False), so
            ' returning early leaves the buttons as they were.
            If Not gblnDisableConfirmationPopUp Then
                If Not MessageBox_Show(Me, "Are you sure you want to SquareOff at Market Price ", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If
            EnableDisableButtons(False)

            For i = 0 To lstListItemCollection.Count - 1
                oGetFullRowData = ctlInheritedList
                ' Each entry is cast to ListViewItem and read through SubItems by column index, so
                ' sub-item positions must match header positions.
                objListItem = CType(lstListItemCollection(i), System.Windows.Forms.ListViewItem)
                ' A row failing this test still advances i and so still uses one slot, which stays
                ' Nothing. Its suffix number is skipped, while NUMBEROFRECORDS counts only the
                ' encoded rows.
                If Not objListItem.SubItems(0).Text Is Nothing AndAlso objListItem.SubItems(0).Text.Trim <> "" _
                   AndAlso CDbl(objListItem.SubItems(0).Text.Trim) > 0 Then

                    For intPosition = 0 To oGetFullRowData.Columns.Count - 1
                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Exch".ToUpper Then
                            ' The suffix is the row's position in the selection, so the server can
                            ' group keys by record, such as OEDestination0 and OEDestination1.
                            strTokens(i + j) = "OEDestination" & i
                            stroeToken = objListItem.SubItems(intPosition).Text
                            strValue(i + j) = stroeToken
                            j = j + 1
                        End If
                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Select".ToUpper Then
                            strTokens(i + j) = "OEToken" & i
                            strToken = objListItem.SubItems(intPosition).Text
                            strValue(i + j) = strToken
                            j = j + 1
                        End If

                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Seg".ToUpper Then
                            strTokens(i + j) = "OESegment" & i
                            strValue(i + j) = objListItem.SubItems(intPosition).Text
                            j = j + 1
                        End If

                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Mkt".ToUpper Then
                            strTokens(i + j) = "OEMarket" & i
                            strValue(i + j) = objListItem.SubItems(intPosition).Text
                            strMkt = strValue(i + j)
                            j = j + 1
                        End If

                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "UserId".ToUpper Then
                            strTokens(i + j) = "OEUSID" & i
                            strValue(i + j) = objListItem.SubItems(intPosition).Text
                            strMkt = strValue(i + j)
                            j = j + 1
                        End If

                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Dealer ID".ToUpper Then
                            strTokens(i + j) = "OEADMINUSID" & i
                            strValue(i + j) = objListItem.SubItems(intPosition).Text
                            j = j + 1
                        End If
                        'Deleting Intraday position using Square off and Partial Square Off Button is not working
                        If oGetFullRowData.Columns(intPosition).Text.ToUpper = "Intra/CNC Flag".ToUpper Then
                            strTokens(i + j) = "INTRADELV" & i
                            strValue(i + j) = objListItem.SubItems(intPosition).Text
                            j = j + 1
                        End If
                        'Start 5838
                        If Me.cboReportType.Text = "Consolidated Summary" Then
                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "BSETOKEN".ToUpper Then
                                strTokens(i + j) = "OEBSEToken" & i
                                strValue(i + j) = objListItem.SubItems(intPosition).Text
                                j = j + 1
                            End If
                            If oGetFullRowData.Columns(intPosition).Text.ToUpper = "NSETOKEN".ToUpper Then
                                strTokens(i + j) = "OENSEToken" & i
                                strValue(i + j) = objListItem.SubItems(intPosition).Text
                                j = j + 1
                            End If
                        End If
                        'End 5838
                    Next intPosition
                    ' The transaction code is written without advancing j. The loop's increment of
                    ' i then steps past it to the next row's first slot.
                    strTokens(i + j) = "OETransactionCode" & i
                    strValue(i + j) = "2000"
                    strNetPositionReceived = stroeToken & "|" & strToken & "|" & strMkt
                    strReturn = strNetPositionReceived & "~" & strReturn
                    intCheckCounter = intCheckCounter + 1
                End If
                oGetFullRowData = Nothing
            Next i
            ' After the loop, i equals the collection count, so i + j is the first slot after the
            ' last record.
            strTokens(i + j) = "NUMBEROFRECORDS"
            strValue(i + j) = CStr(intCheckCounter)
            strTokens(i + j + 1) = "SQUAREOFFALL"
            strValue(i + j + 1) = "N"
            strTokens(i + j + 2) = "ConsolidatedNetposition"
            If Me.cboReportType.Text = "Detailed" Then
                strValue(i + j + 2) = "N"
            ElseIf Me.cboReportType.Text = "Consolidated Summary" Then
                strValue(i + j + 2) = "Y"
            End If
            If gblnSendOrderOverInteractiveIP Then
                strResult = GetDataFromInteractiveServer("SquareOff", strTokens, strValue, False, Nothing, False, "")
            Else
                strResult = GetDataFromServer("SquareOff", strTokens, strValue, False, Nothing, False, "")
            End If
            strArrayLine = strResult.Split(CChar("|"))
            If strArrayLine(0) = "1" Then
                MessageBox_Show(Me, strArrayLine(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            End If
            ' Reloads the list whatever the reply, so the grid shows the state after the square
            ' off.
            btnFind.PerformClick()

        Catch excException As System.Exception
            Logger.WriteLog("frmListNetPosition btnSquareOff_Click Exception = " & excException.Message)

        End Try
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' Runs on every activation, so the visibility of the square-off buttons and the docking state
    ''' are reapplied from the current globals and report type each time.
    ''' </summary>
    Private Sub frmListNetPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Records this form as the active popup in a global that other code can read.
        gstrActivePopupWin = "frmListNetPosition"
        ' With gblnSetBlankBankOfficeId set, the account selection is cleared on every activation.
        If gblnSetBlankBankOfficeId Then
            scNetPosition.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()

        ' Position conversion is hidden only when interop is on and mintAggregateData is 3.
        If gblnIsInterOp AndAlso mintAggregateData = 3 Then
            btnPositionConversion.Visible = False
        Else
            btnPositionConversion.Visible = True
        End If

        ' With gblnShowSquareOffInNetPosition off, all three square-off buttons are hidden
        ' whatever the report type.
        If Not gblnShowSquareOffInNetPosition Then
            btnPartialSquareOff.Visible = False
            btnSquareOff.Visible = False
            btnSquareoffAll.Visible = False
            Logger.WriteLog("frmListNetPosition_Activated :  gblnShowSquareOffInNetPosition = False ")
        Else
            ' Detailed shows Square Off and Partial, and Square Off All only without interop.
            ' Consolidated Summary with interop shows Square Off and Square Off All, and without
            ' interop only Partial. Any other report type shows all three.
            Select Case cboReportType.Text

                Case "Detailed"
                    If gblnIsInterOp Then
                        btnSquareOff.Visible = True
                        btnPartialSquareOff.Visible = True
                        btnSquareoffAll.Visible = False
                    Else
                        btnSquareOff.Visible = True
                        btnPartialSquareOff.Visible = True
                        btnSquareoffAll.Visible = True

                    End If
                Case "Consolidated Summary"
                    If gblnIsInterOp Then
                        btnSquareOff.Visible = True
                        btnPartialSquareOff.Visible = False
                        btnSquareoffAll.Visible = True
                    Else
                        btnSquareOff.Visible = False
                        btnPartialSquareOff.Visible = True
                        btnSquareoffAll.Visible = False
                        Logger.WriteLog("frmListNetPosition_Activated :  gblnIsInterOp = False ")
                    End If
                Case Else
                    btnPartialSquareOff.Visible = True
                    btnSquareOff.Visible = True
                    btnSquareoffAll.Visible = True
            End Select

        End If
        ' Works on the first docking content. Any exception here is swallowed so that docking
        ' trouble cannot stop the activation.
        Try
            If Not dockmanger Is Nothing Then
                ' gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos acts as a one-shot flag: either
                ' branch clears it, so this restore-or-show step happens only once after it is
                ' set.
                If Not gblnDefaultOpenSearchPanelInBooks AndAlso gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos Then
                    Dim r As New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockLeft, dockmanger.Contents.Item(0))
                    r.PerformRestore(dockmanger)
                    gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos = False
                ElseIf gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos AndAlso gblnDefaultOpenSearchPanelInBooks Then
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents.Item(0))
                    gblnDefaultOpenSearchPanelInBooksAfterLoadNetPos = False
                End If
                ' Applied on each activation: the panel is docked when it should not default to
                ' open, and otherwise slid into view from auto-hide.
                If Not gblnDefaultOpenSearchPanelInBooks Then
                    dockmanger.Contents.Item(0).Docked = True
                Else
                    dockmanger.BringAutoHideIntoView(dockmanger.Contents.Item(0))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
