' Edits one user deposit record in a form. On load it reads config flags and fills two
' deposit-level combo boxes, one for securities and one for commodities. In edit mode it asks the
' server for the existing record, and RefreshBook parses the tilde-delimited reply to build and
' fill the form. The two combos are kept on the same index, and a change rebuilds the form through
' ConstructForm and PopulateForm. On close, control passes back to the list form, which is shown
' again and refreshed.
Imports RecordSplitter
Imports GUI
Imports Constants.General
Imports Constants.UserBean
Imports Constants.UserDepositBean
Imports Utilities
Imports Infrastructure
Imports HTTPRequestHelper.HTTPHelper

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Record id backed by mlngId. Load and the combo handler compare it with ADD_MODE to choose
    ''' between add and edit behaviour, and RefreshBook matches it against each reply row's id.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    ''' <summary>
    ''' Back-office id used only in add mode, where load copies it into the back-office control.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property
    ''' <summary>
    ''' Adds the two order-type choices and hooks the shared special-key handling onto every control
    ''' on the form.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        lbxOrderType.Items.Add("Intraday")
        lbxOrderType.Items.Add("Delivery")
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' The list form that opened this one. When it is set, closing this form brings it back, and
    ''' load reads its back-office id in edit mode.
    ''' </summary>
    Public Property ListUserDepositForm() As frmListUserDeposit
        Get
            Return mobjFrmListUserDeposit
        End Get
        Set(ByVal Value As frmListUserDeposit)
            mobjFrmListUserDeposit = Value
        End Set
    End Property


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The sub-user back-office id is passed back only when it is non-blank, so the list keeps its
    ''' previous value otherwise. The list is then shown, activated, refreshed and made topmost.
    ''' </summary>
    Private Sub frmUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not mobjFrmListUserDeposit Is Nothing Then
            If ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length > 0 Then
                mobjFrmListUserDeposit.BackOfficeId = ctlUSBackOfficeId.SubUserBackOfficeId
            End If
            mobjFrmListUserDeposit.Visible = True
            mobjFrmListUserDeposit.Show()
            mobjFrmListUserDeposit.Activate()
            mobjFrmListUserDeposit.RefreshMe()
            mobjFrmListUserDeposit.TopMost = True
        End If
    End Sub

    ''' <summary>
    ''' Both combos share this handler and tell each other apart by control name. Each copies its
    ''' index to the other, so both always point at the same level. Setting the index the other
    ''' combo already has raises no second change event, so the mirroring stops after one step.
    ''' </summary>
    Private Sub DepositLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepositLevel.SelectedIndexChanged, cboCommodityDepositLevel.SelectedIndexChanged
        If CType(sender, cmpCombobox).Name = "cboDepositLevel" Then
            If cboDepositLevel.SelectedIndex >= 1 Then
                cboCommodityDepositLevel.SelectedIndex = cboDepositLevel.SelectedIndex
            Else
                cboCommodityDepositLevel.SelectedIndex = 0
            End If
        Else
            If cboCommodityDepositLevel.SelectedIndex >= 1 Then
                cboDepositLevel.SelectedIndex = cboCommodityDepositLevel.SelectedIndex
            Else
                cboDepositLevel.SelectedIndex = 0
            End If
        End If
        ' Rebuilding happens only while mblnChangedDrpDown is set. In edit mode both combos must
        ' be above 0, and the lookup key joins the two indices: 3 and 5 give "35", matching the
        ' two-digit level code that RefreshBook decodes. In add mode either combo above 0 is
        ' enough. Otherwise ConstructForm(-1, -1) resets the section.
        If Not mlngId = ADD_MODE Then
            If mblnChangedDrpDown Then
                If cboDepositLevel.SelectedIndex > 0 And cboCommodityDepositLevel.SelectedIndex > 0 Then
                    ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
                    PopulateForm(Convert.ToString(cboDepositLevel.SelectedIndex) + Convert.ToString(cboCommodityDepositLevel.SelectedIndex))
                Else
                    ConstructForm(-1, -1)
                End If
            End If
        Else
            If mblnChangedDrpDown Then
                If cboDepositLevel.SelectedIndex > 0 Or cboCommodityDepositLevel.SelectedIndex > 0 Then
                    ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
                Else
                    ConstructForm(-1, -1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Config errors are only logged, so the form still loads with whatever flags were already set.
    ''' </summary>
    Private Sub frmUserDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lobjAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Try
            Dim lstrDeps As String = ""
            mblnAllowToChangeAmt = CBool(lobjAppSettings.GetValue("AllowAmtChangeInEditMode", GetType(Boolean)))
            lstrDeps = CStr(lobjAppSettings.GetValue("AllowUserDeposits", GetType(String)))
            ' For a non-administrator, when the sub-user admin menu flag is on and
            ' AllowUserDeposits is non-blank, deposits are restricted, and the tilde-separated
            ' list is kept in mblockDeposits.
            If CBool(lobjAppSettings.GetValue("AdminMenuForUserWithSubUser", GetType(Boolean))) AndAlso lstrDeps.Trim <> "" AndAlso gobjUtilityLoginDetails.UserType <> USER_TYPE_ADMINISTRATOR Then
                mblnAllowUserDeposits = False
                mblockDeposits = lstrDeps.Split("~"c)
            End If
            If CBool(lobjAppSettings.GetValue("Is_BOB", GetType(Boolean))) Then
                lblAdhocAmount.Text = "BackOffice Amt"
            End If
        Catch lobjException As Exception
            Logger.WriteLog("Error while Reading AdminMenuForUserWithSubUser and AllowUserDeposits  in frmuserdeposits  from config file." & lobjException.Message)
        Finally
            If Not lobjAppSettings Is Nothing Then
                lobjAppSettings = Nothing
            End If
        End Try
        Try

            ' Any failure from here onward is shown to the user as a warning instead of being
            ' logged.
            ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            Me.PopulateDepositLevelDetails()
            cboDepositLevel.Items.Clear()
            cboDepositLevel.Items.Add("")
            cboDepositLevel.Items.Add("Securities")
            cboDepositLevel.Items.Add("Exchange")
            cboDepositLevel.Items.Add("Exchange - Market")
            cboDepositLevel.Items.Add("Exchange - Product")
            cboDepositLevel.Items.Add("Market")
            cboDepositLevel.Items.Add("Product")
            cboDepositLevel.Items.Add("ALL")
            ' Both combos stay disabled until the form has been constructed further down.
            cboDepositLevel.Enabled = False
            If mblnShowSecurities Then
                cboDepositLevel.Visible = True
                lblDepositLevelSecurities.Visible = True
            Else
                cboDepositLevel.Visible = False
                lblDepositLevelSecurities.Visible = False
            End If

            cboCommodityDepositLevel.Items.Clear()
            cboCommodityDepositLevel.Items.Add("")
            cboCommodityDepositLevel.Items.Add("Commodities")
            cboCommodityDepositLevel.Items.Add("Exchange")
            cboCommodityDepositLevel.Items.Add("Exchange - Market")
            cboCommodityDepositLevel.Items.Add("Exchange - Product")
            cboCommodityDepositLevel.Items.Add("Market")
            cboCommodityDepositLevel.Items.Add("Product")
            cboCommodityDepositLevel.Items.Add("ALL")
            cboCommodityDepositLevel.Enabled = False
            If mblnShowCommodities Then
                cboCommodityDepositLevel.Visible = True
                lblDepositLevelCommodities.Visible = True
            Else
                cboCommodityDepositLevel.Visible = False
                lblDepositLevelCommodities.Visible = False
            End If
            ' In edit mode the user id and back-office id are locked. The pre-edit request sends
            ' UDID, plus a back-office id taken from the list form if present, else from
            ' BackOfficeIdVal. Only slots 0 and 1 of the five-slot arrays are filled.
            If Not mlngId = ADD_MODE Then
                Dim lstrFields(4), lstrData(4) As String
                txtUDUSID.Enabled = False
                ctlUSBackOfficeId.Enabled = False
                lstrFields(0) = "UDID"
                lstrData(0) = CStr(mlngId)
                If Not mobjFrmListUserDeposit Is Nothing Then
                    lstrFields(1) = "USBACKOFFICEID"
                    lstrData(1) = mobjFrmListUserDeposit.BackOfficeId
                ElseIf Not BackOfficeIdVal Is Nothing Then
                    lstrFields(1) = "USBACKOFFICEID"
                    lstrData(1) = BackOfficeIdVal.Trim
                End If

                GetDataFromServer(SERVLET_NAME_USERDEPOSIT_PREEDIT, lstrFields, lstrData, False, mobjDelegate, False, "")
            Else
                ctlUSBackOfficeId.SetTxtBackOfficeId = mstrBackOfficeId
            End If

            Me.Cursor = Cursors.Default
            ' Builds the user-level section first, then enables the combos and resets the
            ' deposit-level section to its empty state.
            ConstructUserLevelForm(0, 0)
            cboDepositLevel.Enabled = True
            cboCommodityDepositLevel.Enabled = True
            ConstructForm(-1, -1)
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)

        End Try

        ' Multi-line column captions set after the try block, so they appear even if loading
        ' failed.
        Me.CmpLabel20.Text = "Add" & vbCrLf & "Manual" & vbCrLf & "Collateral"
        Me.CmpLabel21.Text = "Add" & vbCrLf & "Other" & vbCrLf & "Deposits"
        Me.CmpLabel15.Text = "Add" & vbCrLf & "Adhoc" & vbCrLf & "To" & vbCrLf & "MTM"
        Me.CmpLabel26.Text = "Add" & vbCrLf & "Manual" & vbCrLf & "Coll" & vbCrLf & "To" & vbCrLf & "MTM"
        Me.CmpLabel27.Text = "Add" & vbCrLf & "Other" & vbCrLf & "Dep" & vbCrLf & "To" & vbCrLf & "MTM"

        Me.CmpLabel12.Text = "Add" & vbCrLf & "Manual" & vbCrLf & "Collateral"
        Me.CmpLabel6.Text = "Add" & vbCrLf & "Other" & vbCrLf & "Deposits"
        Me.CmpLabel18.Text = "Add" & vbCrLf & "Adhoc" & vbCrLf & "To" & vbCrLf & "MTM"
        Me.CmpLabel28.Text = "Add" & vbCrLf & "Manual" & vbCrLf & "Coll" & vbCrLf & "To" & vbCrLf & "MTM"
        Me.CmpLabel29.Text = "Add" & vbCrLf & "Other" & vbCrLf & "Dep" & vbCrLf & "To" & vbCrLf & "MTM"


        Me.CmpLabel4.Text = "Effective" & vbCrLf & "Deposit"
        Me.CmpLabel24.Text = "Effective" & vbCrLf & "Deposit"
    End Sub

    ''' <summary>
    ''' Receives the server reply. It is kept in pstrGlobal.
    ''' </summary>
    Private Sub RefreshBook(ByVal pstrResult As String)
        Dim lintErrorCode As Integer
        pstrGlobal = pstrResult
        ' Off the UI thread, the reply is re-posted through mobjDelegate. The caller polls every 5
        ' ms until the UI thread finishes, so it blocks until then.
        If Me.InvokeRequired Then
            Dim lobjResult As IAsyncResult = Me.BeginInvoke(mobjDelegate, pstrResult)
            While Not lobjResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(lobjResult)
        Else
            SyncLock Me
                Try
                    Dim lintDepositLevel, lintDepositLevelint As Integer
                    ' The header is parsed from the text up to the last tilde. A first field above
                    ' 0 is an error code, and the second field is shown as the message.
                    Dim lobjGeneral As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    If CInt(lobjGeneral.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, lobjGeneral.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        ' On success the whole reply is parsed and kept in mobjPreviousRH.
                        mobjPreviousRH = New RecordSplitter.RecordHelper(pstrResult)

                        For lintCount As Integer = ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
                            ' A blank level field leaves lintErrorCode at the previous row's
                            ' value, or 0 for the first row.
                            If Not mobjPreviousRH.getFieldByName(lintCount, f_DepositLevel) = "" Then
                                lintErrorCode = CInt(mobjPreviousRH.getFieldByName(lintCount, f_DepositLevel))
                            End If
                            ' Decodes the level code. A value under 10 is a user-level row, for
                            ' example 7 gives 0 and 7. A larger value splits into tens and units
                            ' digits, for example 35 gives securities level 3 and commodities
                            ' level 5.
                            If lintErrorCode < 10 Then
                                lintDepositLevel = 0
                                lintDepositLevelint = lintErrorCode
                            Else
                                lintDepositLevel = CInt(Math.Floor(lintErrorCode / 10))
                                lintDepositLevelint = lintErrorCode Mod 10
                            End If
                            ' Every user-level row rebuilds and repopulates the user section, so
                            ' the last such row wins.
                            If lintDepositLevel = 0 Then
                                ConstructUserLevelForm(lintDepositLevel, lintDepositLevelint)
                                PopulateUserForm()
                            Else
                                ' Level rows count only when their id equals this form's id. The
                                ' code is re-read from that row, and the loop stops at the first
                                ' match.
                                If Convert.ToString(mlngId) = mobjPreviousRH.getFieldByName(lintCount, Constants.UserDepositBean.f_Id) Then
                                    lintErrorCode = CInt(mobjPreviousRH.getFieldByName(lintCount, f_DepositLevel))
                                    If lintErrorCode > 10 Then
                                        lintDepositLevel = CInt(Math.Floor(lintErrorCode / 10))
                                        lintDepositLevelint = lintErrorCode Mod 10
                                    End If
                                    ConstructForm(lintDepositLevel, lintDepositLevelint)
                                    PopulateForm(CStr(lintErrorCode))
                                    Exit For
                                End If
                            End If
                        Next

                    End If
                Catch lobjException As Exception
                    ' Parse or population errors are logged only; the user sees nothing.
                    Logger.WriteLog("frmListLoginInfo RefreshBook Exception" & lobjException.Message)
                End Try
            End SyncLock
        End If
    End Sub
End Class
