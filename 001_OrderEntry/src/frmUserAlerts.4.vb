' Saves a user price alert from this form: it checks the security, contract or index choice along
' with the date, interval, count and volume, then writes the alert to SQLite. The alert row and
' its price-type detail rows go in one transaction. Each price-type check box is linked to sibling
' controls whose names match after a three-character prefix, so checking or unchecking it enables
' or clears that group. btnSave_Click runs validation first, then calls AddNewAlert or EditAlert
' depending on mlngId, notifies gobjUserAlertController, raises AlertSaved and closes. AddNewAlert
' builds its statements through GetAlertInsertQuery and GetInsertQueryForSelectedTypes, which keep
' query fragments in mstrFirstPart and mstrLastPart between calls.
Imports System.Text
Imports System.Web.HttpUtility
Imports Infrastructure
Imports Infrastructure.Delegates
Imports CommonDialog
Imports Constants
Imports Constants.General
Imports Infrastructure.Interface
Imports Utilities

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Pairs the changed check box with controls in the active alert panel by name after the first
    ''' three characters, ignoring case. For example, chkLTP matches cboLTP and txtLTPValue, because
    ''' "LTPVALUE" starts with "LTP". The check box also matches itself, but no branch handles check
    ''' boxes, so it is left alone. Unchecking clears the combo selection and text before disabling.
    ''' </summary>
    Private Sub chkPriceType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Compares full type names as upper-case strings, so only a sender whose type name equals
        ' TYPE_CHECK_BOX is processed.
        If sender.GetType().ToString().ToUpper() = TYPE_CHECK_BOX.ToUpper Then
            Dim lblChecked As Boolean = CType(sender, CheckBox).Checked
            Dim objControl As Control = Nothing

            ' Only the panel of the currently selected alert kind is searched, so controls in the
            ' other panel keep their state.
            If rbnUASecurity.Checked = True Then
                objControl = pnlSecurityAlert
            ElseIf rbnUAIndex.Checked = True Then
                objControl = pnlIndexAlert
            End If

            For Each ctlConrol As Control In objControl.Controls
                ' Both names must have at least three characters, or Substring throws.
                If ctlConrol.Name.ToUpper.Substring(3).StartsWith(CType(sender, Control).Name.Substring(3).ToUpper) Then
                    If ctlConrol.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                        If lblChecked = False Then
                            CType(ctlConrol, ComboBox).SelectedIndex = -1
                        End If
                        ctlConrol.Enabled = lblChecked
                    ElseIf ctlConrol.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                        If lblChecked = False Then
                            ctlConrol.Text = ""
                        End If
                        ctlConrol.Enabled = lblChecked
                    ElseIf ctlConrol.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                        ctlConrol.Enabled = lblChecked
                    End If
                End If
            Next ctlConrol
        End If
    End Sub

    ''' <summary>
    ''' Clears and disables every combo box, text box and panel placed directly in the container,
    ''' while check boxes keep their state. A disabled panel also disables its children in WinForms.
    ''' The GroupBox overload below does the same.
    ''' </summary>
    Private Shared Sub DisablePriceTypeOptions(ByVal pobjControl As Panel)
        For Each ctlConrol As Control In pobjControl.Controls
            If ctlConrol.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                CType(ctlConrol, ComboBox).SelectedIndex = -1
                ctlConrol.Enabled = False
            ElseIf ctlConrol.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                ctlConrol.Text = ""
                ctlConrol.Enabled = False
            ElseIf ctlConrol.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                ctlConrol.Enabled = False
            End If
        Next ctlConrol
    End Sub
    Private Shared Sub DisablePriceTypeOptions(ByVal pobjControl As GroupBox)
        For Each ctlConrol As Control In pobjControl.Controls
            If ctlConrol.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                CType(ctlConrol, ComboBox).SelectedIndex = -1
                ctlConrol.Enabled = False
            ElseIf ctlConrol.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                ctlConrol.Text = ""
                ctlConrol.Enabled = False
            ElseIf ctlConrol.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                ctlConrol.Enabled = False
            End If
        Next ctlConrol
    End Sub

    ''' <summary>
    ''' Attaches the shared check box handler to each check box placed directly in the container.
    ''' Each call adds another subscription, so calling this twice for a container makes the handler
    ''' run twice per change.
    ''' </summary>
    Private Sub SetEventHandler(ByVal pAlertPanel As Panel)
        For Each ctlConrol As Control In pAlertPanel.Controls
            If ctlConrol.GetType.ToString.ToUpper = TYPE_CHECK_BOX.ToUpper Then
                AddHandler CType(ctlConrol, CheckBox).CheckedChanged, AddressOf chkPriceType_CheckedChanged
            End If
        Next ctlConrol
    End Sub

    Private Sub SetEventHandler(ByVal pAlertPanel As GroupBox)
        For Each ctlConrol As Control In pAlertPanel.Controls
            If ctlConrol.GetType.ToString.ToUpper = TYPE_CHECK_BOX.ToUpper Then
                AddHandler CType(ctlConrol, CheckBox).CheckedChanged, AddressOf chkPriceType_CheckedChanged
            End If
        Next ctlConrol
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same name-prefix matching as chkPriceType_CheckedChanged, but takes the target
    ''' state from pblnEnabled and the name from pobjControl, so callers can set a group without
    ''' raising a check box event.
    ''' </summary>
    Private Sub DisableNonEditableRecords(ByVal pobjControl As Control, ByVal pblnEnabled As Boolean)
        Dim objControl As Control = Nothing

        If rbnUASecurity.Checked = True Then
            objControl = pnlSecurityAlert
        ElseIf rbnUAIndex.Checked = True Then
            objControl = pnlIndexAlert
        End If

        For Each ctlControl As Control In objControl.Controls
            If ctlControl.Name.ToUpper.Substring(3).StartsWith(pobjControl.Name.Substring(3).ToUpper) Then
                If ctlControl.GetType.ToString.ToUpper = TYPE_COMBO_BOX.ToUpper Then
                    If pblnEnabled = False Then
                        CType(ctlControl, ComboBox).SelectedIndex = -1
                    End If
                    ctlControl.Enabled = pblnEnabled
                ElseIf ctlControl.GetType.ToString.ToUpper = TYPE_TEXT_BOX.ToUpper Then
                    If pblnEnabled = False Then
                        ctlControl.Text = ""
                    End If
                    ctlControl.Enabled = pblnEnabled
                ElseIf ctlControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                    ctlControl.Enabled = pblnEnabled
                End If
            End If
        Next ctlControl
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure with a message. Nothing is
    ''' written unless every check passes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If rbnUASecurity.Checked = True Then
            If cboUAEXID.Text = "" Then
                MyMessage.Show("Please Select an Exchange", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            If cboUASegmentId.Text = "" Then
                MyMessage.Show("Please Select A Market", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' Equity and EGR markets are resolved by symbol and series. Every other market takes
            ' its token from the contract selector.
            If gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper) = MKT_EQUITY_VALUE OrElse gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper) = MKT_EGR_VALUE Then
                ' Rejects the entry only when symbol and series are both blank. If just one is
                ' filled, the script lookup below is still tried.
                If txtUASymbol.Text.Trim = "" AndAlso txtUASeries.Text.Trim = "" Then
                    MyMessage.Show("Please select a valid Security", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If
                Dim objSecurityBase As SecurityBase = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.ToUpper), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper), txtUASymbol.Text, txtUASeries.Text)
                ' The tokens are reset before the lookup, so a failed lookup leaves the main token
                ' empty and both exchange tokens at -1.
                txtUAToken.Text = ""
                txtUANSEToken.Text = "-1"
                txtUABSEToken.Text = "-1"
                If Not objSecurityBase Is Nothing Then
                    txtUAToken.Text = objSecurityBase.Id
                    ' For arbitrage, the security's own id fills the token slot of its exchange.
                    ' The matching security on the other exchange is found by ISIN and fills the
                    ' other slot, which stays -1 when no match exists.
                    If chkArbitrage.Checked = True Then
                        If gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.ToUpper) = EX_ZALVITRO_VALUE Then
                            txtUABSEToken.Text = objSecurityBase.Id
                            Dim objSecurityNSEBase As SecurityBase = gobjUtilityScript.GetSecurityWithISIN_No(EX_NSE_VALUE, objSecurityBase.ISIN, "")
                            If Not objSecurityNSEBase Is Nothing Then
                                txtUANSEToken.Text = objSecurityNSEBase.Id
                            End If
                        ElseIf gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.ToUpper) = EX_NSE_VALUE Then
                            txtUANSEToken.Text = objSecurityBase.Id
                            Dim objSecurityZALVITROBase As SecurityBase = gobjUtilityScript.GetSecurityWithISIN_No(EX_ZALVITRO_VALUE, objSecurityBase.ISIN, "")
                            If Not objSecurityZALVITROBase Is Nothing Then
                                txtUABSEToken.Text = objSecurityZALVITROBase.Id
                            End If
                        End If
                    End If
                End If
            Else
                ' Filling any one contract field triggers full validation. IsValidContract returns
                ' an empty string when the contract is valid and a message otherwise.
                If ctlContractSelector.InstrumentName <> "" OrElse ctlContractSelector.Symbol <> "" OrElse ctlContractSelector.ExpiryDate <> "" OrElse ctlContractSelector.DisplayStrikePrice <> "" OrElse ctlContractSelector.OptionType <> "" Then
                    Dim strContract As String = ctlContractSelector.IsValidContract()
                    If strContract <> "" Then
                        MyMessage.Show(strContract, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                        Exit Sub
                    End If
                Else
                    MyMessage.Show("Please Select a contract", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If
                ' Non-equity contracts have no cross-exchange pairing, so both exchange tokens are
                ' always -1.
                txtUAToken.Text = ctlContractSelector.CurrentToken
                txtUANSEToken.Text = "-1"
                txtUABSEToken.Text = "-1"
            End If
        Else
            ' Index alerts do not use the exchange and segment choices, so both are forced to
            ' their first entries before the index check.
            cboUAEXID.SelectedIndex = 0
            cboUASegmentId.SelectedIndex = 0
            If cboUAIndexName.SelectedIndex = -1 Then
                MyMessage.Show("Please select an Index", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        End If

        ' Converting Date.Now through ToLongDateString drops the time of day. As a result, a
        ' valid-upto date of today passes even late in the day.
        If CDate(dtpUAValidUpto.Text) < CDate(Date.Now.ToLongDateString) Then
            MyMessage.Show("Please select a Valid Date Greater than or Equal to the Current Date.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(cboUAInterval.Text) Then
            MyMessage.Show("Please select an Interval.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(txtUACount.Text) Then
            MyMessage.Show("Please enter the number of Count for which the Alert is to be hit.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        Dim lngCount As Long
        ' Rejects non-numeric or out-of-range counts. GetAlertInsertQuery later reads the same
        ' text with Long.Parse and relies on this check.
        If Not Long.TryParse(txtUACount.Text.Trim, lngCount) Then
            MyMessage.Show("Please enter the number of Count for which the Alert is to be hit.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            txtUACount.Focus()
            Exit Sub
        End If

        If txtTradeVolume.Text.Trim <> "" Then
            ' ValidateVolume returns the literal "Success" when the value passes, and an error
            ' message otherwise.
            Dim strMsg As String = UtilityValidateChar.ValidateVolume(txtTradeVolume.Text, 9999999999, 0, 0, True)
            If strMsg <> "Success" Then
                MyMessage.Show(strMsg, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                txtTradeVolume.Focus()
                Exit Sub
            End If
        End If

        ' Both circuit fields are set to -1 before ValidatePriceTypeDetails runs, so that
        ' validation always sees -1 in them.
        txtUpperCircuit.Text = -1
        txtLowerCircuit.Text = -1
        Dim strValidateMessage As String = ""
        If rbnUASecurity.Checked = True Then
            strValidateMessage = ValidatePriceTypeDetails(pnlSecurityAlert)
        ElseIf rbnUAIndex.Checked = True Then
            strValidateMessage = ValidatePriceTypeDetails(pnlIndexAlert)
        End If
        If strValidateMessage.Trim <> "" Then
            MyMessage.Show(strValidateMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
            ' mlngId equal to ADD_MODE means a new alert, and AddNewAlert fills lngUAID through
            ' ByRef. Any other value is taken as the id of the alert being edited.
            If mlngId = ADD_MODE Then
                Dim lngUAID As Long
                AddNewAlert(lngUAID)
                gobjUserAlertController.AlertAdded(lngUAID)
            Else
                EditAlert()
                gobjUserAlertController.AlertEdited(mlngId)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
        RaiseEvent AlertSaved()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Holds a lock on the shared connection for the whole insert, so writes from this process are
    ''' serialized. The header row and up to fourteen detail rows commit together, and any failure
    ''' rolls back all of them and rethrows to btnSave_Click.
    ''' </summary>
    Private Sub AddNewAlert(ByRef plngUAID As Long)
        SyncLock gobjUserAlertConnection
            Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand = gobjUserAlertConnection.CreateCommand()
            Dim objTransaction As System.Data.Common.DbTransaction = Nothing
            Try
                objSQLiteCommand.CommandType = CommandType.Text
                ' The statement and the max-plus-one id are built while the lock is held but
                ' before the transaction begins.
                objSQLiteCommand.CommandText = GetAlertInsertQuery(plngUAID)
                objTransaction = gobjUserAlertConnection.BeginTransaction()
                objSQLiteCommand.Transaction = objTransaction
                objSQLiteCommand.ExecuteNonQuery()
                ' Tries price types 1 through 14. An empty statement means that type was not
                ' selected, and it is skipped.
                For i As Integer = 1 To 14
                    Dim strCommandText As String = GetInsertQueryForSelectedTypes(plngUAID, i)
                    If Not String.IsNullOrWhiteSpace(strCommandText) Then
                        Try
                            objSQLiteCommand.CommandText = strCommandText
                            objSQLiteCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            ' Logs the failing SQL, then rethrows so the outer handler rolls back
                            ' the transaction.
                            Logger.WriteLog("Query " & strCommandText)
                            Logger.WriteLog("Error while inserting UserDetail." & ex.Message)
                            Throw
                        End Try
                    End If
                Next
                objTransaction.Commit()
            Catch ex As Exception
                Logger.WriteLog("Error in AddNewAlert." & ex.Message)
                If Not objTransaction Is Nothing Then objTransaction.Rollback()
                Throw
            Finally
                ' The command is disposed on both success and failure.
                If Not objSQLiteCommand Is Nothing Then
                    objSQLiteCommand.Dispose()
                    objSQLiteCommand = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Picks one of three column lists and appends values in the same order: symbol and series for
    ''' equity or EGR securities, contract fields for other markets, and index name for index
    ''' alerts. Text values are quoted with single quotes doubled. The new id goes back to the
    ''' caller through the ByRef pintUAID.
    ''' </summary>
    Private Function GetAlertInsertQuery(ByRef pintUAID As Long) As String
        Dim sbQuery As StringBuilder = New StringBuilder
        Dim strExchangeID As String = gobjUtilityEMS.GetExchangeId(cboUAEXID.Text)
        Dim strMarketID As String = gobjUtilityEMS.GetMarketId(cboUASegmentId.Text)
        ' The new id is one more than the current maximum; if GetAlertsMaxId returns 41, the alert
        ' gets 42.
        pintUAID = GetAlertsMaxId() + CLng(1)
        Try
            If rbnUAIndex.Checked = False Then
                If strMarketID = MKT_EQUITY_VALUE Or strMarketID = MKT_EGR_VALUE Then
                    sbQuery.Append("INSERT INTO UserAlerts(UAID,UAUSID,UAEXID,UASegmentId,UAToken,UANSEToken,UABSEToken,UASymbol,UASeries,UACount,UAValidUpto,UAActive,UAInterval,UAREMARKS,UACreatedBy,UACreatedAt,UAROWSTATE) VALUES( ")
                Else
                    sbQuery.Append("INSERT INTO UserAlerts(UAID,UAUSID,UAEXID,UASegmentId,UAToken,UANSEToken,UABSEToken,UASymbol,UAInstrumentName,UAExpiryDate,UAStrikePrice,UAOptionType,UACount,UAValidUpto,UAActive,UAInterval,UAREMARKS,UACreatedBy,UACreatedAt,UAROWSTATE) VALUES( ")
                End If
            Else
                sbQuery.Append("INSERT INTO UserAlerts(UAID,UAUSID,UAEXID,UASegmentId,UAToken,UAIndexName,UACount,UAValidUpto,UAActive,UAInterval,UAREMARKS,UACreatedBy,UACreatedAt,UAROWSTATE) VALUES( ")
            End If
            sbQuery.Append(pintUAID)
            sbQuery.Append(",")
            sbQuery.Append(gobjUtilityLoginDetails.UserId)
            sbQuery.Append(",")
            sbQuery.Append(strExchangeID)
            sbQuery.Append(",")
            sbQuery.Append(strMarketID)
            sbQuery.Append(",")
            ' Token values are appended unquoted, so the text boxes must hold numbers such as the
            ' -1 defaults set in btnSave_Click.
            If rbnUAIndex.Checked = False Then
                sbQuery.Append(txtUAToken.Text)
                sbQuery.Append(",")
                sbQuery.Append(txtUANSEToken.Text)
                sbQuery.Append(",")
                sbQuery.Append(txtUABSEToken.Text)
                sbQuery.Append(",'")
                If strMarketID = MKT_EQUITY_VALUE Or strMarketID = MKT_EGR_VALUE Then
                    sbQuery.Append(Replace(txtUASymbol.Text, "'", "''"))
                    sbQuery.Append("','")
                    sbQuery.Append(Replace(txtUASeries.Text, "'", "''"))
                    sbQuery.Append("',")
                Else
                    sbQuery.Append(Replace(ctlContractSelector.Symbol, "'", "''"))
                    sbQuery.Append("','")
                    sbQuery.Append(Replace(ctlContractSelector.InstrumentName, "'", "''"))
                    sbQuery.Append("',")
                    ' The expiry is converted by the script utility for this exchange and market,
                    ' then appended unquoted.
                    sbQuery.Append(gobjUtilityScript.GetLongExpiryDateForScript(CInt(strExchangeID), ctlContractSelector.ExpiryDate, strMarketID))
                    sbQuery.Append(",")
                    sbQuery.Append(ctlContractSelector.DisplayStrikePrice)
                    sbQuery.Append(",'")
                    sbQuery.Append(Replace(ctlContractSelector.OptionType, "'", "''"))
                    sbQuery.Append("',")
                End If
            Else
                ' Index alerts store txtIndexId in the UAToken column, with the index name in the
                ' next column.
                sbQuery.Append(txtIndexId.Text)
                sbQuery.Append(",'")
                sbQuery.Append(Replace(cboUAIndexName.Text, "'", "''"))
                sbQuery.Append("',")
            End If
            sbQuery.Append(Long.Parse(txtUACount.Text.Trim))
            sbQuery.Append(",")
            ' The valid-upto value is formatted as yyyy-MM-dd HH:mm:ss, quoted, then passed
            ' through ConvertDateTime before it is appended.
            sbQuery.Append(gobjUserAlertController.ConvertDateTime("'" & dtpUAValidUpto.Value.ToString("yyyy-MM-dd HH:mm:ss") & "'"))
            sbQuery.Append(",")
            ' New alerts always start active.
            sbQuery.Append("1")
            sbQuery.Append(",")
            ' The interval display text is mapped to its stored time value by
            ' IntervalItems.GetTime.
            sbQuery.Append(IntervalItems.GetTime(cboUAInterval.Text))
            sbQuery.Append(",'")
            sbQuery.Append(Replace(txtUAREMARKS.Text, "'", "''"))
            sbQuery.Append("',")
            sbQuery.Append(gobjUtilityLoginDetails.UserId)
            sbQuery.Append(",")
            sbQuery.Append("'" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
            sbQuery.Append(",")
            ' Row state 1 is the last value, and the closing parenthesis ends the statement.
            sbQuery.Append("1)")
        Catch ex As Exception
            Logger.WriteLog(" Error in GetInsertQuery ")
            Throw
        End Try
        Return sbQuery.ToString
    End Function

    ''' <summary>
    ''' Joins three fragments into one detail insert. The first fragment is rebuilt on every call
    ''' because it embeds the alert id. The last fragment is built once, stored in mstrLastPart, and
    ''' reused for later calls on this form instance. An empty middle fragment gives an empty
    ''' result, which AddNewAlert skips.
    ''' </summary>
    Private Function GetInsertQueryForSelectedTypes(ByVal plngUserAlertID As Long, ByVal pintPriceType As Integer) As String
        Dim strMiddlePart As String = GetMiddlePartForSelectedTypes(pintPriceType, False)

        If Not String.IsNullOrWhiteSpace(strMiddlePart) Then
            mstrFirstPart = GetAlertDetailsInsertQuery_1(plngUserAlertID)
            If mstrLastPart Is Nothing Then
                mstrLastPart = GetAlertDetailsInsertQuery_3()
            End If
            Return mstrFirstPart & strMiddlePart & mstrLastPart
        Else
            Return ""
        End If
    End Function

End Class
