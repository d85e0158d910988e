' Cancels orders shown in the form's order list, either the checked or selected rows or every row
' in the list. Rows whose exchange and market qualify are cancelled one by one over the
' interactive TCP socket. The OEIDs of all other rows, and of rows whose send failed, are gathered
' into a comma-separated list for the delete-order servlet. The blnGetFromTCP flag records whether
' anything went over TCP, and it decides which servlet request is built and whether the reply is
' parsed. When the status combo shows unsent orders, ManageUnSentOrders is called instead, and the
' delete buttons' Tag values mark which kind of cancel is in progress.
Imports GUI
Imports System.String
Imports Constants
Imports Trading
Imports Utilities
Imports Utilities.DateTimeUtilities
Imports System.Math
Imports Utilities.Numeric
Imports System.Text
Imports Utilities.Types
Imports Utilities.Strings
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports CommonFormFields
Imports Infrastructure
Imports Constants.General
Imports Constants.Orders

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Pieces of the TCP cancellation message. Each send function appends them in the same fixed
    ''' order around the remarks, user ID, OEID and login key, so the fields and that order together
    ''' make up the message layout.
    ''' </summary>
    Private mstrHeader04 As String
    Private mstrHeader58 As String
    Private mstrHeader921 As String
    Private mstrValue08 As String
    Private mstrValue925 As String
    Private mstrValue2629 As String
    Private mstrValue3045 As String
    Private mstrValue4760 As String
    Private mstrValue65 As String

#Region " Cancel Order "
    ''' <summary>
    ''' Cancels the checked rows when the list shows checkboxes, otherwise the selected rows. With
    ''' pblnIsCalledFromOutSide set and nothing chosen, the first row is selected and used once the
    ''' user confirms. Qualifying rows go over TCP one at a time, and the remaining OEIDs go to the
    ''' delete servlet in one request.
    ''' </summary>
    Public Sub CancelOrderNew(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim strArrCancelOrder(5) As String
        Dim strArrValueCancelOrder(5) As String
        Dim strResponse As String = Nothing
        Dim objLstItem As ListViewItem = Nothing
        Dim intCheckedOrd As Integer
        Dim objIList As IList
        Dim blnGetFromTCP As Boolean = False

        ' objLstItem is only the first chosen row and serves to detect the blank placeholder row;
        ' objIList carries every chosen row into the TCP loop.
        If ctlInheritedList.CheckBoxes Then
            intCheckedOrd = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                objLstItem = ctlInheritedList.CheckedItems.Item(0)
            End If
            objIList = ctlInheritedList.CheckedItems
        Else
            intCheckedOrd = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                objLstItem = ctlInheritedList.SelectedItems.Item(0)
            End If
            objIList = ctlInheritedList.SelectedItems
        End If

        If pblnIsCalledFromOutSide Then
            If intCheckedOrd = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
                objLstItem = ctlInheritedList.Items.Item(0)
                intCheckedOrd = 1
                ' This prompt comes in addition to the one further down, which also appears unless
                ' gblnDisableConfirmationPopUp is set.
                If MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If
        End If

        If intCheckedOrd = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
        ElseIf (objLstItem.SubItems(0).Text.Trim = "") Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
        Else
            If Not gblnDisableConfirmationPopUp Then
                If (MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes) Then
                    Exit Sub
                End If
            End If

            ' The Tag marks a single cancel in progress; sentCancelAllOrdOverTcp clears it after a
            ' full pass.
            Me.btnDelete.Tag = "CANCEL".ToUpper()

            EnabledDisable(False)
            Me.Cursor = Cursors.WaitCursor
            ' Unsent orders are cancelled through ManageUnSentOrders in the Else branch rather
            ' than the delete-order servlet.
            If Not (cboStatus.Text.Trim.ToUpper = "Unsent Orders".Trim.ToUpper) Then
                Dim strOrderID As String = ""
                ' TCP is tried only when it is enabled and the socket reports a connection.
                ' Otherwise strOrderID stays empty and blnGetFromTCP stays False, so the servlet
                ' request below takes its IDs from SelectedNodes.
                If gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer Then
                    Dim shrOEIDIndex As Short = -999, shrInterRefNoIndex As Short = -999
                    Dim shrExchangeIndex As Short = -999, shrMarketIndex As Short = -999

                    shrOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
                    shrInterRefNoIndex = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                    shrExchangeIndex = ctlInheritedList.GetColumnIndex("Exch")
                    shrMarketIndex = ctlInheritedList.GetColumnIndex("Market")
                    ' -999 means a column was not found; if any of the four is missing, no row
                    ' goes over TCP.
                    If shrOEIDIndex <> -999 AndAlso shrInterRefNoIndex <> -999 AndAlso shrExchangeIndex <> -999 AndAlso shrMarketIndex <> -999 Then
                        For Each dlstItem As ListViewItem In objIList
                            ' A row whose exchange and market are not routed over TCP goes to the
                            ' servlet list, and so does a row whose send fails. blnGetFromTCP
                            ' becomes True as soon as one send succeeds.
                            If CheckExchangeMarketOnTCP(dlstItem.SubItems(shrExchangeIndex).Text.Trim, dlstItem.SubItems(shrMarketIndex).Text.Trim) Then
                                If Not sentCancelOrdOverTcp(dlstItem.SubItems(shrInterRefNoIndex).Text.Trim, dlstItem.SubItems(shrOEIDIndex).Text.Trim) Then
                                    strOrderID = strOrderID & dlstItem.SubItems(shrOEIDIndex).Text.Trim & ","
                                Else
                                    blnGetFromTCP = True
                                End If
                            Else
                                strOrderID = strOrderID & dlstItem.SubItems(shrOEIDIndex).Text.Trim & ","
                            End If
                        Next
                    Else
                        blnGetFromTCP = False
                    End If
                End If

                ' The servlet call is skipped only when something went over TCP and nothing is
                ' left over. Example: three rows, two sent over TCP and one non-qualifying row
                ' with OEID 77, leave strOrderID as "77,". The trailing comma is trimmed to "77",
                ' which is sent alone.
                If Not ((blnGetFromTCP AndAlso IsNullOrEmpty(strOrderID))) Then
                    If Not IsNullOrEmpty(strOrderID) AndAlso strOrderID.LastIndexOf(",") <> 0 Then
                        strOrderID = strOrderID.Remove(strOrderID.Length - 1, 1)
                    End If
                    strArrCancelOrder(0) = OE_ID
                    ' With no TCP send, every chosen order comes from SelectedNodes; otherwise
                    ' only the leftovers are sent. IIf evaluates both arguments, so SelectedNodes
                    ' runs in either case.
                    strArrValueCancelOrder(0) = IIf(Not blnGetFromTCP, SelectedNodes(False), strOrderID)
                    strArrCancelOrder(1) = OE_TRANSCODE
                    strArrValueCancelOrder(1) = ORDER_CANCELLATION_TRANSCODE
                    strArrCancelOrder(2) = "OEDestination"
                    strArrValueCancelOrder(2) = "1"
                    If gblnSendOrderOverInteractiveIP Then
                        strResponse = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strArrCancelOrder, strArrValueCancelOrder, False, Nothing, False, "")
                    Else
                        strResponse = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strArrCancelOrder, strArrValueCancelOrder, False, Nothing, False, "")
                    End If
                End If
            Else
                mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
                mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                strResponse = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
            End If
            ' The reply is parsed only when nothing went over TCP; after any TCP send, the servlet
            ' reply for leftover IDs is not checked here.
            If Not blnGetFromTCP Then
                Dim objRecordHelperX As New RecordHelper(strResponse)
                ' A first field of "0" means success; any other value is read as an error code,
                ' and the Else shows the message from field 1.
                If objRecordHelperX.getField(0, 0) = "0" Then
                    If gblnShowOrderSent Then
                        ' A Buy side sends flag "1" with the broadcast, any other side "2", and a
                        ' missing value sends an empty flag.
                        Dim objBookType As Object = GetValue("Buy/Sell")
                        If Not objBookType Is Nothing Then
                            If CStr(objBookType).Trim.ToUpper = "BUY" Then
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                            Else
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                            End If
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")
                        End If
                    End If

                    Try
                        Dim intIndex As Integer = cboStatus.SelectedIndex
                        Dim Result() As String

                        ' -1 means nothing is picked in the combo, so row 1 of mStrStatus is used.
                        If intIndex = -1 Then
                            intIndex = 1
                        End If

                        ' A bare "0~" reply is rewritten to "0|" so the split on "|" yields the
                        ' same leading field as a pipe-delimited reply.
                        If Not strResponse Is Nothing AndAlso strResponse.Trim.Length > 0 AndAlso strResponse.Trim = "0~" Then
                            strResponse = "0|"
                        End If
                        Result = strResponse.Split("|"c)
                        'if the execution not sucessful
                        If Not Result(0) = Constants.General.SUCCESS_FLAG Then
                            MessageBox_Show(Me, Result(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        Else
                            'if the execution successful
                            If mStrStatus(intIndex, 0) = 5 Then
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled." & " Time " & Date.Now.ToString, "")
                                ListOrder(True, True, "", "", "", "", "", "", Nothing)
                            End If
                        End If
                    Catch ex As Exception
                        ' Errors while parsing or refreshing are only logged; the controls are
                        ' re-enabled below either way.
                        Logger.WriteLog(" Exception" & ex.Message)
                    End Try
                    Me.Cursor = Cursors.Default
                Else ' if it is not "0" then it is the error code and error message, so display the error message
                    MessageBox_Show(Me, objRecordHelperX.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Sends one order's cancellation over the socket. pstrRemarks receives the row's internal
    ''' reference number ("0" when blank) and goes before mstrValue2629; pstrNode is the OEID and
    ''' goes before mstrValue65. Returns True once send is called. An empty OEID, a lost connection
    ''' or any exception returns False, which makes the caller add the OEID to the servlet list.
    ''' </summary>
    Private Function sentCancelOrdOverTcp(ByVal pstrRemarks As String, ByVal pstrNode As String) As Boolean
        Try
            If IsNullOrEmpty(pstrNode) Then
                Return False
            End If
            Dim objstrBuilder As New System.Text.StringBuilder
            objstrBuilder.Append(mstrHeader04)
            objstrBuilder.Append(mstrHeader58)
            objstrBuilder.Append(mstrHeader921)
            objstrBuilder.Append(mstrValue08)
            objstrBuilder.Append(mstrValue925)
            objstrBuilder.Append(IIf(IsNullOrEmpty(pstrRemarks), "0", pstrRemarks) & mstrValue2629)
            objstrBuilder.Append(mstrValue3045)
            objstrBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
            objstrBuilder.Append(mstrValue4760)
            objstrBuilder.Append(pstrNode & "|")
            objstrBuilder.Append(mstrValue65)
            objstrBuilder.Append("|||")
            ' The login key closes the message after the three empty pipe-separated fields.
            objstrBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)
            If gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(objstrBuilder.ToString, True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                objstrBuilder.Length = 0
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only ZALVITRO with one of the listed markets goes over TCP. Comparisons are exact and
    ''' case-sensitive, so callers trim the cell text first. An empty exchange or market returns
    ''' False.
    ''' </summary>
    Private Function CheckExchangeMarketOnTCP(ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean
        If Not (IsNullOrEmpty(pstrExchange) OrElse IsNullOrEmpty(pstrMarket)) Then
            If (pstrExchange = EX_ZALVITRO) AndAlso ((pstrMarket = MKT_EQUITY) OrElse (pstrMarket = "Derv") OrElse (pstrMarket = "Commodities") _
                OrElse (pstrMarket = MKT_DERIVATIVE) OrElse (pstrMarket = MKT_CURRENCY)) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Cancels every row in the list, not just the chosen ones. With TCP it walks all rows as
    ''' CancelOrderNew does. Without TCP it sends the OEIDs to the delete servlet in chunks of about
    ''' 100, named OEID0, OEID1 and so on. Exceptions are swallowed, and the controls and cursor are
    ''' restored afterwards.
    ''' </summary>
    Public Sub CancelAllOrderNew()
        Dim strResponse As String
        Try
            ' An empty list or a blank first cell means only the placeholder row is shown.
            If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items.Item(0).SubItems(0).Text = "" Then
                MessageBox_Show(Me, "There are no Orders to Cancel", Me.Text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If ctlInheritedList.GetItemCount > 0 Then
                Dim shrOEIDIndex As Short = -999
                Dim shrInterRefNoIndex As Short = -999
                Dim shrExchangeIndex As Short = -999, shrMarketIndex As Short = -999

                Me.Cursor = Cursors.WaitCursor
                Dim blnGetFromTCP As Boolean = False
                If Not gblnDisableConfirmationPopUp Then
                    If MessageBox_Show(Me, "Are you Sure you want to Cancel All Orders?", gstrMyTitle, Me.Text, _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

                Me.btnDeleteAll.Tag = "CANCELALL".ToUpper()

                shrInterRefNoIndex = -999 : shrExchangeIndex = -999 : shrMarketIndex = -999

                shrOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
                shrInterRefNoIndex = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
                shrExchangeIndex = ctlInheritedList.GetColumnIndex("Exch")
                shrMarketIndex = ctlInheritedList.GetColumnIndex("Market")
                ' Only the OEID column is required here; the other three matter just for the TCP
                ' pass.
                If shrOEIDIndex <> -999 Then
                    ' intItemCount is the last row index, not the count. Example: 250 rows give
                    ' 249, and 249/100 + 1 = 3.49, which CShort rounds to 3 groups.
                    Dim intItemCount As Integer = ctlInheritedList.GetItemCount - 1
                    Dim srnNoOfGroups As Short = 0
                    If intItemCount > 100 Then
                        srnNoOfGroups = CShort((intItemCount / 100) + 1)
                    Else
                        srnNoOfGroups = 1
                    End If
                    ' Each array's upper bound is srnNoOfGroups + 4, leaving room for the chunks
                    ' plus the transcode and destination entries placed after the last chunk. With
                    ' 3 groups, indexes 0 to 7 exist, and the 250-row example uses 0 to 4.
                    Dim arrstrTransCode(srnNoOfGroups + 4) As String
                    Dim arrstrOEIDs(srnNoOfGroups + 4) As String
                    Dim srnCounter As Short = 0
                    Dim strPartOrderID As New StringBuilder()

                    If Not (cboStatus.Text.Trim.ToUpper = "Unsent Orders".Trim.ToUpper) Then
                        Dim strOrderID As String = ""

                        If (gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer) Then
                            If shrOEIDIndex <> -999 AndAlso shrInterRefNoIndex <> -999 AndAlso shrExchangeIndex <> -999 AndAlso shrMarketIndex <> -999 Then
                                ' Same routing as in CancelOrderNew, but over all rows through
                                ' GetItemAt; failed and non-qualifying rows collect in strOrderID.
                                For intCount As Integer = 0 To intItemCount
                                    If CheckExchangeMarketOnTCP(ctlInheritedList.GetItemAt(intCount, shrExchangeIndex).Trim, ctlInheritedList.GetItemAt(intCount, shrMarketIndex).Trim) Then
                                        If Not sentCancelOrdOverTcp(ctlInheritedList.GetItemAt(intCount, shrInterRefNoIndex).Trim, ctlInheritedList.GetItemAt(intCount, shrOEIDIndex).Trim) Then
                                            strOrderID = strOrderID & ctlInheritedList.GetItemAt(intCount, shrOEIDIndex).Trim & ","
                                        Else
                                            blnGetFromTCP = True
                                        End If
                                    Else
                                        strOrderID = strOrderID & ctlInheritedList.GetItemAt(intCount, shrOEIDIndex).Trim & ","
                                    End If
                                Next
                            Else
                                blnGetFromTCP = False
                            End If
                        End If
                        'If this fails then get through servlet
                        If Not blnGetFromTCP AndAlso IsNullOrEmpty(strOrderID) Then
                            For intCount As Integer = 0 To intItemCount
                                If Not (ctlInheritedList.GetItemAt(intCount, shrOEIDIndex).Trim.Length <= 0) Then
                                    strPartOrderID.Append(ctlInheritedList.GetItemAt(intCount, shrOEIDIndex)).Append(",")
                                    ' A chunk is cut after indexes 100, 200 and so on, so the
                                    ' first chunk holds 101 IDs and later ones hold 100. For 250
                                    ' rows, OEID0 gets rows 0 to 100, OEID1 gets rows 101 to 200,
                                    ' and the remaining 49 go to OEID2 after the loop. Each chunk
                                    ' keeps its trailing comma.
                                    If intCount <> 0 Then
                                        If intCount Mod 100 = 0 Then
                                            arrstrOEIDs(srnCounter) = "OEID" & CStr(srnCounter)
                                            arrstrTransCode(srnCounter) = strPartOrderID.ToString()
                                            strPartOrderID.Length = 0
                                            srnCounter = srnCounter + 1
                                        End If
                                    End If
                                Else
                                    Logger.WriteLog("Error in CancelALL. OEID Missing ")
                                End If
                            Next
                            If strPartOrderID.Length > 0 Then
                                arrstrOEIDs(srnCounter) = "OEID" & CStr(srnCounter)
                                arrstrTransCode(srnCounter) = strPartOrderID.ToString
                            End If
                            ' The transcode and destination pairs follow the last chunk; in the
                            ' 250-row example they land at indexes 3 and 4.
                            arrstrOEIDs(srnCounter + 1) = OE_TRANSCODE
                            arrstrTransCode(srnCounter + 1) = ORDER_CANCELLATION_TRANSCODE
                            arrstrOEIDs(srnCounter + 2) = "OEDestination"
                            arrstrTransCode(srnCounter + 2) = "1"
                            EnabledDisable(False)
                            Dim intIndex As Integer = cboStatus.SelectedIndex
                            If intIndex = -1 Then
                                intIndex = 1
                            End If
                            ' Status 5 selects GetDataByCallingServlet with the "CANCELALL" tag;
                            ' any other status uses GetDataFromServer, whose reply is not kept.
                            If mStrStatus(intIndex, 0) = 5 Then
                                GetDataByCallingServlet(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrOEIDs, arrstrTransCode, False, "CANCELALL", "")
                            Else
                                GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrOEIDs, arrstrTransCode, False, Nothing, False, "")
                            End If
                            ' Setting the flag while strOrderID is empty makes the leftover block
                            ' below skip, so the chunked request is not followed by a second,
                            ' empty one.
                            blnGetFromTCP = True
                        End If

                        ' Reached with leftover IDs from the TCP pass, meaning non-ZALVITRO rows or
                        ' failed sends. They go out as one comma-separated OE_ID request.
                        If Not (blnGetFromTCP AndAlso IsNullOrEmpty(strOrderID)) Then
                            ' Drops the trailing comma, e.g. "12,34," becomes "12,34".
                            If Not IsNullOrEmpty(strOrderID) AndAlso strOrderID.LastIndexOf(",") <> 0 Then
                                strOrderID = strOrderID.Remove(strOrderID.Length - 1, 1)
                            End If
                            ' ReDim without Preserve discards the chunk arrays and leaves six
                            ' empty slots for the three name/value pairs.
                            ReDim arrstrOEIDs(5)
                            ReDim arrstrTransCode(5)
                            arrstrOEIDs(0) = OE_ID
                            arrstrTransCode(0) = strOrderID
                            arrstrOEIDs(1) = OE_TRANSCODE
                            arrstrTransCode(1) = ORDER_CANCELLATION_TRANSCODE
                            arrstrOEIDs(2) = "OEDestination"
                            arrstrTransCode(2) = "1"

                            If gblnSendOrderOverInteractiveIP Then
                                strResponse = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrOEIDs, arrstrTransCode, False, Nothing, False, "")
                            Else
                                strResponse = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, arrstrOEIDs, arrstrTransCode, False, Nothing, False, "")
                            End If
                        End If
                    Else
                        ' SelectedNodes is called with True here, while the single cancel passes
                        ' False. The unsent cancel is issued through both GetDataFromServer and
                        ' GetDataByCallingServlet, the latter tagged "CANCELUNSEND".
                        mstrUnsentOrdersValueParameters(0) = SelectedNodes(True)
                        mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                        strResponse = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
                        GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, "CANCELUNSEND", "", "")
                    End If

                    ' Shown on every branch that reaches this point, whether the requests went
                    ' over TCP, to the servlet or to ManageUnSentOrders; no reply is checked
                    ' first.
                    If gblnShowOrderSent Then
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Orders Sent To Exchange For Cancellation." & " Time " & Date.Now.ToString, "")
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        ' Runs after the Try and after a swallowed exception alike, so the form is re-enabled even
        ' on paths that never disabled it.
        EnabledDisable(True)
        Me.Cursor = Cursors.Default
    End Sub
    'This Function send Order Cancellation Message Over TCP
    Private Function sentCancelOrdOverTcp() As Boolean
        ' Sends a single message for the whole selection. SelectedRemarksNodes(False) fills the
        ' remarks field ("0" when empty) and SelectedNodes(False) fills the OEID field, in the
        ' same layout as the per-order overload. Returns False when the socket is off or on any
        ' exception.
        Try
            Dim objstrBuilder As New System.Text.StringBuilder
            objstrBuilder.Append(mstrHeader04)
            objstrBuilder.Append(mstrHeader58)
            objstrBuilder.Append(mstrHeader921)
            objstrBuilder.Append(mstrValue08)
            objstrBuilder.Append(mstrValue925)
            Dim strRemark As String = SelectedRemarksNodes(False)
            objstrBuilder.Append(IIf(IsNullOrEmpty(strRemark), "0", strRemark) & mstrValue2629)
            objstrBuilder.Append(mstrValue3045)
            objstrBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
            objstrBuilder.Append(mstrValue4760)
            objstrBuilder.Append(SelectedNodes(False) & "|")
            objstrBuilder.Append(mstrValue65)
            objstrBuilder.Append("|||")
            objstrBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)
            If gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(objstrBuilder.ToString, True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                objstrBuilder.Length = 0
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    'This Function send Order Cancellation Message Over TCP
    Private Function sentCancelAllOrdOverTcp() As Boolean
        ' Sends one socket message per list row, with the loop running over every row index from 0
        ' to GetItemCount - 1. Returns False as soon as the socket is not connected, leaving
        ' earlier rows sent and the button Tags still set. Returns True after every row is sent,
        ' with both Tags cleared.
        Try
            Dim shrOEIDIndex As Short = -999
            Dim shrInterRefNoIndex As Short = -999
            Dim intItemCount As Integer
            Dim objIList As IList
            If ctlInheritedList.CheckBoxes Then
                intItemCount = ctlInheritedList.CheckedItems.Count
                objIList = ctlInheritedList.CheckedItems
            Else
                intItemCount = ctlInheritedList.SelectedItems.Count
                objIList = ctlInheritedList.SelectedItems
            End If

            Dim arrstrOEIDs(intItemCount) As String
            Dim str As String = ""
            Dim srnCounter As Integer = 0
            Dim strOrderID As String = ""
            Dim strRequestId As String = ""
            shrOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
            shrInterRefNoIndex = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
            ' Both the OEID and internal reference columns must be found; otherwise nothing is
            ' sent and False is returned.
            If shrOEIDIndex <> -999 AndAlso shrInterRefNoIndex <> -999 Then
                For srnCounter = 0 To ctlInheritedList.GetItemCount - 1
                    Dim objstrBuilder As New System.Text.StringBuilder
                    objstrBuilder.Append(mstrHeader04)
                    objstrBuilder.Append(mstrHeader58)
                    objstrBuilder.Append(mstrHeader921)
                    objstrBuilder.Append(mstrValue08)
                    objstrBuilder.Append(mstrValue925)
                    Dim strRemark As String = SelectedRemarksNodes(False)
                    ' CBool converts the internal reference cell text. A value that converts to
                    ' True puts "0" in the remarks field; otherwise SelectedRemarksNodes supplies
                    ' it. Text that CBool cannot convert raises an exception that lands in the
                    ' Catch and returns False.
                    objstrBuilder.Append(IIf(CBool(ctlInheritedList.GetItemAt(srnCounter, shrInterRefNoIndex)), "0", strRemark) & mstrValue2629)
                    objstrBuilder.Append(mstrValue3045)
                    objstrBuilder.Append(gobjUtilityLoginDetails.UserId & "|")
                    objstrBuilder.Append(mstrValue4760)
                    objstrBuilder.Append(ctlInheritedList.GetItemAt(srnCounter, shrOEIDIndex) & "|")
                    objstrBuilder.Append(mstrValue65)
                    objstrBuilder.Append("|||")
                    objstrBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)
                    If gblnOrdOverTCP AndAlso Not (gobjInteractiveSocket Is Nothing) AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        gobjInteractiveSocket.send(objstrBuilder.ToString, True)
                        Logger.WriteLog("Del Order Sent Frm EXE : " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        objstrBuilder.Length = 0
                    Else
                        Return False
                    End If
                Next
            Else
                Return False
            End If

            ' Clearing both Tags ends the cancel state set by CancelOrderNew and
            ' CancelAllOrderNew; only a pass that sent every row gets here.
            Me.btnDelete.Tag = ""
            Me.btnDeleteAll.Tag = ""
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Class
