' Sends order-cancel messages over the interactive socket, collects order IDs and internal
' reference numbers from the order list, looks up stored order settings for a selected row, and
' approves, rejects or cancels negotiating orders through a server request. Row-based methods
' first resolve column indexes by header text and treat -999 as a missing column. The row set
' comes from CheckedItems when the list shows check boxes and from SelectedItems otherwise. The
' cancel builders join the mstrHeader and mstrValue fields, so those must already be filled before
' either send method runs.
Imports System.Text
Imports Infrastructure

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Builds one pipe-delimited cancel message for the selected orders and sends it. The layout is
    ''' the header fields, the value fields, "0" plus mstrValue2629, the user id, mstrValue4760, the
    ''' comma-joined OEIDs, mstrValue65, three empty fields and the login key. Returns True only
    ''' after a send.
    ''' </summary>
    Private Function sentCancelOrdOverTcp() As Boolean

        Try

            Dim strBuilder As New StringBuilder

            strBuilder.Append(mstrHeader04)
            strBuilder.Append(mstrHeader58)
            strBuilder.Append(mstrHeader921)
            strBuilder.Append(mstrValue08)
            strBuilder.Append(mstrValue925)

            Dim strThorid As String = SelectedRemarksNodes(False)

            ' The single-order path always writes "0" before mstrValue2629, while the cancel-all
            ' path picks "0" or the internal reference for each row.
            strBuilder.Append("0" & mstrValue2629)
            strBuilder.Append(mstrValue3045)
            strBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
            strBuilder.Append(mstrValue4760)
            ' SelectedNodes(False) yields the OEIDs of the checked or selected rows joined by
            ' commas, or "" when none are chosen or the OEID column is absent; it also clears both
            ' delete-button Tags.
            strBuilder.Append(SelectedNodes(False) & "|")
            strBuilder.Append(mstrValue65)
            strBuilder.Append("|||")
            strBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)

            ' All three conditions are needed; AndAlso short-circuits, so ConnectedToServer is
            ' never read on a Nothing socket.
            If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then

                gobjInteractiveSocket.send(strBuilder.ToString, True)
                ' The timestamp carries five fractional-second digits so that closely spaced sends
                ' can be told apart in the log.
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                strBuilder.Length = 0
                Return True

            Else
                Return False
            End If

        Catch ex As Exception

            ' Any exception, including one raised while building the message, returns False just
            ' like a missing connection, so callers cannot tell the two cases apart.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns the 31 order-setting strings stored in gstrOrdSettings for the first checked or
    ''' selected row, keyed by "exchangeId|marketId|tradeType". When a required column is missing or
    ''' nothing is selected, the array of single spaces is returned unchanged.
    ''' </summary>
    Private Function GetOrderPreferenceselectedOrder() As String()
        ' A VB upper bound of 30 gives 31 slots (0 to 30), matching the count of 31 passed to Copy
        ' below.
        Dim strOrdersettings(30) As String
        strOrdersettings(0) = " "
        strOrdersettings(1) = " "
        strOrdersettings(2) = " "
        strOrdersettings(3) = " "
        strOrdersettings(4) = " "
        strOrdersettings(5) = " "
        strOrdersettings(6) = " "
        strOrdersettings(7) = " "
        strOrdersettings(8) = " "
        strOrdersettings(9) = " "
        strOrdersettings(10) = " "
        strOrdersettings(11) = " "
        strOrdersettings(12) = " "
        strOrdersettings(13) = " "
        strOrdersettings(14) = " "
        strOrdersettings(15) = " "
        strOrdersettings(16) = " "
        strOrdersettings(17) = " "
        strOrdersettings(18) = " "
        strOrdersettings(19) = " "
        strOrdersettings(20) = " "
        strOrdersettings(21) = " "
        strOrdersettings(22) = " "
        strOrdersettings(23) = " "
        strOrdersettings(24) = " "
        strOrdersettings(25) = " "
        strOrdersettings(26) = " "
        strOrdersettings(27) = " "
        strOrdersettings(28) = " "
        strOrdersettings(29) = " "
        strOrdersettings(30) = " "

        ' -999 is the value GetColumnIndex returns for a header that is not shown, and every
        ' column check below compares against it.
        Dim lngIndexOld As Short = -999
        Dim lngIndexEX As Short = -999
        Dim lngIndexMR As Short = -999
        Dim intBuySell As Short = -999

        Dim intNum As Integer
        Dim intselectedrows As Integer
        Dim intSelectedIndex As Integer
        Dim strdat As String
        Dim strdatas As String

        Dim objEnum As IEnumerator
        Dim enumItem As ListViewItem
        Dim ilist As IList
        Dim strTime As String
        Dim strexc As String
        Dim strMarkt As String
        Dim strBuySell As String
        Dim intexchangeId As Integer
        Dim inttransactionId As Integer
        Dim inttradeTypeId As Integer
        If Me.ctlInheritedList.CheckBoxes Then
            intselectedrows = Me.ctlInheritedList.CheckedItems.Count
            ilist = Me.ctlInheritedList.CheckedItems
        Else
            intselectedrows = Me.ctlInheritedList.SelectedItems.Count
            ilist = Me.ctlInheritedList.SelectedItems
        End If
        intSelectedIndex = 0
        strdatas = ""
        lngIndexEX = CShort(Me.ctlInheritedList.GetColumnIndex("Exch"))
        lngIndexMR = CShort(Me.ctlInheritedList.GetColumnIndex("Market"))
        intBuySell = CShort(Me.ctlInheritedList.GetColumnIndex("Buy/Sell"))
        ' All three columns are needed to build the lookup key; if any is missing, the default
        ' array is returned.
        If lngIndexEX <> -999 AndAlso lngIndexMR <> -999 AndAlso intBuySell <> -999 Then
            If intselectedrows = 0 Then
                Return strOrdersettings
            End If
            strdat = ""
            strexc = ""
            strMarkt = ""
            strBuySell = ""

            ' Both paths inside the body return, so only the first item is ever used. With three
            ' rows checked, only the first row's exchange, market and side decide the result.
            For Each enumItem In ilist

                strexc = enumItem.SubItems(CInt(lngIndexEX)).Text.Trim()
                strMarkt = enumItem.SubItems(CInt(lngIndexMR)).Text.Trim()
                strBuySell = enumItem.SubItems(CInt(intBuySell)).Text.Trim()

                ' Exchange and market names are turned into numeric IDs through gobjUtilityEMS, so
                ' the key uses IDs rather than display text.
                intexchangeId = gobjUtilityEMS.GetExchangeId(strexc)
                inttransactionId = gobjUtilityEMS.GetMarketId(strMarkt)
                ' Trade type stays 0 when the Buy/Sell text matches neither the BUY nor the SELL
                ' constant.
                inttradeTypeId = 0
                If strBuySell = Constants.General.BUY Then
                    inttradeTypeId = Constants.General.BUY_VALUE
                ElseIf strBuySell = Constants.General.SELL Then
                    inttradeTypeId = Constants.General.SELL_VALUE
                End If

                ' Exchange id 3, market id 1 and an unmatched side give the key "3|1|0".
                strdat = CStr(intexchangeId) & "|" & CStr(inttransactionId) & "|" & CStr(inttradeTypeId)

                If strdat <> "" Then

                    ' Array.Copy is a Shared method reached through the instance. It overwrites
                    ' the 31 defaults with the stored entry. This method has no Try, so an
                    ' exception from the lookup or the copy reaches the caller.
                    strOrdersettings.Copy(gstrOrdSettings(strdat), strOrdersettings, 31)
                    If Not strOrdersettings Is Nothing AndAlso strOrdersettings.Length = 31 Then
                        Return strOrdersettings
                    End If
                End If

                Return strOrdersettings

            Next

            Return strOrdersettings

        End If

        Return strOrdersettings

    End Function

    ''' <summary>
    ''' Sends one cancel message for every row in the list, not just the selected ones, using each
    ''' row's own OEID. It stops with False at the first row that cannot be sent, and earlier rows
    ''' have by then already gone out. It returns True only after all rows are sent.
    ''' </summary>
    Private Function sentCancelAllOrdOverTcp() As Boolean
        Try

            Dim intNum As Integer
            Dim lngOrderid As Short = -999
            Dim lngIntrlOrderid As Short = -999
            Dim intSelectedRows As Integer
            Dim objEnum As IList
            Dim str As String
            Dim strSelectedRows() As String
            Dim strselected As String
            Dim intEnum As Integer

            If Me.ctlInheritedList.CheckBoxes Then
                intSelectedRows = Me.ctlInheritedList.CheckedItems.Count
                objEnum = Me.ctlInheritedList.CheckedItems
            Else
                intSelectedRows = Me.ctlInheritedList.SelectedItems.Count
                objEnum = Me.ctlInheritedList.SelectedItems
            End If

            ReDim strSelectedRows(intSelectedRows)
            intNum = 0
            str = ""
            strselected = ""
            ' Both the OEID and Internal Ref. No. columns must be shown; otherwise nothing is sent
            ' and the result is False.
            lngOrderid = CShort(Me.ctlInheritedList.GetColumnIndex("OEID"))
            lngIntrlOrderid = CShort(Me.ctlInheritedList.GetColumnIndex("Internal Ref. No."))

            If lngOrderid <> -999 AndAlso lngIntrlOrderid <> -999 Then

                Dim inti As Integer

                ' Iterates by GetItemCount over all rows, so checked or selected state has no
                ' effect on which orders are cancelled.
                For inti = 0 To Me.ctlInheritedList.GetItemCount() - 1

                    Dim strBuilder As New StringBuilder

                    strBuilder.Append(mstrHeader04)
                    strBuilder.Append(mstrHeader58)
                    strBuilder.Append(mstrHeader921)
                    strBuilder.Append(mstrValue08)
                    strBuilder.Append(mstrValue925)

                    ' Re-read on each pass; it holds the selected row's internal reference only
                    ' when exactly one row is chosen, otherwise "".
                    Dim strThorid As String = SelectedRemarksNodes(False)

                    ' CBool parses the row's Internal Ref. No. cell text: a cell of "12" gives
                    ' True and writes "0", while "0" gives False and writes strThorid. Text that
                    ' is neither numeric nor True/False throws, and the outer Catch returns False.
                    strBuilder.Append(IIf(CBool(Me.ctlInheritedList.GetItemAt(inti, CInt(lngIntrlOrderid))), "0", strThorid) & mstrValue2629)
                    strBuilder.Append(mstrValue3045)
                    strBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
                    strBuilder.Append(mstrValue4760)
                    strBuilder.Append(Me.ctlInheritedList.GetItemAt(inti, CInt(lngOrderid)) & "|")
                    strBuilder.Append(mstrValue65)
                    strBuilder.Append("|||")
                    strBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)

                    If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        gobjInteractiveSocket.send(strBuilder.ToString, True)
                        Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        strBuilder.Length = 0
                    Else
                        ' Leaving mid-loop keeps the delete-button Tags as they were, since they
                        ' are cleared only after the last row.
                        Return False
                    End If

                Next

            Else
                Return False
            End If
            Me.btnDelete.Tag = ""
            Me.btnDeleteAll.Tag = ""

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns OEIDs joined by commas. With pblnAll False it reads the checked or selected rows;
    ''' with True it reads every row through GetItemAt. Non-empty paths clear both delete-button
    ''' Tags. It returns "" when the OEID column is missing or nothing is selected.
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String
        Dim lngThorId As Integer
        Dim lngIndexOld As Short = -999
        Dim intselectedrows As Integer
        Dim ilist As IList
        Dim objEnum As IEnumerator
        Dim enumItem As ListViewItem
        Dim intIndex As Integer
        Dim strIndex As String
        Dim strOrdIDs() As String
        Dim dat() As String

        If Me.ctlInheritedList.CheckBoxes Then
            intselectedrows = Me.ctlInheritedList.CheckedItems.Count
            ilist = Me.ctlInheritedList.CheckedItems
        Else
            intselectedrows = Me.ctlInheritedList.SelectedItems.Count
            ilist = Me.ctlInheritedList.SelectedItems
        End If
        ' ReDim with the row count makes one slot too many, and that last slot stays Nothing. This
        ' is why each join loop below stops at GetLength - 2.
        ReDim strOrdIDs(intselectedrows)
        lngThorId = 0
        strIndex = ""
        lngIndexOld = CShort(Me.ctlInheritedList.GetColumnIndex("OEID"))

        If lngIndexOld <> -999 Then

            If Not pblnAll Then
                If intselectedrows = 0 Then
                    Return ""
                End If

                For Each enumItem In ilist
                    strOrdIDs(lngThorId) = enumItem.SubItems(CInt(lngIndexOld)).Text.Trim()
                    lngThorId += 1
                Next

                strIndex = strOrdIDs(0)

                ' With rows "a", "b" and "c", the array has 4 slots, the loop runs for indexes 1
                ' and 2, and the result is "a,b,c".
                For lngThorId = 1 To strOrdIDs.GetLength(0) - 2
                    strIndex &= "," & strOrdIDs(lngThorId)
                Next
                Me.btnDelete.Tag = ""
                Me.btnDeleteAll.Tag = ""
                Return strIndex
            ElseIf pblnAll Then

                ' Sized the same way, with one spare slot beyond the row count. With an empty
                ' list, dat(0) is Nothing, the loop never runs, and the result is Nothing rather
                ' than "".
                ReDim dat(Me.ctlInheritedList.GetItemCount())

                Dim j As Integer
                For j = 0 To Me.ctlInheritedList.GetItemCount() - 1
                    ' lngThorId is still 0 here from its reset above, so rows fill the array from
                    ' index 0.
                    dat(lngThorId) = Me.ctlInheritedList.GetItemAt(j, CInt(lngIndexOld))
                    lngThorId += 1
                Next
                strIndex = dat(0)

                For lngThorId = 1 To dat.GetLength(0) - 2
                    strIndex &= "," & dat(lngThorId)
                Next
                Me.btnDelete.Tag = ""
                Me.btnDeleteAll.Tag = ""
                Return strIndex

            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Mirrors SelectedNodes but reads the Internal Ref. No. column, and in selection mode accepts
    ''' exactly one chosen row.
    ''' </summary>
    Private Function SelectedRemarksNodes(ByVal pblnAll As Boolean) As String
        Dim lngThorId As Integer
        Dim lngIndexOld As Short = -999
        Dim intselectedrows As Integer
        Dim ilist As IList
        Dim objEnum As IEnumerator
        Dim enumItem As ListViewItem
        Dim intIndex As Integer
        Dim strIndex As String
        Dim strOrdRefIDs() As String
        Dim dat() As String

        If Me.ctlInheritedList.CheckBoxes Then
            intselectedrows = Me.ctlInheritedList.CheckedItems.Count
            ilist = Me.ctlInheritedList.CheckedItems
        Else
            intselectedrows = Me.ctlInheritedList.SelectedItems.Count
            ilist = Me.ctlInheritedList.SelectedItems
        End If
        ReDim strOrdRefIDs(intselectedrows)
        lngThorId = 0
        strIndex = ""
        lngIndexOld = CShort(Me.ctlInheritedList.GetColumnIndex("Internal Ref. No."))

        If lngIndexOld <> -999 Then

            If Not pblnAll Then
                ' This is False only when the count is exactly 1, so zero rows or two or more rows
                ' both return "". A valid result therefore holds a single reference.
                If (intselectedrows <> 0 AndAlso intselectedrows <= 1) = False Then
                    Return ""
                End If

                For Each enumItem In ilist
                    strOrdRefIDs(lngThorId) = enumItem.SubItems(CInt(lngIndexOld)).Text.Trim()
                    lngThorId += 1
                Next

                strIndex = strOrdRefIDs(0)

                For lngThorId = 1 To strOrdRefIDs.GetLength(0) - 2
                    strIndex &= "," & strOrdRefIDs(lngThorId)
                Next
                Me.btnDelete.Tag = ""
                Me.btnDeleteAll.Tag = ""
                Return strIndex
            ElseIf pblnAll Then

                ReDim dat(Me.ctlInheritedList.GetItemCount())

                Dim j As Integer
                For j = 0 To Me.ctlInheritedList.GetItemCount() - 1
                    dat(lngThorId) = Me.ctlInheritedList.GetItemAt(j, CInt(lngIndexOld))
                    lngThorId += 1
                Next
                strIndex = dat(0)

                For lngThorId = 1 To dat.GetLength(0) - 2
                    strIndex &= "," & dat(lngThorId)
                Next
                Me.btnDelete.Tag = ""
                Me.btnDeleteAll.Tag = ""
                Return strIndex

            End If
        End If
        Return ""
    End Function


    ''' <summary>
    ''' After a column resize, a non-administrator gets FullOrderDownload set unless gblnIsAdminMenu
    ''' is True and gbAllInMemory is False. The conditional values are recomputed every time.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete()
        If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso Not (gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu AndAlso gbAllInMemory = False) Then
            FullOrderDownload = True
        End If
        ' SetConditionalValues runs on a thread-pool task that is not awaited, so it can finish
        ' after this handler returns, and its exceptions are not observed here.
        Task.Factory.StartNew(Sub() mobjPortfolio.SetConditionalValues())
    End Sub

    ''' <summary>
    ''' Any exception from ColumnSettingChanged is swallowed, so a failure there never reaches the
    ''' list's event.
    ''' </summary>
    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete()
        Try
            If mobjTradeScreen IsNot Nothing Then mobjTradeScreen.ColumnSettingChanged()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Approves the first checked or selected row when its Status is "6". It sends "ApproveNego"
    ''' with STATUS "1". A reply starting with "0" sets the Approved/Rejected cell to "Approved";
    ''' any other reply is shown to the user.
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()

        Dim intOrderID As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim intOrderStatus As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim intApprovedstatus As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")

        If intOrderID <> -999 AndAlso intOrderStatus <> -999 AndAlso intApprovedstatus <> -999 Then

            Dim lviItem As ListViewItem = Nothing

            ' Paired name and value arrays. Only slots 0 and 1 are filled: ORDID holds the order
            ' id and STATUS holds the requested action code.
            Dim strReqStatus() As String = New String(3) {}
            Dim strRes() As String = New String(3) {}
            Dim selectedOrderID As String = ""
            Dim selectedOrderStaus As String = ""
            Dim currentApprovedstaus As String = ""


            If Me.ctlInheritedList.CheckBoxes Then
                If Me.ctlInheritedList.CheckedItems.Count > 0 Then
                    lviItem = CType(Me.ctlInheritedList.CheckedItems(0), ListViewItem)
                End If
            Else
                If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                    lviItem = CType(Me.ctlInheritedList.SelectedItems(0), ListViewItem)
                End If
            End If

            If lviItem IsNot Nothing Then
                ' The row is found again by matching the item's Text in the OEID column, and the
                ' first match index then drives every read and the cell update.
                Dim intSelectedOrder() As Integer = Me.ctlInheritedList.FindTextMatchsInRange(lviItem.Text, 0, intOrderID, False)

                selectedOrderID = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intOrderID).Trim
                selectedOrderStaus = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intOrderStatus).Trim
                currentApprovedstaus = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intApprovedstatus).Trim

                strReqStatus(0) = "ORDID"
                strReqStatus(1) = "STATUS"
                strRes(0) = selectedOrderID

                If selectedOrderStaus = "6" Then
                    strRes(1) = "1"
                    Dim strMessage As String = GetDataFromServer("ApproveNego", strReqStatus, strRes, False, Nothing, False, "")

                    ' CStr(0) is "0", so a reply such as "0|..." counts as success.
                    If strMessage.StartsWith(CStr(0)) Then
                        Me.ctlInheritedList.SetModifiedValueToRecord("Approved", intSelectedOrder(0), intApprovedstatus, False, True)
                        Me.ctlInheritedList.RefreshRow(intSelectedOrder(0))
                    Else
                        MessageBox_Show(Me, strMessage, gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ApproveNegotiatingOrder, but the action code is "2" and the cell becomes
    ''' "Rejected" on success.
    ''' </summary>
    Public Sub RejectNegotiatingOrder()

        Dim intOrderID As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim intOrderStatus As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim intApprovedstatus As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")

        If intOrderID <> -999 AndAlso intOrderStatus <> -999 AndAlso intApprovedstatus <> -999 Then

            Dim lviItem As ListViewItem = Nothing

            Dim strReqStatus() As String = New String(3) {}
            Dim strRes() As String = New String(3) {}
            Dim selectedOrderID As String = ""
            Dim selectedOrderStaus As String = ""
            Dim currentApprovedstaus As String = ""


            If Me.ctlInheritedList.CheckBoxes Then
                If Me.ctlInheritedList.CheckedItems.Count > 0 Then
                    lviItem = CType(Me.ctlInheritedList.CheckedItems(0), ListViewItem)
                End If
            Else
                If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                    lviItem = CType(Me.ctlInheritedList.SelectedItems(0), ListViewItem)
                End If
            End If

            If lviItem IsNot Nothing Then
                Dim intSelectedOrder() As Integer = Me.ctlInheritedList.FindTextMatchsInRange(lviItem.Text, 0, intOrderID, False)

                selectedOrderID = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intOrderID).Trim
                selectedOrderStaus = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intOrderStatus).Trim
                currentApprovedstaus = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intApprovedstatus).Trim

                strReqStatus(0) = "ORDID"
                strReqStatus(1) = "STATUS"
                strRes(0) = selectedOrderID

                If selectedOrderStaus = "6" Then
                    ' Code "2" is the reject action in the shared "ApproveNego" request that all
                    ' three negotiating-order methods send.
                    strRes(1) = "2"
                    Dim strMessage As String = GetDataFromServer("ApproveNego", strReqStatus, strRes, False, Nothing, False, "")

                    If strMessage.StartsWith(CStr(0)) Then
                        Me.ctlInheritedList.SetModifiedValueToRecord("Rejected", intSelectedOrder(0), intApprovedstatus, False, True)
                        Me.ctlInheritedList.RefreshRow(intSelectedOrder(0))
                    Else
                        MessageBox_Show(Me, strMessage, gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Same flow again, with action code "3"; on success the cell becomes "Cancelled".
    ''' </summary>
    Public Sub CancelNegotiatingOrder()
        Dim intOrderID As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim intOrderStatus As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim intApprovedstatus As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")

        If intOrderID <> -999 AndAlso intOrderStatus <> -999 AndAlso intApprovedstatus <> -999 Then

            Dim lviItem As ListViewItem = Nothing

            Dim strReqStatus() As String = New String(3) {}
            Dim strRes() As String = New String(3) {}
            Dim selectedOrderID As String = ""
            Dim selectedOrderStaus As String = ""
            Dim currentApprovedstaus As String = ""


            If Me.ctlInheritedList.CheckBoxes Then
                If Me.ctlInheritedList.CheckedItems.Count > 0 Then
                    lviItem = CType(Me.ctlInheritedList.CheckedItems(0), ListViewItem)
                End If
            Else
                If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                    lviItem = CType(Me.ctlInheritedList.SelectedItems(0), ListViewItem)
                End If
            End If

            If lviItem IsNot Nothing Then
                Dim intSelectedOrder() As Integer = Me.ctlInheritedList.FindTextMatchsInRange(lviItem.Text, 0, intOrderID, False)

                selectedOrderID = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intOrderID).Trim
                selectedOrderStaus = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intOrderStatus).Trim
                currentApprovedstaus = Me.ctlInheritedList.GetItemAt(intSelectedOrder(0), intApprovedstatus).Trim

                strReqStatus(0) = "ORDID"
                strReqStatus(1) = "STATUS"
                strRes(0) = selectedOrderID

                ' As in the other two methods, only Status "6" counts as a negotiating order; any
                ' other status is refused before the server is asked.
                If selectedOrderStaus = "6" Then
                    strRes(1) = "3"
                    Dim strMessage As String = GetDataFromServer("ApproveNego", strReqStatus, strRes, False, Nothing, False, "")

                    If strMessage.StartsWith(CStr(0)) Then
                        Me.ctlInheritedList.SetModifiedValueToRecord("Cancelled", intSelectedOrder(0), intApprovedstatus, False, True)
                        Me.ctlInheritedList.RefreshRow(intSelectedOrder(0))
                    Else
                        MessageBox_Show(Me, strMessage, gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The Delete All button goes through CancelAllOrderNew rather than calling
    ''' sentCancelAllOrdOverTcp directly.
    ''' </summary>
    Private Sub CancelAllOrders(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        CancelAllOrderNew()
    End Sub

    ''' <summary>
    ''' The Edit button calls the EditOrder overload with False.
    ''' </summary>
    Private Sub EditOrder(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditorder.Click
        Me.EditOrder(False)
    End Sub


End Class
