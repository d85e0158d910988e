' Adds trade modification, clipboard copying of trade and order numbers, button state helpers and
' search parameter names to the partial trade list form. A Modify click first asks the server
' whether the user's flags allow modification. It then reads the checked or selected rows, blocks
' exchange and market pairs that cannot be changed here, and hands one trade id or a comma-joined
' id list to a single reused frmModifyTrade. The column index fields (mintTrIdIndx, mintExchIndex,
' mintMarketIndex, mintTraderNumberIndex, mintOrdNoColIndex) are shared with the rest of the form,
' and -999 or -1 marks a column that is not present.
Imports System.Collections.Generic
Imports CommonDialog.MyMessage
Imports Downloads
Imports Infrastructure.UpdationBeanUtility
Imports Utilities
Imports RecordSplitter
Imports Constants
Imports Search.ResultEventArgs
Imports Infrastructure.Interfaces
Imports SearchControl
Imports Infrastructure
Imports CommonDialog
Imports Constants.General
Imports Constants.SearchConstants

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Holds at most one modification window; each Modify click closes any open instance before
    ''' making a new one.
    ''' </summary>
    Private mobjModifyTrade As frmModifyTrade

#Region "Trade Modification"
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Auto refresh is switched off first, so it stays off even when the click exits early on a
        ' validation message.
        mblnisAutoRefresh = False
        Try
            ' CheckAuthorityOfUser runs inside the Try, so a server or flag parsing exception
            ' lands in the Catch below rather than escaping the handler.
            If CheckAuthorityOfUser() = True Then
                Dim intSelectedCount As Integer
                Dim objItemCollection As IList

                ' With checkboxes on, the checked rows count as the selection and highlighted rows
                ' are ignored; without them, the highlighted rows are used.
                If CType(ctlInheritedList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                    intSelectedCount = ctlInheritedList.CheckedItems.Count
                    objItemCollection = ctlInheritedList.CheckedItems
                Else
                    intSelectedCount = ctlInheritedList.SelectedItems.Count
                    objItemCollection = ctlInheritedList.SelectedItems
                End If
                If intSelectedCount = 0 Then
                    MessageBox_Show(Me, "Please select Trades to modify", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Without the trade id column there is nothing to edit; without both exchange and
                ' market columns no exchange rule can be applied.
                If mintTrIdIndx = -999 Then Exit Sub
                If mintExchIndex = -999 And mintMarketIndex = -999 Then Exit Sub

                ' Despite its name, this holds the exchange column text of the first row; a
                ' missing column gives "" and skips the exchange checks below.
                Dim lngTraderNo As String = If(mintExchIndex = -999, "", objItemCollection(0).SubItems(mintExchIndex).Text.Trim)
                Dim lngMarketNo As String = If(mintMarketIndex = -999, "", objItemCollection(0).SubItems(mintMarketIndex).Text.Trim)

                ' Only the first row's exchange and market are checked, so a mixed selection is
                ' judged by its first item.
                If lngTraderNo <> "" AndAlso lngMarketNo <> "" Then
                    If lngTraderNo = EX_ZALVITRO AndAlso (lngMarketNo = MKT_EGR OrElse lngMarketNo = MKT_EQUITY OrElse lngMarketNo = MKT_DERIVATIVE OrElse lngMarketNo = MKT_CURRENCY OrElse lngMarketNo = MKT_COMMODITIES) Then
                        MessageBox_Show(Me, "Trade modification in ZALVITRO needs to be done from RTRMS.", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf lngTraderNo = EX_ZALVITRO AndAlso lngMarketNo = MKT_REPO Then
                        MessageBox_Show(Me, "Trade modification in ZALVITRO REPO is not allowed.", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf lngTraderNo = EX_MCX Then
                        MessageBox_Show(Me, "Trade modification in MCX not allowed.", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf lngTraderNo = EX_NCDEX Then
                        MessageBox_Show(Me, "Trade modification in NCDEX not allowed.", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                ' A blank trade id cell on the first row ends in the "no order" message instead of
                ' opening the form.
                If objItemCollection(0).SubItems(mintTrIdIndx).Text.Trim <> "" Then
                    If Not mobjModifyTrade Is Nothing AndAlso Not mobjModifyTrade.IsDisposed Then
                        mobjModifyTrade.Close()
                    End If
                    mobjModifyTrade = Nothing
                    mobjModifyTrade = New frmModifyTrade(True)
                    mobjModifyTrade.Owner = Me

                    ' Column 0 is read as the trade id here, the same column
                    ' CopyTradeNumerInClipBoard copies.
                    Dim lngTradeIds As String = objItemCollection(0).SubItems(0).Text.Trim
                    Dim strResult As String = ""
                    If intSelectedCount > 1 Then
                        Dim strExchange As String = lngTraderNo
                        Dim strMarket As String = lngMarketNo
                        If strExchange = EX_ZALVITRO AndAlso strMarket = MKT_SLB Then
                            ' For ZALVITRO SLB, a trader number of "0" marks a previous-day trade. One
                            ' such row anywhere in the batch cancels the whole modification before
                            ' any ids are sent.
                            If objItemCollection(0).SubItems(mintTraderNumberIndex).Text.Trim = "0" Then
                                MyMessage.Show("Cannot Modify previous day Trade(s)", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                                Exit Sub
                            End If
                        End If
                        ' Starts at 1 because row 0 already seeded lngTradeIds; with ids 101, 102
                        ' and 103 the loop yields "101,102,103".
                        For i As Integer = 1 To objItemCollection.Count - 1
                            If strExchange = EX_ZALVITRO AndAlso strMarket = MKT_SLB Then
                                If objItemCollection(i).SubItems(mintTraderNumberIndex).Text.Trim = "0" Then
                                    MyMessage.Show("Cannot Modify previous day Trade(s)", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                                    Exit Sub
                                End If
                            End If
                            lngTradeIds = lngTradeIds & "," & objItemCollection(i).SubItems(0).Text.Trim
                        Next
                        ' The multi-row path never calls SetModifyTradeExchMkt, and strResult
                        ' stays "", so the form is always shown after this call.
                        mobjModifyTrade.EditMultipleTrades(lngTradeIds, intSelectedCount)
                    Else
                        Dim strExchange As String = lngTraderNo
                        Dim strMarket As String = lngMarketNo
                        If strExchange = EX_ZALVITRO AndAlso strMarket = MKT_SLB Then
                            If objItemCollection(0).SubItems(mintTraderNumberIndex).Text.Trim = "0" Then
                                MyMessage.Show("Cannot Modify previous day Trade(s)", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                                Exit Sub
                            End If
                        End If
                        ' The single-trade path passes exchange and market to the form before
                        ' EditTrade, whose returned text decides between showing the form and
                        ' showing a message.
                        mobjModifyTrade.SetModifyTradeExchMkt(strExchange, strMarket)
                        ' CLng throws on a non-numeric id. The outer Catch logs it and tells the
                        ' user.
                        strResult = mobjModifyTrade.EditTrade(CLng(lngTradeIds))
                    End If

                    ' An empty result from EditTrade means the trade loaded; any other text is
                    ' shown to the user and the form stays hidden.
                    If String.IsNullOrEmpty(strResult) Then
                        mobjModifyTrade.Show()
                    Else
                        MessageBox_Show(Me, strResult, gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "There is no order to modify", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "You are not authorized to Modify Trades", gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Modify Trade : " & ex.Message)
            MessageBox_Show(Me, "Trade modification could not be done : " & ex.Message, gstrMyTitle, Me.Text, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the server for the logged-in user's details and grants modification only when the
    ''' USFlags value has the mask bit set; every other path falls off the end and returns the
    ''' default False.
    ''' </summary>
    Private Function CheckAuthorityOfUser() As Boolean
        ' Only index 0 of each four-slot array is filled, giving one name/value pair keyed by the
        ' user id.
        Dim lstrNameArray(3) As String
        Dim lstrFlags As String
        Dim lstrMessageReceived As String
        Dim lstrValueArray(3) As String
        lstrNameArray(0) = UserBean.f_Id
        lstrValueArray(0) = gobjUtilityLoginDetails.UserId
        lstrMessageReceived = GetDataFromServer(UserConstants.SERVLET_GET_USER_DETAILS, lstrNameArray, lstrValueArray, False, Nothing, False, "")

        Dim lobjRecordHelper As New RecordHelper(lstrMessageReceived)

        ' Field (0,0) of the reply is the status; any other value is logged and treated as no
        ' permission.
        If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
            lstrFlags = lobjRecordHelper.getFieldByName(3, "USFlags")
            ' A blank or non-positive flags value denies access; non-numeric text throws in the
            ' conversion and is reported by the caller's Catch.
            If Not lstrFlags Is Nothing AndAlso lstrFlags.Trim.Length > 0 AndAlso CType(lstrFlags, Double) > 0 Then
                ' For example, flags of 536870913 AND the mask gives 536870912, which is non-zero,
                ' so access is granted; flags of 1 gives 0, so it is denied.
                If (CLng(lstrFlags) And 536870912L) <> 0 Then
                    Return True
                End If
            End If
        Else
            logger.WriteLog("There was some error while fetching user's detail at the time of Trade Modification")
        End If
    End Function

#End Region

#Region "Copy Tradenumber and OrderNumber in clipboard"
    ''' <summary>
    ''' Copies the first selected row's order number, which works only when the order number column
    ''' has been added to the view.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        If ctlInheritedList.SelectedItems.Count > 0 Then
            Dim lstrOrderNo As String
            If mintOrdNoColIndex > -1 Then
                lstrOrderNo = ctlInheritedList.SelectedItems(0).SubItems(mintOrdNoColIndex).Text()
                ' Blank cells are not copied, so the clipboard keeps its earlier contents.
                If Not lstrOrderNo Is Nothing AndAlso lstrOrderNo.Trim.Length > 0 Then
                    System.Windows.Forms.Clipboard.SetDataObject(lstrOrderNo)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", Windows.Forms.MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, " Please select a Trade Record. ", gstrMyTitle, " No record Selected.", Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Trade numbers sit in column 0, so unlike the order number no column lookup is needed.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()
        Dim lintTradeNoIndex As Integer = -1
        If ctlInheritedList.SelectedItems.Count > 0 Then
            lintTradeNoIndex = 0
            Dim lstrTradeNo As String = ctlInheritedList.SelectedItems(0).SubItems(lintTradeNoIndex).Text()
            If Not lstrTradeNo Is Nothing AndAlso lstrTradeNo.Trim.Length > 0 Then
                System.Windows.Forms.Clipboard.SetDataObject(lstrTradeNo)
            End If
        Else
            MessageBox_Show(Me, " Please select a Trade Record. ", gstrMyTitle, " No record Selected.", Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Toggles the Mark For Delivery and Find buttons together, marshalling to the UI thread when
    ''' called from another thread.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            Dim d As New del_EnabledDisableButton(AddressOf EnabledDisableButton)
            ' BeginInvoke queues the same method on the UI thread; the loop then polls every 5 ms
            ' so the caller returns only after the buttons have changed.
            Dim objResult As IAsyncResult = Me.BeginInvoke(d, pblnEnabled)
            While Not objResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objResult)
        Else
            btnMarkForDelivery.Enabled = pblnEnabled
            cmdFind.Enabled = pblnEnabled
        End If
    End Sub

    ''' <summary>
    ''' Passes the refresh on to the embedded search control.
    ''' </summary>
    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' Reports disabled when either button is off, so one stuck button is enough to return True.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If btnMarkForDelivery.Enabled = False Or cmdFind.Enabled = False Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Fills the parameter name array by fixed slot; the index, not the order of the assignments,
    ''' decides each name's position, for example PARAMTOKEN sits in slot 14 although it is assigned
    ''' third.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(0) = PARAMEXCHANGE
        mstrNameParameters(1) = PARAMSEGMENT
        mstrNameParameters(14) = PARAMTOKEN
        mstrNameParameters(2) = PARAMSYMBOL
        mstrNameParameters(4) = PARAMSERIES
        mstrNameParameters(3) = PARAMMARKET
        mstrNameParameters(5) = PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = PARAMOPTIONTYPE
        mstrNameParameters(7) = PARAMUSER
        mstrNameParameters(8) = PARAMACCOUNT
        mstrNameParameters(9) = PARAMINTRADAY
        mstrNameParameters(10) = PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = PARAMGROUP
        mstrNameParameters(12) = TradeBean.f_BookType
        mstrNameParameters(13) = PARAMAGGREGATE
        mstrNameParameters(15) = PARAMEXPIRYDATE
        mstrNameParameters(16) = PARAMORDERNUMBER
        mstrNameParameters(17) = TradeBean.f_Number
        mstrNameParameters(18) = PARAMTRADETIME
        ' These three slots use literal names rather than constants, so a rename elsewhere must be
        ' matched by hand.
        mstrNameParameters(19) = "ToTradeTime"
        mstrNameParameters(20) = PARAMSTRIKEPRICE
        mstrNameParameters(21) = "MAXID"
        mstrNameParameters(22) = "LoginWise"
    End Sub
End Class
