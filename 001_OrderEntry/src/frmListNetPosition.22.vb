' Converts net positions between intraday and CNC, and also supplies the MTM total, the filter
' check, client drill-down, filter reset and cancel for the net position list form. The conversion
' button takes one of two paths. A single checked row opens frmPositionConversion modally. Several
' checked rows of one type are packed into parallel name/value arrays and sent as one
' ChangeMarginForDeliveryBulk request, and the list is then reloaded through ListNetPositions.
' Both paths read columns of ctlInheritedList by header text and disable the buttons while they
' work. GetMTMPL keeps its running totals in form-level fields rather than locals.
Imports Infrastructure
Imports Constants

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Entry point for position conversion. A checked count above one selects the bulk path. A
    ''' count of zero or one falls to the single-row path, which reports the zero case itself. Bulk
    ''' is capped at 50 rows, and that check runs before any type check.
    ''' </summary>
    Private Sub MarkForDeliveryOrIntradayNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPositionConversion.Click
        Dim lDRres As DialogResult = Nothing
        Dim lblnTypeIsINTRA As Boolean = False
        Dim _isTypeCNC As Boolean = False
        Dim _isAllTypeSame As Boolean = False

        Try
            If ctlInheritedList.CheckedObjects.Count > 1 Then
                If ctlInheritedList.CheckedObjects.Count > 50 Then
                    MessageBox_Show(Me, "Bulk Conversion can not be done for more than 50 records.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                'check the checked positions are all same type
                For lintCheckedIndex As Integer = 0 To ctlInheritedList.CheckedObjects.Count - 1
                    ' The type flags are sticky: once a type has been seen its flag stays set, so
                    ' a mix is caught as soon as a row of the other type appears. For example,
                    ' INTRA, INTRA, CNC stops at the third row. Values are upper-cased first, so
                    ' 'Intra' also matches.
                    Dim lindx As Integer = ctlInheritedList.CheckedIndices(lintCheckedIndex)
                    If ctlInheritedList.GetCheckBoxSelectedValue("Intra/CNC", lindx).ToUpper = "INTRA" Then
                        lblnTypeIsINTRA = True
                    End If
                    If ctlInheritedList.GetCheckBoxSelectedValue("Intra/CNC", lindx).ToUpper = "CNC" Then
                        _isTypeCNC = True
                    End If
                    If lblnTypeIsINTRA And _isTypeCNC Then
                        _isAllTypeSame = False
                        MessageBox_Show(Me, "Kindly Select Only Intraday or Only CNC positions.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next

                ' If no row reads INTRA or CNC, neither prompt is shown and lDRres stays Nothing
                ' (DialogResult.None). That is not No, so flow continues, but _isAllTypeSame stays
                ' False below and nothing is sent.
                If lblnTypeIsINTRA Then
                    lDRres = MessageBox_Show(Me, "Do you want to Convert Position in Bulk from Intra to CNC?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ElseIf _isTypeCNC Then
                    lDRres = MessageBox_Show(Me, "Do you want to Convert Position in Bulk from CNC to Intra?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                End If

                If lDRres = DialogResult.No Then
                    Exit Sub
                End If
                ' '1' goes with the Intra to CNC prompt and '2' with CNC to Intra. The value is
                ' sent once, as the MarginToDelivery field, for all rows in the request.
                Dim _marginToDelivery As String = ""
                If lblnTypeIsINTRA Then
                    _marginToDelivery = "1"
                    _isAllTypeSame = True
                ElseIf _isTypeCNC Then
                    _marginToDelivery = "2"
                    _isAllTypeSame = True
                End If
                If _isAllTypeSame Then

                    If ctlInheritedList.CheckedObjects.Count > 1 Then
                        If ctlInheritedList.GetItemCount() > 0 Then
                            ' A blank first cell in the first row is treated as an empty list even
                            ' when GetItemCount is positive.
                            If Not ctlInheritedList.GetItemAt(0, 0) = "" Then
                                If ctlInheritedList.CheckedObjects.Count = 0 Then
                                    MessageBox_Show(Me, "Please Select Position to Mark as CNC or Intraday", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox_Show(Me, "There are no positions to mark.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' An upper bound of Count*6+7 gives Count*6+8 slots. Each packed row
                            ' writes five pairs and moves the base index on by six, since
                            ' intNUMBER + intCount grows by 1 + 5. The two trailer fields follow
                            ' the last row. Example with 2 rows: row 0 fills slots 0..4, row 1
                            ' fills 6..10, NUMBEROFRECORDS lands at 12 and MarginToDelivery at 13,
                            ' out of 20 slots.
                            Dim strParameter(ctlInheritedList.CheckedObjects.Count * 6 + 7) As String
                            Dim strData(ctlInheritedList.CheckedObjects.Count * 6 + 7) As String
                            Dim intCount As Integer = 0
                            Dim intNUMBER As Integer = 0
                            Dim intIndex As Integer = 0
                            ' From here on, early exits use Exit Try instead of Exit Sub, so
                            ' control still reaches EnableDisableButtons(True) after the Try
                            ' block.
                            EnableDisableButtons(False)
                            For i As Integer = 0 To ctlInheritedList.CheckedObjects.Count - 1
                                Dim lintCFColUnqId As Integer = -1
                                Dim lintSelectColUnqId As Integer
                                Dim lintExchColUnqId As Integer
                                Dim lintMktColUnqId As Integer
                                Dim lintUserIdColUnqId As Integer
                                Dim lintRowIndex As Integer = 0

                                lintRowIndex = ctlInheritedList.CheckedIndices(i)
                                ' Columns are found by header text. A C/F Qty index of -1 means
                                ' that column is absent. The row is then skipped with a prompt to
                                ' add the column, and the loop moves on to the next row.
                                lintCFColUnqId = ctlInheritedList.GetColumnIndex("C/F Qty")
                                lintSelectColUnqId = ctlInheritedList.GetColumnIndex("Select")
                                lintExchColUnqId = ctlInheritedList.GetColumnIndex("Exch")
                                lintMktColUnqId = ctlInheritedList.GetColumnIndex("Mkt")
                                lintUserIdColUnqId = ctlInheritedList.GetColumnIndex("UserId")

                                If lintCFColUnqId <> -1 Then
                                    Dim strToken As String = ctlInheritedList.GetItemAt(lintRowIndex, lintSelectColUnqId)
                                    Dim strExchange As String = ctlInheritedList.GetItemAt(lintRowIndex, lintExchColUnqId)
                                    Dim strMarket As String = ctlInheritedList.GetItemAt(lintRowIndex, lintMktColUnqId)
                                    Dim strUserId As String = ctlInheritedList.GetItemAt(lintRowIndex, lintUserIdColUnqId)
                                    ' One ZALVITRO EGR row stops the whole bulk request before anything
                                    ' is sent.
                                    If strExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso strMarket = Constants.General.MKT_EGR_VALUE Then
                                        MessageBox_Show(Me, "Position Conversion not available for ZALVITRO EGR.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                        Exit Try
                                    End If
                                    Dim lintUnqId As Integer = ctlInheritedList.GetColumnIndex(KeyMaps.KeyMapConstants.UniqueIdentifier)
                                    Dim lstrUnqOrderId As String = ctlInheritedList.GetItemAt(lintRowIndex, lintUnqId)

                                    Dim lstrCFQty As String = ctlInheritedList.GetItemAt(lintRowIndex, lintCFColUnqId)
                                    ' CInt throws on a non-numeric quantity, and the Catch only
                                    ' logs it. A zero quantity skips the row with a message but
                                    ' does not advance intNUMBER, intCount or intIndex. The next
                                    ' row therefore reuses the same slots, and the record count
                                    ' covers only rows actually packed.
                                    If CInt(lstrCFQty.Trim) = 0 Then
                                        MessageBox_Show(Me, "No open position for this record.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                    Else
                                        Dim lblnIsDetailed As Boolean
                                        If cboReportType.Text.Trim = "Detailed" Then
                                            lblnIsDetailed = True
                                        Else
                                            lblnIsDetailed = False
                                        End If

                                        Dim lForm As New frmPositionConversion(strToken, strExchange, strMarket, strUserId, lstrUnqOrderId, lblnIsDetailed)
                                        ' The unique identifier is split on '^'. Its seventh
                                        ' field, when present, is sent as ADMINUSID; with fewer
                                        ' than seven fields an empty string is sent.
                                        Dim strRecord() As String = (lstrUnqOrderId.Split("^"c))

                                        ' Each name carries the packed-row number as a suffix,
                                        ' e.g. OEToken0, OEDestination0 … ADMINUSID0 for the first
                                        ' packed row and OEToken1 for the second.
                                        strParameter(intNUMBER + intCount) = "OEToken" & intNUMBER
                                        strData(intNUMBER + intCount) = strToken
                                        intCount += 1

                                        strParameter(intNUMBER + intCount) = "OEDestination" & intNUMBER
                                        strData(intNUMBER + intCount) = strExchange
                                        intCount += 1

                                        strParameter(intNUMBER + intCount) = "OEMarket" & intNUMBER
                                        strData(intNUMBER + intCount) = strMarket
                                        intCount += 1

                                        strParameter(intNUMBER + intCount) = "USID" & intNUMBER
                                        strData(intNUMBER + intCount) = strUserId
                                        intCount += 1

                                        strParameter(intNUMBER + intCount) = "ADMINUSID" & intNUMBER
                                        strData(intNUMBER + intCount) = If(strRecord.Length >= 7, strRecord(6), "")
                                        intCount += 1

                                        ' intIndex and intNUMBER rise together, one per packed
                                        ' row. intIndex is what goes out as NUMBEROFRECORDS.
                                        intIndex += 1
                                        intNUMBER += 1
                                    End If
                                Else
                                    MessageBox_Show(Me, "Please select the CFQty Column from the Select Column Option", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                                End If

                            Next
                            ' If every row was skipped, both counters are 0. The trailer then
                            ' occupies slots 0 and 1 with NUMBEROFRECORDS 0, and the request is
                            ' still sent.
                            strParameter(intNUMBER + intCount) = "NUMBEROFRECORDS"
                            strData(intNUMBER + intCount) = intIndex

                            strParameter(intNUMBER + intCount + 1) = "MarginToDelivery"
                            strData(intNUMBER + intCount + 1) = _marginToDelivery

                            Dim lstrResponse As String = ""
                            ' gblnSendOrderOverInteractiveIP chooses the server route. Both calls
                            ' pass the same method name and the same arrays.
                            If gblnSendOrderOverInteractiveIP Then
                                lstrResponse = GetDataFromInteractiveServer("ChangeMarginForDeliveryBulk", strParameter, strData)
                            Else
                                lstrResponse = GetDataFromServer("ChangeMarginForDeliveryBulk", strParameter, strData)
                            End If
                            ' The reply is pipe-delimited. A first field of '1' shows the second
                            ' field as a warning; any other first field shows nothing. The list is
                            ' reloaded in either case.
                            Dim astrValues() As String = lstrResponse.Split("|"c)

                            If astrValues(0) = "1" Then
                                MessageBox_Show(Me, astrValues(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                            End If
                            ListNetPositions(True, False, True)
                        End If
                    End If
                End If
            Else
                If ctlInheritedList.GetItemCount() > 0 Then
                    If Not ctlInheritedList.GetItemAt(0, 0) = "" Then
                        If ctlInheritedList.CheckedObjects.Count = 0 Then
                            MessageBox_Show(Me, "Please Select Position to Mark as CNC or Intraday", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox_Show(Me, "There are no positions to mark.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ctlInheritedList.CheckedObjects.Count > 1 Then
                        MessageBox_Show(Me, "Multiple records not allowed for Marking Intraday or CNC.", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    EnableDisableButtons(False)
                    Dim lintCFColUnqId As Integer = -1
                    Dim lintSelectColUnqId As Integer
                    Dim lintExchColUnqId As Integer
                    Dim lintMktColUnqId As Integer
                    Dim lintUserIdColUnqId As Integer
                    Dim lintRowIndex As Integer = 0
                    ' Only the first checked index is read, which is the one checked row on this
                    ' path.
                    lintRowIndex = ctlInheritedList.CheckedIndices(0)
                    lintCFColUnqId = ctlInheritedList.GetColumnIndex("C/F Qty")
                    lintSelectColUnqId = ctlInheritedList.GetColumnIndex("Select")
                    lintExchColUnqId = ctlInheritedList.GetColumnIndex("Exch")
                    lintMktColUnqId = ctlInheritedList.GetColumnIndex("Mkt")
                    lintUserIdColUnqId = ctlInheritedList.GetColumnIndex("UserId")

                    If lintCFColUnqId <> -1 Then
                        Dim strToken As String = ctlInheritedList.GetItemAt(lintRowIndex, lintSelectColUnqId)
                        Dim strExchange As String = ctlInheritedList.GetItemAt(lintRowIndex, lintExchColUnqId)
                        Dim strMarket As String = ctlInheritedList.GetItemAt(lintRowIndex, lintMktColUnqId)
                        Dim strUserId As String = ctlInheritedList.GetItemAt(lintRowIndex, lintUserIdColUnqId)

                        If strExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso strMarket = Constants.General.MKT_EGR_VALUE Then
                            MessageBox_Show(Me, "Position Conversion not available for ZALVITRO EGR.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            Exit Try
                        End If

                        Dim lintUnqId As Integer = ctlInheritedList.GetColumnIndex(KeyMaps.KeyMapConstants.UniqueIdentifier)
                        Dim lstrUnqOrderId As String = ctlInheritedList.GetItemAt(lintRowIndex, lintUnqId)


                        Dim lstrCFQty As String = ctlInheritedList.GetItemAt(lintRowIndex, lintCFColUnqId)
                        ' Unlike the bulk path, a zero quantity here ends the work through Exit
                        ' Try.
                        If CInt(lstrCFQty.Trim) = 0 Then
                            MessageBox_Show(Me, "No open position for this record.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            Exit Try
                        Else
                            Dim lblnIsDetailed As Boolean
                            If cboReportType.Text.Trim = "Detailed" Then
                                lblnIsDetailed = True
                            Else
                                lblnIsDetailed = False
                            End If
                            ' This path hands the row to frmPositionConversion, shows it modally
                            ' and disposes it once it closes. The method itself sends no request
                            ' here.
                            Dim lForm As New frmPositionConversion(strToken, strExchange, strMarket, strUserId, lstrUnqOrderId, lblnIsDetailed)
                            lForm.ShowDialog()
                            lForm.Dispose()
                        End If
                    Else
                        MessageBox_Show(Me, "Please select the CFQty Column from the Select Column Option", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If

                End If

            End If

        Catch ex As Exception
            ' Exceptions, including CInt on a non-numeric quantity, are only logged. The buttons
            ' are still re-enabled on the next line.
            Logger.WriteLog("frmListNetPosition MarkForDeliveryOrIntraday Exception = " + ex.Message)
        End Try
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' Reloads the list with the same arguments used after a bulk conversion. Because it is Public,
    ''' it can be called from outside this form.
    ''' </summary>
    Public Sub RefreshOnPosConversion()
        ListNetPositions(True, False, True)
    End Sub

#Region "GetMTMPL()"
    'Calculates the total of the Net Positions report MTMPL column
    Function GetMTMPL() As Double
        Dim ldblTotal As Double = 0.0
        Try
            ' An empty list skips all work and returns 0.0.
            If ctlInheritedList.GetItemCount() > 0 Then
                ' ClearALLTotalVariables runs first on every non-empty call, because the sum
                ' accumulates in the form-level fields ldblMTMPL and ldblTotalMTMPL rather than in
                ' locals.
                ClearALLTotalVariables()
                Dim strValue As String = "0"
                Dim intDecPlace As Integer = 2
                Dim intIndex As Integer = 0
                Dim lobjModelObject As Object

                With ctlInheritedList
                    lintMTMPLIndex = .GetColumnIndex(KeyMaps.KeyMapConstants.MTMPL)
                End With

                For intIndex = 0 To ctlInheritedList.GetItemCount - 1
                    With ctlInheritedList
                        lobjModelObject = .GetModelObject(intIndex)
                        ' -999 is the value compared against to detect a missing MTMPL column.
                        If lintMTMPLIndex <> -999 Then
                            strValue = .GetValueOfObjectAt(lobjModelObject, lintMTMPLIndex).Trim
                            ' Non-numeric cells count as zero. Example: rows '12.3', 'abc' and
                            ' '-2.1' add 12.3, 0 and -2.1, for a total of 10.2.
                            If IsNumeric(strValue) Then
                                ldblMTMPL = CDbl(IIf(strValue.Length > 0, strValue, 0))
                            Else
                                ldblMTMPL = 0
                            End If
                        End If
                        ' The running total is summed unrounded and rounded once after the loop.
                        ldblTotalMTMPL = ldblTotalMTMPL + ldblMTMPL
                    End With
                Next

                ' FormatNumber rounds to two decimals and returns a string with digit grouping.
                ' That string is converted back to Double on assignment, so 10.2 becomes '10.20'
                ' and then 10.2.
                ldblTotal = FormatNumber(ldblTotalMTMPL, intDecPlace, True)
                Return ldblTotal
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMTMPL in netposition " & ex.Message.ToString)
            Logger.WriteLog("Error in GetMTMPL in netposition " & ex.StackTrace.ToString)
        End Try
        Return ldblTotal
    End Function
#End Region

#Region " All Filter Check "
    ''' <summary>
    ''' Returns True when no narrowing filter is set on scNetPosition. Text fields count as unset
    ''' when empty or 'ALL', and buy/sell counts as unset when '0' or 'ALL'. With no token (empty or
    ''' '0'), every instrument field is checked along with buy/sell and day. With a token, only
    ''' buy/sell and day are checked.
    ''' </summary>
    Private Function IsFilterAll(Optional ByVal lstrToken As String = "0") As Boolean

        If lstrToken = "" OrElse lstrToken = "0" Then
            ' AndAlso binds tighter than OrElse, so each field's pair of tests acts as one unit.
            ' Example: series 'ALL' but buy/sell '1' makes the whole condition true, and the
            ' function returns False.
            If scNetPosition.SelectedInstrumentName <> "" AndAlso scNetPosition.SelectedInstrumentName <> "ALL" OrElse
            scNetPosition.SelectedSeries <> "" AndAlso scNetPosition.SelectedSeries <> "ALL" OrElse
            scNetPosition.SelectedDisplayExpiryDate <> "" AndAlso scNetPosition.SelectedDisplayExpiryDate <> "ALL" OrElse
            scNetPosition.SelectedStrikePrice <> "" AndAlso scNetPosition.SelectedStrikePrice <> "ALL" OrElse
            scNetPosition.SelectedOptionType <> "" AndAlso scNetPosition.SelectedOptionType <> "ALL" OrElse
            scNetPosition.SelectedBuySell <> "0" AndAlso scNetPosition.SelectedBuySell <> "ALL" OrElse
            (scNetPosition.SelectDay <> "" AndAlso scNetPosition.SelectDay <> "ALL") Then
                Return False
            Else
                Return True
            End If
        Else
            If scNetPosition.SelectedBuySell <> "0" AndAlso scNetPosition.SelectedBuySell <> "ALL" OrElse
            (scNetPosition.SelectDay <> "" AndAlso scNetPosition.SelectDay <> "ALL") Then
                Return False
            Else
                Return True
            End If
        End If
    End Function
#End Region

#Region "DoubleClick Event"
    ''' <summary>
    ''' Drills into the client of the selected row by reading its Client column. If that client
    ''' equals the logged-in id (case-insensitive), the account filter is cleared instead of set.
    ''' Either way the report type goes back to its first entry before the list reloads. No
    ''' selection or an empty Client cell does nothing.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        Try
            Dim lstrClient As String = ""
            If ctlInheritedList.GetItemCount > 0 AndAlso Not ctlInheritedList.SelectedItem Is Nothing Then
                lstrClient = ctlInheritedList.SelectedItem.GetSubItem(ctlInheritedList.GetColumnIndex("Client")).Text
            End If
            If Not String.IsNullOrEmpty(lstrClient) Then
                If scNetPosition.SelectedLoginId.ToUpper = lstrClient.ToUpper Then
                    scNetPosition.SelectedAccount = ""
                    cboReportType.SelectedIndex = 0
                Else
                    scNetPosition.SelectedAccount = lstrClient
                    cboReportType.SelectedIndex = 0
                End If

                ListNetPositions(True, True, True)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while ctlInheritedList_DoubleClick : " & ex.Message)
        End Try
    End Sub
#End Region

#Region "RESET FILTER"
    Private Sub btnResetFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetFilters.Click
        ctlInheritedList.ResetColumnFiltering()
        ' After the column filters are cleared, Filtered is flipped and then restored, so it ends
        ' at its starting value. True goes False then True; False goes True then False.
        If ctlInheritedList.Filtered Then
            ctlInheritedList.Filtered = False
            ctlInheritedList.Filtered = True
        Else
            ctlInheritedList.Filtered = True
            ctlInheritedList.Filtered = False
        End If
        Logger.WriteLog("Filter reset frmListNetPosition")
    End Sub
#End Region

#Region "Cancel"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Passes a synthetic Escape KeyEventArgs with a Nothing sender, so Cancel follows the same
        ' handling as pressing Escape on the form.
        frmListNetPosition_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Escape))
    End Sub
#End Region

End Class
