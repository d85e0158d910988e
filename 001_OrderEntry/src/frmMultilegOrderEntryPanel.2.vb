' Adds contract legs to a multileg order form from a contract search window and keeps three pieces
' of shared state in step: TotalNoLeg, the form height and mobjTokenList of leg identifiers.
' ReceiveSelectedScript turns each selected script into a MultiLegOrderEntryControl in pnlBase,
' alternating buy and sell, fetching an opening rate and registering its identifier.
' pnlBase_ControlRemoved undoes those three changes when a leg leaves the panel, so adding and
' removing must stay symmetric. The remaining members fill the product, pro/client and leg type
' combos, wrap order validation with a message box, and build a market-by-price server request.
Imports Search
Imports Utilities
Imports Constants
Imports Constants.UserBean
Imports Connection
Imports Order
Imports System.Windows.Forms
Imports ExportData
Imports CommonDialog

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

#Region "Private Variables"
    ''' <summary>
    ''' Search window whose SelectionFinished event is routed to ReceiveSelectedScript; the handler
    ''' unhooks it and clears this field when it finishes.
    ''' </summary>
    Private mobjSearchedScriptSearchForm As frmSearchContracts
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Scripts are taken in order while TotalNoLeg is below MaxLeg, so any beyond the limit are
    ''' dropped without a message; duplicates already in mobjTokenList are also skipped silently.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
                Dim objScriptCollection As ScriptCollection
                objScriptCollection = e.Script
                If objScriptCollection.Count > 0 Then
                    For intCounter As Integer = 0 To objScriptCollection.Count - 1
                        If TotalNoLeg < MaxLeg Then
                            Dim objScrip As IScript = objScriptCollection.Item(intCounter)
                            ' The Then branch is empty on purpose: client types are refilled
                            ' unless both the form's market and the script's market are equity.
                            If objScrip.MarketId = MarketID AndAlso MarketID = MKT_EQUITY_VALUE Then
                            Else
                                FillClientTypes()
                            End If
                            ' Return leaves the whole handler, so scripts after an unsupported one
                            ' are not processed, though the Finally block still closes the search
                            ' window.
                            If objScrip.MarketId <> MKT_DERIVATIVE_VALUE AndAlso objScrip.MarketId <> MKT_EQUITY_VALUE AndAlso objScrip.MarketId <> MKT_CURRENCY_VALUE Then
                                CommonDialog.MyMessage.Show("Only Equity/Derivative And Currency Segment Allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                Return
                            End If
                            If objScrip.MarketId = MKT_DERIVATIVE_VALUE OrElse objScrip.MarketId = MKT_CURRENCY_VALUE Then
                                Dim objDerivative As ContractBase = objScrip
                                Dim intGroup As Integer = objDerivative.Group
                                ' Only the first derivative or currency leg sets CapacityGroup;
                                ' the integer group is converted to the string property.
                                If String.IsNullOrWhiteSpace(CapacityGroup) Then CapacityGroup = intGroup
                                ' MarketID of 0 means no leg has fixed the form's market yet, so
                                ' the first leg decides it.
                                If MarketID = 0 Then MarketID = objDerivative.MarketId

                                ' Identifier joins Id, ExchangeId and MarketId with carets, e.g.
                                ' 101, 1 and 2 give "101^1^2"; pnlBase_ControlRemoved uses the
                                ' same key to drop the entry.
                                Dim strUniqueIDentifier As String = objDerivative.Id.ToString & "^" & objDerivative.ExchangeId.ToString & "^" & objDerivative.MarketId.ToString
                                If objScrip.MarketId >= MKT_DERIVATIVE_VALUE AndAlso mobjTokenList.Contains(strUniqueIDentifier) = False Then
                                    ' A currency leg is rejected when the form already holds
                                    ' another market, while a derivative leg may join an equity
                                    ' form.
                                    If Not MarketID = objScrip.MarketId Then
                                        If objScrip.MarketId = MKT_CURRENCY_VALUE Then
                                            CommonDialog.MyMessage.Show("Only Equity/Derivative Cross Market Contracts are allowed !!!", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                            Exit Sub
                                        End If
                                    End If
                                    Me.SuspendLayout()
                                    Dim objContract As New MultiLegOrderEntryControl
                                    objContract.ScriptDetail = objScrip
                                    objContract.Market = gobjUtilityEMS.GetMarketString(objDerivative.MarketId)
                                    objContract.ScripCode = objDerivative.Token
                                    objContract.ScripId = objScrip.Name
                                    objContract.Token = objDerivative.Id
                                    objContract.UniqueIdentifier = strUniqueIDentifier
                                    objContract.Dock = DockStyle.Bottom
                                    objContract.ExpiryDate = objDerivative.DisplayExpiryDate
                                    objContract.Qty = objDerivative.BoardLotQuantity
                                    objContract.Rate = 0
                                    pnlBase.Controls.Add(objContract)
                                    ' Each leg adds one 30-pixel row; pnlBase_ControlRemoved
                                    ' subtracts the same amount.
                                    Me.Height += 30
                                    TotalNoLeg += 1
                                    ' Parity follows the count after incrementing: the 1st leg is
                                    ' BUY, the 2nd SELL, the 3rd BUY. After a removal the next leg
                                    ' takes its side from the reduced count, not from its
                                    ' position.
                                    If TotalNoLeg Mod 2 = 0 Then
                                        objContract.BuySell = SELL
                                    Else
                                        objContract.BuySell = BUY
                                    End If
                                    ' Rate starts at 0 and is only fetched here because the
                                    ' request needs the leg's side.
                                    objContract.Rate = GetRatebyCallingServlet(objDerivative.MarketId, 1, objScrip.Id, objContract.BuySell)
                                    SendOpenMsgForNewRecord(objContract.UniqueIdentifier)
                                    mobjTokenList.Add(objContract.UniqueIdentifier)
                                    Me.ResumeLayout()
                                End If
                            ElseIf objScrip.MarketId = MKT_EQUITY_VALUE Then
                                Dim objEquityBase As SecurityBase = objScrip
                                If MarketID = 0 Then MarketID = objEquityBase.MarketId
                                Dim strUniqueIDentifier As String = objEquityBase.Id.ToString & "^" & objEquityBase.ExchangeId.ToString & "^" & objEquityBase.MarketId.ToString
                                If mobjTokenList.Contains(strUniqueIDentifier) = False Then
                                    ' An equity leg may join a form whose market is derivative or
                                    ' equity; any other established market rejects it.
                                    If Not MarketID = objEquityBase.MarketId Then
                                        If MarketID = MKT_DERIVATIVE_VALUE OrElse MarketID = MKT_EQUITY_VALUE Then
                                        Else
                                            CommonDialog.MyMessage.Show("Cross Market Contracts are not allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                            Exit Sub
                                        End If
                                    End If
                                    Me.SuspendLayout()
                                    Dim objContract As New MultiLegOrderEntryControl
                                    objContract.ScriptDetail = objScrip
                                    objContract.Market = gobjUtilityEMS.GetMarketString(objEquityBase.MarketId)
                                    objContract.ScripCode = objEquityBase.Token
                                    objContract.ScripId = objEquityBase.Name
                                    objContract.Token = objEquityBase.Id
                                    objContract.UniqueIdentifier = strUniqueIDentifier
                                    objContract.Dock = DockStyle.Bottom
                                    objContract.ExpiryDate = ""
                                    objContract.Qty = objEquityBase.BoardLotQuantity
                                    objContract.Rate = 0
                                    pnlBase.Controls.Add(objContract)
                                    Me.Height += 30
                                    TotalNoLeg += 1
                                    If TotalNoLeg Mod 2 = 0 Then
                                        objContract.BuySell = SELL
                                    Else
                                        objContract.BuySell = BUY
                                    End If
                                    ' Same order as the derivative branch: side first, then the
                                    ' rate, then the open message, then registration in
                                    ' mobjTokenList.
                                    objContract.Rate = GetRatebyCallingServlet(objEquityBase.MarketId, 1, objScrip.Id, objContract.BuySell)
                                    SendOpenMsgForNewRecord(objContract.UniqueIdentifier)
                                    mobjTokenList.Add(objContract.UniqueIdentifier)
                                    Me.ResumeLayout()
                                End If
                            End If
                        End If
                    Next
                    ' Controls.Add appends, so the last child is the most recently added one; it
                    ' only gets focus when the panel has more than one child.
                    If pnlBase.Controls.Count > 1 Then
                        pnlBase.Controls(pnlBase.Controls.Count - 1).Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception ends processing of the remaining scripts and is shown as an error.
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            ' sender is typed as Object, so Close is a late-bound call on the search form.
            If sender IsNot Nothing Then sender.Close()
            RemoveHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript
            mobjSearchedScriptSearchForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Arrays hold seven slots (indexes 0 to 6). Slot 4 is filled only for HTTP connections, and
    ''' slots 5 and 6 stay Nothing. Any exception returns an empty string, so callers cannot tell a
    ''' failure from an empty reply.
    ''' </summary>
    Private Shared Function GetDataByCallingServlet(ByVal pstrSegment As String, ByVal pstrExchange As String, ByVal pstrToken As String, ByVal pstrOldMBPToken As String) As String
        Dim strKey(6) As String
        Dim strValue(6) As String

        strKey(0) = "marketbypricesegment"
        strValue(0) = pstrSegment

        strKey(1) = "marketbypricesource"
        strValue(1) = pstrExchange

        strKey(2) = "marketbypricetoken"
        strValue(2) = pstrToken

        strKey(3) = "CloseMBP"
        strValue(3) = pstrOldMBPToken
        If gblnConnectOnHTTP = True Then
            strKey(4) = "MODE"
            strValue(4) = "PROXY"
        End If

        Try
            Return GetDataFromServer("GetMarketByPrice", strKey, strValue, False, Nothing, False, "")
        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Every removed child whose type is not cmpPanel is cast to MultiLegOrderEntryControl and
    ''' reverses what ReceiveSelectedScript did for it: one leg fewer, 30 pixels shorter, and its
    ''' identifier freed so it can be added again.
    ''' </summary>
    Private Sub pnlBase_ControlRemoved(ByVal sender As Object, ByVal e As ControlEventArgs) Handles pnlBase.ControlRemoved
        If e.Control.GetType.Name.ToUpper <> "CMPPANEL" Then
            TotalNoLeg -= 1
            Me.Height -= 30
            mobjTokenList.Remove(CType(e.Control, MultiLegOrderEntryControl).UniqueIdentifier)
        End If
    End Sub

    ''' <summary>
    ''' The overload fills the message and its level; level 0 is shown as a warning and any other
    ''' level as information. The boolean result is returned whether or not a message was shown.
    ''' </summary>
    Public Function ValidateOrderContract() As Boolean
        Dim strMessage As String = ""
        Dim intMessageLevel As Integer = 0
        Dim blnRetVal As Boolean = ValidateOrderContract(strMessage, intMessageLevel, False, False, True)
        If strMessage IsNot Nothing AndAlso strMessage.Length > 0 Then
            If intMessageLevel = 0 Then
                MessageBox_Show(Me, strMessage, gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Else
                MessageBox_Show(Me, strMessage, gstrMyTitle, "", MessageBoxIcon.Information)
            End If
        End If
        Return blnRetVal
    End Function

    Private Sub FillProductTypeCombo()

        cboProductType.Items.Clear()
        ' Ordinary users without sub-users, and employees, get Intraday only when gblnSpeculative
        ' is set; administrators and users with sub-users always get it.
        If gobjUtilityLoginDetails.UserType <> USER_TYPE_ADMINISTRATOR AndAlso gobjUtilityLoginDetails.UserType <> USER_TYPE_EMPLOYEE AndAlso gobjUtilityLoginDetails.HasSubUsers = False Then
            If gblnSpeculative = True Then cboProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
        Else
            If gobjUtilityLoginDetails.UserType = USER_TYPE_EMPLOYEE Then
                If gblnSpeculative = True Then cboProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
            Else
                cboProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
            End If
        End If
        ' CNC is always added last, so the default index 0 is Intraday when it was offered and CNC
        ' otherwise.
        cboProductType.Items.Add(PRODUCT_TYPE_CNC)
        cboProductType.SelectedIndex = 0
    End Sub

    Private Sub FillProCliCombo()

        cboProClient.Items.Clear()
        cboProClient.Items.Add(PRO)
        cboProClient.Items.Add(CLIENT)
        ' Index 1 makes CLIENT the default.
        cboProClient.SelectedIndex = 1

    End Sub

    Private Sub FillLegTypeCombo()
        cboLegType.Items.Add("")
        cboLegType.Items.Add("SPREAD")
        cboLegType.Items.Add("2L")
        cboLegType.Items.Add("3L")
        cboLegType.Items.Add("4L")
        ' Index 1 selects "SPREAD"; the blank entry at index 0 is not the default.
        cboLegType.SelectedIndex = 1
    End Sub

#End Region

End Class
