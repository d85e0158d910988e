' Lets the user act in bulk on orders picked in the inherited list view: it sends one price change
' for all checked orders, and approves, rejects or cancels a single negotiating order. Order IDs
' are read from the list by column header, joined into a comma list by SelectedNodes and sent to
' the server as parallel field/value arrays. The server's reply decides whether a grid cell is
' updated or a message is shown. Key handling switches between popup windows, toggles the search
' panel and passes other keys to the main MDI window. Button enabling is marshalled to the UI
' thread, and SetNameParameters fills fixed slots of the search parameter name arrays.
Imports Constants
Imports Constants.SearchConstants

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Declarations"

    ''' <summary>
    ''' Whether the search dock panel is shown; the F5 handling reads it right after
    ''' ShowHideSearchPnl to choose where focus goes, and closing the form sets it back to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnEditorder As GUI.cmpButton
    Friend WithEvents txtPrice As GUI.cmpTextbox

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Returns the OEIDs as a comma-separated string. With pblnAll False it takes the checked items
    ''' when checkboxes are on and the selected items otherwise; with pblnAll True it takes every
    ''' row in the list. It returns "" when the OEID column is not in the view or nothing is picked.
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String

        Dim lintCount As Integer
        Dim llvItem As ListViewItem
        Dim shtOEIDIndex As Short = -999
        Dim lintTotalCount As Integer
        Dim lLstOrders As IList
        Dim lstrOEIDs() As String
        Dim lstrOEIDList As String

        If ctlInheritedList.CheckBoxes = True Then
            lintTotalCount = ctlInheritedList.CheckedItems.Count
            lLstOrders = ctlInheritedList.CheckedItems
        Else
            lintTotalCount = ctlInheritedList.SelectedItems.Count
            lLstOrders = ctlInheritedList.SelectedItems
        End If
        ' The array has one slot more than the item count, so the last slot stays Nothing, and the
        ' join loop stops at GetLength - 2 to leave it out. Example: three checked rows with OEIDs
        ' 101, 102 and 103 give an array of length 4, the loop runs from 1 to 2, and the result is
        ' "101,102,103".
        ReDim lstrOEIDs(0 To lintTotalCount)
        lintCount = 0
        lstrOEIDList = ""
        ' -999 is the value the code treats as "column not present". The column is found by its
        ' header text, so the header must read exactly "OEID".
        shtOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")

        If Not shtOEIDIndex = -999 Then
            If pblnAll = False Then
                ' An empty pick gives "", which EditOrder takes as nothing to send.
                If lintTotalCount = 0 Then
                    Return ""
                End If
                For Each llvItem In lLstOrders
                    ' The ID is taken from the OEID sub-item, trimmed, and not from the item's own
                    ' text, so the position of the OEID column in the view does not matter.
                    lstrOEIDs(lintCount) = llvItem.SubItems(shtOEIDIndex).Text.Trim
                    lintCount = lintCount + 1
                Next
                lstrOEIDList = lstrOEIDs(0)
                For lintCount = 1 To lstrOEIDs.GetLength(0) - 2
                    lstrOEIDList = lstrOEIDList & "," & lstrOEIDs(lintCount)
                Next
                ' Both delete buttons have their Tag cleared on every call that returns a list.
                ' This is a side effect of calling the method.
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return lstrOEIDList

            ElseIf pblnAll = True Then

                Dim lstrRowData() As String
                ' This branch uses the same sizing, GetItemCount + 1 slots, filled by row index
                ' through GetItemAt. The result therefore covers all rows, whether or not they are
                ' checked or selected.
                ReDim lstrRowData(0 To ctlInheritedList.GetItemCount - 0)
                For lintItemsCount As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    lstrRowData(lintCount) = ctlInheritedList.GetItemAt(lintItemsCount, shtOEIDIndex)
                    lintCount = lintCount + 1
                Next
                lstrOEIDList = lstrRowData(0)
                For lintCount = 1 To lstrRowData.GetLength(0) - 2
                    lstrOEIDList = lstrOEIDList & "," & lstrRowData(lintCount)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return lstrOEIDList
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Works like SelectedNodes but reads the "Internal Ref. No." column. When pblnAll is False it
    ''' returns "" unless exactly one row is picked, so the result is a single reference. When
    ''' pblnAll is True it still joins every row.
    ''' </summary>
    Private Function SelectedRemarksNodes(ByVal pblnAll As Boolean) As String

        Dim lintCount As Integer
        Dim llvItem As ListViewItem
        Dim shtOEIDIndex As Short = -999
        Dim lintTotalCount As Integer
        Dim lLstOrders As IList
        Dim lstrOEIDs() As String
        Dim lstrOEIDList As String

        If ctlInheritedList.CheckBoxes = True Then
            lintTotalCount = ctlInheritedList.CheckedItems.Count
            lLstOrders = ctlInheritedList.CheckedItems
        Else
            lintTotalCount = ctlInheritedList.SelectedItems.Count
            lLstOrders = ctlInheritedList.SelectedItems
        End If
        ReDim lstrOEIDs(0 To lintTotalCount)
        lintCount = 0
        lstrOEIDList = ""
        shtOEIDIndex = ctlInheritedList.GetColumnIndex("Internal Ref. No.")

        If Not shtOEIDIndex = -999 Then
            If pblnAll = False Then
                ' More than one picked row is refused here, as well as none.
                If lintTotalCount = 0 Or lintTotalCount > 1 Then
                    Return ""
                End If
                For Each llvItem In lLstOrders
                    lstrOEIDs(lintCount) = llvItem.SubItems(shtOEIDIndex).Text.Trim
                    lintCount = lintCount + 1
                Next
                lstrOEIDList = lstrOEIDs(0)
                For lintCount = 1 To lstrOEIDs.GetLength(0) - 2
                    lstrOEIDList = lstrOEIDList & "," & lstrOEIDs(lintCount)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return lstrOEIDList

            ElseIf pblnAll = True Then

                Dim lstrRowData() As String
                ReDim lstrRowData(0 To ctlInheritedList.GetItemCount - 0)
                For lintItemsCount As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    lstrRowData(lintCount) = ctlInheritedList.GetItemAt(lintItemsCount, shtOEIDIndex)
                    lintCount = lintCount + 1
                Next
                lstrOEIDList = lstrRowData(0)
                For lintCount = 1 To lstrRowData.GetLength(0) - 2
                    lstrOEIDList = lstrOEIDList & "," & lstrRowData(lintCount)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return lstrOEIDList
            End If
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Passes the column-change notice to a thread-pool task so that the resize event returns at
    ''' once. The trade screen notice then runs on a background thread.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete()
        Task.Factory.StartNew(AddressOf ctlTradeInheritedListview_ColumnResizePositionComplete)
    End Sub

    ''' <summary>
    ''' Tells the trade screen, if one is attached, that the column settings changed. Any exception
    ''' is swallowed, so the background task never ends in a fault.
    ''' </summary>
    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete()

        Try
            If mobjTradeScreen IsNot Nothing Then
                mobjTradeScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "Public Function/Sub"
    ''' <summary>
    ''' Approves the first checked row, or the first selected row when checkboxes are off. The OEID,
    ''' Status and Approved/Rejected columns must all be in the view, and the row's Status must be
    ''' "6". It sends "ApproveNego" with ORDID and STATUS 1. A reply starting with "0" writes
    ''' "Approved" into the row's cell and redraws the row; any other reply is shown to the user as
    ''' it is.
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()

        Dim lintOEIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim lintStatusIndex As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim lintApproveRejectIndex As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If lintOEIDIndex <> -999 AndAlso lintStatusIndex <> -999 AndAlso lintApproveRejectIndex <> -999 Then

            Dim llvItem As ListViewItem = Nothing
            Dim lstrRequestflds(3) As String
            Dim lstrRequestvals(3) As String

            Dim lstrOEID As String = ""
            Dim lstrStatus As String = ""
            Dim lstrApproveReject As String = ""

            If ctlInheritedList.CheckBoxes = True Then 'checkbox is on
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    llvItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    llvItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If Not llvItem Is Nothing Then
                Dim rowLoc() As Integer
                ' Only the first match, rowLoc(0), is used to read the row's values and to update
                ' it afterwards.
                rowLoc = ctlInheritedList.FindTextMatchsInRange(llvItem.Text, 0, lintOEIDIndex, False) 'returns row number for the OEID

                lstrOEID = ctlInheritedList.GetItemAt(rowLoc(0), lintOEIDIndex).Trim
                lstrStatus = ctlInheritedList.GetItemAt(rowLoc(0), lintStatusIndex).Trim
                lstrApproveReject = ctlInheritedList.GetItemAt(rowLoc(0), lintApproveRejectIndex).Trim

                lstrRequestflds(0) = "ORDID"
                lstrRequestflds(1) = "STATUS"

                lstrRequestvals(0) = lstrOEID
                ' Only status "6" counts as negotiating. Any other status stops here with a
                ' message and makes no server call.
                If lstrStatus = "6" Then
                    ' In this request STATUS 1 means approve. RejectNegotiatingOrder sends 2 and
                    ' CancelNegotiatingOrder sends 3 to the same "ApproveNego" request.
                    lstrRequestvals(1) = "1"

                    Dim lstrResult As String = GetDataFromServer("ApproveNego", lstrRequestflds, lstrRequestvals, False, Nothing, False, "")

                    If lstrResult.StartsWith("0") = True Then 'success
                        ' The cell is changed locally only after the server reports success, so
                        ' the grid does not show a decision that the server refused.
                        ctlInheritedList.SetModifiedValueToRecord("Approved", rowLoc(0), lintApproveRejectIndex, False, True)
                        ctlInheritedList.RefreshRow(rowLoc(0))
                    Else
                        MessageBox_Show(Me, lstrResult, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as ApproveNegotiatingOrder: the same column checks, the same row
    ''' lookup and the same status "6" rule. It sends STATUS 2 and writes "Rejected" into the cell
    ''' on success.
    ''' </summary>
    Public Sub RejectNegotiatingOrder()

        Dim lintOEIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim lintStatusIndex As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim lintApproveRejectIndex As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If lintOEIDIndex <> -999 AndAlso lintStatusIndex <> -999 AndAlso lintApproveRejectIndex <> -999 Then

            Dim llvItem As ListViewItem = Nothing
            Dim lstrRequestflds(3) As String
            Dim lstrRequestvals(3) As String

            Dim lstrOEID As String = ""
            Dim lstrStatus As String = ""
            Dim lstrApproveReject As String = ""

            If ctlInheritedList.CheckBoxes = True Then 'checkbox is on
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    llvItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    llvItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If Not llvItem Is Nothing Then
                Dim rowLoc() As Integer
                rowLoc = ctlInheritedList.FindTextMatchsInRange(llvItem.Text, 0, lintOEIDIndex, False) 'returns row number for the OEID

                lstrOEID = ctlInheritedList.GetItemAt(rowLoc(0), lintOEIDIndex).Trim
                lstrStatus = ctlInheritedList.GetItemAt(rowLoc(0), lintStatusIndex).Trim
                lstrApproveReject = ctlInheritedList.GetItemAt(rowLoc(0), lintApproveRejectIndex).Trim

                lstrRequestflds(0) = "ORDID"
                lstrRequestflds(1) = "STATUS"

                lstrRequestvals(0) = lstrOEID
                If lstrStatus = "6" Then
                    ' 2 is the reject code for "ApproveNego".
                    lstrRequestvals(1) = "2"

                    Dim lstrResult As String = GetDataFromServer("ApproveNego", lstrRequestflds, lstrRequestvals, False, Nothing, False, "")

                    If lstrResult.StartsWith("0") = True Then 'success
                        ctlInheritedList.SetModifiedValueToRecord("Rejected", rowLoc(0), lintApproveRejectIndex, False, True)
                        ctlInheritedList.RefreshRow(rowLoc(0))
                    Else
                        MessageBox_Show(Me, lstrResult, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as ApproveNegotiatingOrder but sends STATUS 3 and writes "Cancelled"
    ''' into the Approved/Rejected cell when the reply starts with "0".
    ''' </summary>
    Public Sub CancelNegotiatingOrder()

        Dim lintOEIDIndex As Integer = ctlInheritedList.GetColumnIndex("OEID")
        Dim lintStatusIndex As Integer = ctlInheritedList.GetColumnIndex("Status")
        Dim lintApproveRejectIndex As Integer = ctlInheritedList.GetColumnIndex("Approved/Rejected")
        If lintOEIDIndex <> -999 AndAlso lintStatusIndex <> -999 AndAlso lintApproveRejectIndex <> -999 Then

            Dim llvItem As ListViewItem = Nothing
            Dim lstrRequestflds(3) As String
            Dim lstrRequestvals(3) As String

            Dim lstrOEID As String = ""
            Dim lstrStatus As String = ""
            Dim lstrApproveReject As String = ""

            If ctlInheritedList.CheckBoxes = True Then 'checkbox is on
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    llvItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    llvItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If Not llvItem Is Nothing Then
                Dim rowLoc() As Integer
                rowLoc = ctlInheritedList.FindTextMatchsInRange(llvItem.Text, 0, lintOEIDIndex, False) 'returns row number for the OEID

                lstrOEID = ctlInheritedList.GetItemAt(rowLoc(0), lintOEIDIndex).Trim
                lstrStatus = ctlInheritedList.GetItemAt(rowLoc(0), lintStatusIndex).Trim
                lstrApproveReject = ctlInheritedList.GetItemAt(rowLoc(0), lintApproveRejectIndex).Trim

                lstrRequestflds(0) = "ORDID"
                lstrRequestflds(1) = "STATUS"

                lstrRequestvals(0) = lstrOEID
                If lstrStatus = "6" Then
                    ' 3 is the cancel code for "ApproveNego".
                    lstrRequestvals(1) = "3"

                    Dim lstrResult As String = GetDataFromServer("ApproveNego", lstrRequestflds, lstrRequestvals, False, Nothing, False, "")

                    If lstrResult.StartsWith("0") = True Then 'success
                        ctlInheritedList.SetModifiedValueToRecord("Cancelled", rowLoc(0), lintApproveRejectIndex, False, True)
                        ctlInheritedList.RefreshRow(rowLoc(0))
                    Else
                        MessageBox_Show(Me, lstrResult, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The Delete All button goes straight to CancelAllOrderNew, without using the selection
    ''' helpers in this file.
    ''' </summary>
    Private Sub CancelAllOrders(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Me.CancelAllOrderNew()
    End Sub

    ''' <summary>
    ''' The button handler checks only that the price box is not empty. The text is sent as typed,
    ''' with no numeric check here.
    ''' </summary>
    Private Sub EditOrder(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditorder.Click
        If String.IsNullOrEmpty(txtPrice.Text) Then
            MessageBox_Show(Me, "Enter price for modification", Text, gstrMyTitle, MessageBoxIcon.Information)
        Else
            EditOrder(False)
        End If

    End Sub
    ''' <summary>
    ''' Sends a price change for all checked orders in one "EditBulkOFSOrders" request. BULKOLDIDS
    ''' carries the comma-separated OEIDs from SelectedNodes(False), and the OrderBean price field
    ''' carries the price box text. Checkbox mode is required; a plain selection is refused. Any
    ''' exception during the request is caught and shown with its message.
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)

        Dim lintTotalCount As Integer
        Dim lstrRequestflds(5) As String
        Dim lstrRequestvals(5) As String
        Dim lstrRecieved As String = Nothing
        Try
            Dim selNod As System.Windows.Forms.ListViewItem = Nothing
            Dim lstrResult() As String

            If ctlInheritedList.CheckBoxes = True Then
                lintTotalCount = ctlInheritedList.CheckedItems.Count
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    selNod = CType(ctlInheritedList.CheckedItems(0), System.Windows.Forms.ListViewItem)
                End If

            Else
                ' Selected rows alone are not enough, because edits work only on checked rows.
                MessageBox_Show(Me, "Please mark the checkbox to modify", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            If lintTotalCount = 0 Then
                MessageBox_Show(Me, "Please Select an Order/Auction to modify", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            Else

                If MessageBox_Show(Me, "Are you sure you want to Edit selected orders?", Me.Text, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    lstrRequestflds(0) = "BULKOLDIDS"
                    ' If the OEID column is not in the view, this is "", and the check below skips
                    ' the request without a message even after the user confirmed.
                    lstrRequestvals(0) = SelectedNodes(False)
                    lstrRequestflds(1) = OrderBean.f_Price
                    lstrRequestvals(1) = txtPrice.Text

                    If Not String.IsNullOrEmpty(lstrRequestvals(0)) Then

                        ' A global flag chooses between the interactive server and the default
                        ' server. Both receive the same field and value arrays.
                        If gblnSendOrderOverInteractiveIP Then
                            lstrRecieved = GetDataFromInteractiveServer("EditBulkOFSOrders", lstrRequestflds, lstrRequestvals, False, Nothing, False, "")
                        Else
                            lstrRecieved = GetDataFromServer("EditBulkOFSOrders", lstrRequestflds, lstrRequestvals, False, Nothing, False, "")
                        End If
                        ' The reply is split on "|". The first token is compared with
                        ' SUCCESS_FLAG, and on failure the second token is shown. A failed reply
                        ' with no "|" makes lstrResult(1) throw, and the catch below then shows
                        ' that error.
                        lstrResult = lstrRecieved.Split("|"c)
                        If lstrResult(0) <> Constants.General.SUCCESS_FLAG Then
                            MessageBox_Show(Me, lstrResult(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                        Else
                            MessageBox_Show(Me, "Orders sent for modification", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox_Show(Me, "Error while modify Bulk OFS Order : " & ex.Message.ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Escape closes the form only when it has no multi-form owner and books are not frozen. With
    ''' frozen books it only switches to another popup. Delete is swallowed. Ctrl+Tab switches
    ''' popups, and F5 toggles the search panel.
    ''' </summary>
    Private Sub frmListOrders_KeyDown(ByVal sender As Object, _
                                                   ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            'previously ESC key was used to close window, now it will be used to shift betn multiform or popup windows
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If Not gblnFreezeBooks Then
                    ' The form leaves the popup switch collection before the shift and close, so
                    ' the shift works on the remaining popups.
                    gfrmSwitchPopupWinColl.Remove(Me)
                    ShiftBetweenPopupWindowsOnEscape(True)
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If

            ' Both Escape and Delete are marked handled, so neither goes further, even when Escape
            ' did not close the form.
            e.Handled = True

        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            'shift between popup windows
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then 'to toggle search panel
            ' After the toggle, the flag decides whether focus goes to the search control's
            ' exchange field or back to this form.
            ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate = True Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf Not e.Shift AndAlso Not e.Control Then
            ' Keys pressed without Shift or Control are passed on to the MDI main form's key
            ' handler, so that form's key handling still applies while this form has focus.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' However the form closes, it is removed from the popup switch collection and the panel flag
    ''' is reset.
    ''' </summary>
    Private Sub frmListOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        gfrmSwitchPopupWinColl.Remove(Me)
        Me.mblnDockpnlstate = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Delegate Sub del_EnabledDisable(ByVal pblnEnabled As Boolean)

    ''' <summary>
    ''' May be called from any thread. Off the UI thread it posts itself again with BeginInvoke and
    ''' returns before the buttons change. On the UI thread it sets all four action buttons to the
    ''' same state.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)

        If Me.InvokeRequired Then
            Dim d As New del_EnabledDisable(AddressOf EnabledDisable)
            Me.BeginInvoke(d, New Object() {pblnEnabled})
        Else
            btnDelete.Enabled = pblnEnabled
            btnDeleteAll.Enabled = pblnEnabled
            cmdFind.Enabled = pblnEnabled
            btnEditorder.Enabled = pblnEnabled
        End If

    End Sub

    ''' <summary>
    ''' Resets the search control and selects the first status entry. cboStatus must hold at least
    ''' one item, or setting SelectedIndex to 0 throws.
    ''' </summary>
    Public Sub RefreshControls()

        ctlSearchControl.RefreshControls()
        cboStatus.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Returns True when any one of the four buttons is disabled, not only when all are.
    ''' EnabledDisable normally keeps them in step.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If btnDelete.Enabled = False Or _
            btnDeleteAll.Enabled = False Or _
            cmdFind.Enabled = False Or _
            btnEditorder.Enabled = False Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Fills the parameter name arrays by fixed index, so the slot number counts and not the order
    ''' of the statements. Token goes to slot 15 in the order array but to slot 14 in the trade
    ''' array. The trade array puts strike price at 18 and assigns nothing at 17.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = PARAMEXCHANGE
        mstrNameParameters(1) = PARAMSEGMENT
        mstrNameParameters(2) = PARAMSYMBOL
        mstrNameParameters(15) = PARAMTOKEN
        mstrNameParameters(3) = PARAMMARKET
        mstrNameParameters(4) = PARAMSERIES
        mstrNameParameters(5) = PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = PARAMOPTIONTYPE
        mstrNameParameters(7) = PARAMUSER
        mstrNameParameters(8) = PARAMACCOUNT
        mstrNameParameters(9) = PARAMINTRADAY
        mstrNameParameters(10) = PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = PARAMGROUP
        mstrNameParameters(12) = OrderBean.f_BookType
        mstrNameParameters(13) = PARAMAGGREGATE
        mstrNameParameters(14) = OrderBean.f_Status
        mstrNameParameters(16) = PARAMEXPIRYDATE
        mstrNameParameters(17) = PARAMORDERNUMBER
        ' The start and end time names are literal strings and not shared constants, so they must
        ' match the receiver's names exactly.
        mstrNameParameters(18) = "StartTime"
        mstrNameParameters(19) = "EndTime"
        mstrNameParameters(20) = PARAMSTRIKEPRICE

        ' The unsent-orders array holds just two names: the order ID and the action.
        mstrUnsentOrdersNameParameters(0) = "oeid"
        mstrUnsentOrdersNameParameters(1) = "whattodo"

        mstrTradeNameParameters(0) = PARAMEXCHANGE
        mstrTradeNameParameters(1) = PARAMSEGMENT
        mstrTradeNameParameters(14) = PARAMTOKEN
        mstrTradeNameParameters(2) = PARAMSYMBOL
        mstrTradeNameParameters(4) = PARAMSERIES
        mstrTradeNameParameters(3) = PARAMMARKET
        mstrTradeNameParameters(5) = PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = PARAMUSER
        mstrTradeNameParameters(8) = PARAMACCOUNT
        mstrTradeNameParameters(9) = PARAMINTRADAY
        mstrTradeNameParameters(10) = PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = PARAMGROUP
        mstrTradeNameParameters(12) = TradeBean.f_BookType
        mstrTradeNameParameters(13) = PARAMAGGREGATE
        mstrTradeNameParameters(15) = PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = PARAMORDERNUMBER
        mstrTradeNameParameters(18) = PARAMSTRIKEPRICE


    End Sub

#End Region

End Class
