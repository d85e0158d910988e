' Handles the order-entry part of the user settings form. Each control's change handler writes its
' value as a string into a slot of the shared mblstrOrdSettings array. Before writing, the handler
' fills slot 1 with a market segment key from GetMktSegKey if that slot is blank, and sets slot 0
' to "1" while DoModifyFlag is on. PopulateMarkets rebuilds the market list for the exchange
' currently chosen. The reset button puts the controls back to defaults, lets their handlers
' rewrite the array, and only then saves. A parameterless event tells listening screens that the
' colour settings were saved.
Imports System.Runtime.InteropServices
Imports GUI
Imports Utilities
Imports Microsoft.Win32
Imports Constants.General

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Takes no arguments, so listeners are not told which colours changed.
    ''' </summary>
    Public Delegate Sub ColorSettingChangedEventHandler()

    ''' <summary>
    ''' Tells the screens that listen for it that the colour settings were saved.
    ''' </summary>
    Private Sub ChangeColors()
        ' RaiseEvent does nothing when no handler is attached, so this is harmless before any
        ' screen subscribes.
        RaiseEvent ColorSettingChanged()
    End Sub

    Public Enum FontParameters As Integer
        FontFamilyName = 0
        FontSize = 1
        FontStyle = 2
    End Enum

    Private Enum SetFontCalledFrom As Integer
        MarketWatchFontSetting = 0
        IndicesFontSetting = 1
        InteractiveFontSetting = 2
        ListViewFontSetting = 3
    End Enum

    ''' <summary>
    ''' Stores the trimmed prefix in slot 22. An empty array makes this handler, and every handler
    ''' built the same way, return at once, so changes made before the settings are loaded are not
    ''' recorded. A non-empty array needs at least 23 entries here or the write throws.
    ''' </summary>
    Private Sub txtOrdAccPrefix_TextChanged(sender As Object, e As EventArgs) Handles txtOrdAccPrefix.TextChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            ' A key of "" or a single space counts as unset. Only then is a default key fetched
            ' and written back to slot 1, so later handlers find it filled.
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            ' Slot 0 is set to "1" only while DoModifyFlag is True; otherwise its value is left as
            ' it was.
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If
            mblstrOrdSettings(22) = txtOrdAccPrefix.Text.Trim()
        End If
    End Sub
    ''' <summary>
    ''' KeyData includes modifier keys, so Shift with a digit does not match and is suppressed. Only
    ''' 0 to 4 from either key row, Backspace, Delete and the left and right arrows get through.
    ''' Text set another way, such as by pasting, still reaches TextChanged, which checks the value
    ''' again.
    ''' </summary>
    Private Sub txtFocusOnFrac_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFocusOnFrac.KeyDown
        'Check if the entered key is a Number
        If Not (e.KeyData = Keys.D0 OrElse e.KeyData = Keys.D1 OrElse e.KeyData = Keys.D2 OrElse e.KeyData = Keys.D3 OrElse e.KeyData = Keys.D4 OrElse (e.KeyData >= Keys.NumPad0 AndAlso e.KeyData <= Keys.NumPad4) OrElse e.KeyData = Keys.Back OrElse e.KeyData = Keys.Delete OrElse e.KeyData = Keys.Left OrElse e.KeyData = Keys.Right) Then
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub txtFocusOnFrac_TextChanged(sender As Object, e As EventArgs) Handles txtFocusOnFrac.TextChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            ' Empty text skips both checks and is stored as "" in slot 20. Example: "7" parses but
            ' is over 4, so a message is shown and the box is cleared. Clearing raises TextChanged
            ' again with empty text, and that inner call stores "" in slot 20. The outer call then
            ' returns without writing.
            If Not String.IsNullOrEmpty(txtFocusOnFrac.Text.Trim()) Then
                Dim intFrac As Integer
                If Not Integer.TryParse(txtFocusOnFrac.Text.Trim(), intFrac) OrElse intFrac < 0 Then
                    MessageBox_Show(Me, "Highlighted Decimal Value is Invalid ", gstrMyTitle, Text, MessageBoxIcon.Exclamation)
                    txtFocusOnFrac.Text = ""
                    txtFocusOnFrac.Focus()
                    Return
                End If
                If intFrac > 4 Then
                    MessageBox_Show(Me, "Highlighted Decimal should not be greater than 4 ", gstrMyTitle, Text, MessageBoxIcon.Exclamation)
                    txtFocusOnFrac.Text = ""
                    txtFocusOnFrac.Focus()
                    Return
                End If
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If
            mblstrOrdSettings(20) = txtFocusOnFrac.Text.Trim()
        End If
    End Sub
    ''' <summary>
    ''' Slot 14 holds "1" or "0" for this box. The fresh, cancel and market alert boxes below use
    ''' slots 13, 15 and 16 the same way.
    ''' </summary>
    Private Sub chkModAlert_CheckedChanged(sender As Object, e As EventArgs) Handles chkModAlert.CheckedChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If

            If chkModAlert.Checked = True Then
                mblstrOrdSettings(14) = "1"
            Else
                mblstrOrdSettings(14) = "0"
            End If
        End If
    End Sub
    Private Sub chkFreshAlert_CheckedChanged(sender As Object, e As EventArgs) Handles chkFreshAlert.CheckedChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If

            If chkFreshAlert.Checked = True Then
                mblstrOrdSettings(13) = "1"
            Else
                mblstrOrdSettings(13) = "0"
            End If
        End If

    End Sub
    Private Sub chkCancelAlert_CheckedChanged(sender As Object, e As EventArgs) Handles chkCancelAlert.CheckedChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If

            If chkCancelAlert.Checked = True Then
                mblstrOrdSettings(15) = "1"
            Else
                mblstrOrdSettings(15) = "0"
            End If
        End If
    End Sub
    Private Sub chkMarketAlert_CheckedChanged(sender As Object, e As EventArgs) Handles chkMarketAlert.CheckedChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If

            If chkMarketAlert.Checked = True Then
                mblstrOrdSettings(16) = "1"
            Else
                mblstrOrdSettings(16) = "0"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears and refills cboMarket from EMS.MARKETS according to cboExchange.Text, so it must run
    ''' after the exchange is chosen. If the business logic object or its EMS is missing, the list
    ''' is left as it was.
    ''' </summary>
    Private Sub PopulateMarkets()
        Dim Index As Integer
        Dim strMarketName As String, SegDetails() As String

        If Not gobjBusinessLogic Is Nothing AndAlso Not gobjBusinessLogic.EMS Is Nothing Then
            SegDetails = gobjBusinessLogic.EMS.MARKETS
            cboMarket.Items.Clear()
            For Index = 0 To SegDetails.Length - 1
                strMarketName = SegDetails(Index)
                ' ALL, Repo, OFS and MutualFund are never offered through this branch. NSE also
                ' drops ITP, SLB and Debt, ZALVITRO takes every other market, and any other exchange is
                ' offered only Commodities.
                If strMarketName <> "ALL" AndAlso strMarketName <> "Repo" AndAlso strMarketName <> "OFS" AndAlso strMarketName <> "MutualFund" Then
                    ' Example: with the exchange set to EX_NSE, "Commodities" passes this test and
                    ' is added, while "ITP" fails it and falls through to the later branches.
                    If cboExchange.Text = EX_NSE AndAlso strMarketName <> "ITP" AndAlso strMarketName <> "SLB" AndAlso strMarketName <> "Debt" Then
                        cboMarket.Items.Add(strMarketName)
                    ElseIf cboExchange.Text = EX_ZALVITRO Then
                        cboMarket.Items.Add(strMarketName)
                    ElseIf cboExchange.Text <> EX_NSE AndAlso cboExchange.Text <> EX_ZALVITRO AndAlso strMarketName = "Commodities" Then
                        cboMarket.Items.Add(strMarketName)
                    ElseIf cboExchange.Text = ALL_STR AndAlso strMarketName <> ALL_STR Then
                        cboMarket.Items.Add(strMarketName)
                    End If
                Else
                    ' For the four names excluded above, only the ALL_STR exchange can still add
                    ' one, and only if the name also passes this longer list.
                    If cboExchange.Text = ALL_STR AndAlso strMarketName <> ALL_STR AndAlso strMarketName <> "Repo" AndAlso strMarketName <> "OFS" AndAlso strMarketName <> "MutualFund" AndAlso strMarketName <> "ITP" AndAlso strMarketName <> "SLB" AndAlso strMarketName <> "Debt" Then
                        cboMarket.Items.Add(strMarketName)
                    End If
                End If
            Next
        End If
    End Sub
    Private Sub RadAccountPrefix_CheckedChanged(sender As Object, e As EventArgs) Handles RadAccountPrefix.CheckedChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If
            ' Prefix mode enables its text box and locks the back-office combo box; the
            ' default-client mode does the opposite.
            If RadAccountPrefix.Checked = True Then
                txtOrdAccPrefix.Enabled = True

                cboBackOfficeIdctl.Enabled = False

            Else
                ' Clearing the text raises txtOrdAccPrefix_TextChanged, which stores "" in slot
                ' 22, so leaving prefix mode also wipes the saved prefix.
                txtOrdAccPrefix.Text = ""
                txtOrdAccPrefix.Enabled = False
                cboBackOfficeIdctl.Enabled = True
            End If

        End If
    End Sub
    Private Sub RadDefClientId_CheckedChanged(sender As Object, e As EventArgs) Handles RadDefClientId.CheckedChanged
        Dim strMktSegKey As String
        If mblstrOrdSettings.Length <= 0 Then
            Return
        Else
            strMktSegKey = mblstrOrdSettings(1)
            If strMktSegKey = "" OrElse strMktSegKey = " " Then
                strMktSegKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strMktSegKey
            End If
            If DoModifyFlag = True Then
                mblstrOrdSettings(0) = "1"
            End If
            ' Mirrors RadAccountPrefix but does not clear the prefix text. When the user switches
            ' between the two radio buttons, both handlers run, and each sets the enabled state
            ' from its own Checked value.
            If RadDefClientId.Checked = True Then
                txtOrdAccPrefix.Enabled = False
                cboBackOfficeIdctl.Enabled = True
            Else
                txtOrdAccPrefix.Enabled = True
                cboBackOfficeIdctl.Enabled = False
            End If

        End If
    End Sub

    Private Sub ResetAll(ByVal grpExchMarketDef As GroupBox)
        ' Visits only direct children of the group box, so controls inside nested panels or groups
        ' keep their values. Each combo box must hold at least one item, because setting
        ' SelectedIndex to 0 on an empty one throws.
        For Each Control As Control In grpExchMarketDef.Controls
            If TypeOf Control Is TextBox Then
                Dim txtBox As TextBox = Control
                txtBox.Text = Nothing
            End If

            If TypeOf Control Is ComboBox Then
                Dim cboBox As ComboBox = Control
                cboBox.SelectedIndex = 0
            End If

            If TypeOf Control Is CheckBox Then
                Dim chkBox As CheckBox = Control
                chkBox.Checked = False
            End If

            If TypeOf Control Is RadioButton Then
                Dim RadioButton As RadioButton = Control
                RadioButton.Checked = False
            End If

            If TypeOf Control Is ListBox Then
                Dim lstBox As ListBox = Control
                lstBox.ClearSelected()
            End If


        Next
    End Sub

    ''' <summary>
    ''' Each assignment raises that control's change handler. As a result, the alert slots become
    ''' "0" and slots 20 and 22 become "" in mblstrOrdSettings before the save calls run. The resets
    ''' must come first for the saves to persist the defaults. radMktQtyLots is the one option
    ''' switched on rather than off. Each combo box here needs at least one item.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        txtMaxOrderValue.Text = Nothing
        txtMaxOrderQuantity.Text = Nothing
        txtMinOrderQuantity.Text = Nothing
        txtPriceAlert.Text = Nothing
        txtTrigPriceAlert.Text = Nothing
        chkPromptUserForTGroup.Checked = False
        chkControlOnOrderEntry.Checked = False
        chkCustomOrdKeys.Checked = False
        txtOrdKey1.Text = Nothing
        txtOrdKey2.Text = Nothing
        chkFreshAlert.Checked = False
        chkModAlert.Checked = False
        chkCancelAlert.Checked = False
        chkMarketAlert.Checked = False
        radMktWatch.Checked = False
        radMktQtyLots.Checked = True
        radDervMkt.Checked = False
        txtDefaultQty.Text = Nothing
        txtDQPercentage.Text = Nothing
        txtFocusOnFrac.Text = Nothing
        txtDefaultProtectionPrice.Text = Nothing
        txtOrdAccPrefix.Text = Nothing
        chkRetainClient.Checked = False
        chkCustomOrdKeys.Checked = False
        cboProcli.SelectedIndex = 0
        RadDefClientId.Checked = False
        cboProductType.SelectedIndex = 0
        cboOrderType.SelectedIndex = 0
        cboOrdRetentionStatus.SelectedIndex = 0
        cboOrderEntryControls.SelectedIndex = 0
        ' The three saves run in this order, and then the order settings are written for the
        ' logged-in user's id under the key "ALL".
        SaveControlData("")
        SaveOrderSettings()
        SaveUserSettings()
        UserSettings.SetOrderSettingsForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, "ALL")
        MessageBox_Show(Me, "Settings restored to default", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Information)
    End Sub


    Private Sub CmpButton1_Click(sender As Object, e As EventArgs) Handles CmpButton1.Click
        ViewAllSettings.Show()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub
End Class
