' Code-behind for part of a user settings form, covering colour files, per-form colour tabs,
' order-entry defaults, font pickers, search options and key mappings. Most order handlers edit
' the shared string array mblstrOrdSettings in place. Each of those first makes sure slot 1 holds
' a market-segment key from GetMktSegKey, marks slot 0 as "1" when DoModifyFlag is set, then
' writes its own slot. The colour section flows one way: setting ColorInfoCollection refills
' lstFormName from a ColorController, and picking a form there rebuilds tabColorCustomization.
' SaveListViewSettings later walks those tabs to persist each one.
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports RecordSplitter
Imports Utilities
Imports System.IO
Imports KeyMaps
Imports GUI
Imports MyColorConfiguration


Partial Public Class frmUserSettings
    Inherits cmpForm

    ''' <summary>
    ''' Loads the first line of the colour file into mobjRecordHelper. If the file does not exist,
    ''' it is created empty first, so the reader never fails on a missing path.
    ''' </summary>
    Private Sub ReadFromFile()

        If Not File.Exists(gstruserMWColorFile) Then
            Dim objFS As FileStream = File.Create(gstruserMWColorFile)
            objFS.Close()
        End If

        Dim objSR As StreamReader = Nothing
        Dim strTempPass As String
        Try
            objSR = New StreamReader(gstruserMWColorFile)
            strTempPass = objSR.ReadLine()
            ' A missing or blank first line, such as from a freshly created empty file, is
            ' replaced by DEFAULT_COLORS so a RecordHelper can still be built.
            If strTempPass Is Nothing OrElse strTempPass.Trim() = "" Then strTempPass = DEFAULT_COLORS

            mobjRecordHelper = Nothing
            If Not strTempPass Is Nothing Then
                If (strTempPass.Trim() <> "") Then
                    mobjRecordHelper = New RecordHelper(strTempPass)
                End If
            Else
                mobjRecordHelper = Nothing
            End If

        Catch ex As Exception
            ' Any read or parse error is only logged. mobjRecordHelper then keeps whatever value
            ' it held when the error occurred.
            Logger.WriteLog("Error in ReadFromFile " & ex.Message)
        Finally
            ' The reader is closed in Finally so the file handle is released on both the success
            ' and the error path.
            If Not objSR Is Nothing Then
                objSR.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the colour file as one line: "0||~0|~", then the names, "~", then the values. The
    ''' font label's name and the tick-style constant are appended to whatever mstrNames and
    ''' mstrValues already hold, so their earlier contents are written too.
    ''' </summary>
    Private Sub SaveToFile()

        Dim vSW As StreamWriter = Nothing
        Try
            If File.Exists(gstruserMWColorFile) Then
                ' Resetting attributes to Normal clears a read-only flag that would otherwise make
                ' the StreamWriter constructor throw when overwriting.
                File.SetAttributes(gstruserMWColorFile, FileAttributes.Normal)
            End If
            vSW = New StreamWriter(gstruserMWColorFile)

            mstrNames = mstrNames & "|" & lblFont.AccessibleName & "|" & Constant.GridConstants.MWTickStyle

            ' CInt of a VB Boolean gives -1 for True and 0 for False. For example, a 9-point bold,
            ' non-italic Arial font is stored as "Arial,9,-1,0".
            mstrValues = mstrValues & "|" & lblFont.Font.Name & "," & lblFont.Font.Size & "," & CInt(lblFont.Font.Bold) & "," & CInt(lblFont.Font.Italic)

            ' Tick style is 0 only when font-colour-only is chosen. The background option and the
            ' case where neither radio is checked both store 2.
            If radMWBackGroundColor.Checked Then
                mstrValues = mstrValues & "|" & 2
            ElseIf radMWFontColorOnly.Checked Then
                mstrValues = mstrValues & "|" & 0
            Else
                mstrValues = mstrValues & "|" & 2
            End If

            vSW.WriteLine("0||~0|~" & mstrNames & "~" & mstrValues)
            vSW.Flush()
            vSW.Close()
            vSW = Nothing

        Catch ex As Exception
            ' On failure the writer is closed if it was opened, and the error is shown as a
            ' warning rather than rethrown.
            If Not vSW Is Nothing Then
                vSW.Close()
            End If

            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
        End Try

    End Sub
#Region "MW Tick Style"
    ''' <summary>
    ''' Setting the collection immediately rebuilds the form list through RefreshDisplay, so callers
    ''' must assign it only once the form's user id and flags are ready.
    ''' </summary>
    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal Value As ColorInfoCollection)
            mobjColorInfoCollection = Value
            RefreshDisplay()
        End Set
    End Property

    Private Sub lstFormName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles lstFormName.SelectedIndexChanged

        Dim objColorInfoCollection As ColorInfoCollection = Nothing
        ' Looks up the colour entries for the selected FormMaster by its Id. No tabs are rebuilt
        ' when GetInfo returns Nothing, so the previous tabs stay visible.
        objColorInfoCollection = mobjColorInfoCollection.GetInfo(CType(lstFormName.SelectedItem, MyColorConfiguration.FormMaster).Id)

        If (Not objColorInfoCollection Is Nothing) Then
            DisplayCurrentColorInfoInPanel(objColorInfoCollection)
        End If
        Me.Invalidate()

    End Sub

    Private Sub RefreshDisplay()
        FillColorInfoInListView()
    End Sub

    ''' <summary>
    ''' Replaces every tab with one tab per ColorInfo, each hosting a single docked
    ''' ColorSettingInfo. SaveListViewSettings relies on that one-control-per-tab layout.
    ''' SuspendLayout and ResumeLayout batch the additions into one layout pass.
    ''' </summary>
    Private Sub DisplayCurrentColorInfoInPanel(ByRef pobjColorInfoCollection As ColorInfoCollection)

        tabColorCustomization.TabPages.Clear()
        Me.Invalidate()
        Me.SuspendLayout()
        Dim intIndex As Integer = 1
        For Each objColorInfo As ColorInfo In pobjColorInfoCollection
            Dim objColorSettingInfo As New ColorSettingInfo
            objColorSettingInfo.UserId = mlngUserId
            ' Each editor is told the total entry count and the current user id alongside its own
            ' ColorInfo.
            objColorSettingInfo.CollectionCount = pobjColorInfoCollection.Count
            objColorSettingInfo.ColorInfo = objColorInfo
            objColorSettingInfo.Dock = DockStyle.Fill
            Dim objTabPage As New cmpTabPage
            objTabPage.Text = objColorInfo.ToString()
            objTabPage.Controls.Add(objColorSettingInfo)
            tabColorCustomization.TabPages.Add(objTabPage)
            intIndex += 1
        Next
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Asks every tab's editor to persist itself. The cast of Controls(0) throws if a tab was not
    ''' built by DisplayCurrentColorInfoInPanel.
    ''' </summary>
    Public Sub SaveListViewSettings()
        For Each objTabPage As TabPage In tabColorCustomization.TabPages
            Dim objColorSettingInfo As ColorSettingInfo = CType(objTabPage.Controls(0), ColorSettingInfo)
            objColorSettingInfo.SaveSettings()
        Next
    End Sub

    Private Sub FillColorInfoCollection()
        Dim objColorController As ColorController

        ' The third ColorController argument is True when either gblnZALROROAll or gblnZALROROSelf is set.
        If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
            objColorController = New ColorController(mlngUserId, Application.StartupPath, True)
        Else
            objColorController = New ColorController(mlngUserId, Application.StartupPath, False)
        End If
        ' Takes the controller's collection directly, without refreshing the display.
        mobjColorInfoCollection = objColorController.ColorInfoCollection
    End Sub

    ''' <summary>
    ''' Lists every FormMaster from a fresh controller. The list is filled only when
    ''' mobjColorInfoCollection has been set.
    ''' </summary>
    Private Sub FillColorInfoInListView()
        Try
            lstFormName.Items.Clear()
            Dim objColorController As ColorController
            If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
                objColorController = New ColorController(mlngUserId, Application.StartupPath, True)
            Else
                objColorController = New ColorController(mlngUserId, Application.StartupPath, False)
            End If


            Dim gcolFormNameCollection As MyColorConfiguration.FormMasterCollection
            gcolFormNameCollection = objColorController.FormMasterCollection

            If mobjColorInfoCollection IsNot Nothing Then

                For Each gobjColorInfo As MyColorConfiguration.FormMaster In gcolFormNameCollection.Values
                    lstFormName.Items.Add(gobjColorInfo)
                Next
            End If

            ' An empty list hides the list and its splitter, logs, and closes the whole settings
            ' form.
            If (lstFormName.Items.Count > 0) Then
                lstFormName.Visible = True
                ctlSplitter.Visible = True
            Else
                lstFormName.Visible = False
                ctlSplitter.Visible = False
                Logger.WriteLog("Error in FillColorInfoInListView . FormName Collection is blank.")
                Me.Close()
            End If
        Catch ex As Exception
            ' Errors are logged with a timestamp and otherwise swallowed, leaving the list in
            ' whatever state it reached.
            Logger.WriteLog("Error in FillColorInfoInListView() in usersettings " & ex.Message & " Time :- " & DateTime.Now.ToString())
        End Try
    End Sub
#End Region

#Region "Order Settings"

    ''' <summary>
    ''' Toggles custom order-key entry. When the settings array has not been loaded, the box is
    ''' forced back to unchecked.
    ''' </summary>
    Private Sub chkCustomOrdKeys_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustomOrdKeys.CheckStateChanged

        If Not mblstrOrdSettings Is Nothing Then
            If mblstrOrdSettings.Length <= 0 Then Exit Sub
            ' Slot 1 holds the market-segment key. A blank or single-space value is replaced by
            ' GetMktSegKey("", "", "") so the record always has a key before it is marked modified
            ' in slot 0.
            Dim strCurrKey As String = mblstrOrdSettings(1)
            If strCurrKey = "" OrElse strCurrKey = " " Then
                strCurrKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strCurrKey
            End If
            If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"

            ' Custom keys and chkControlOnOrderEntry exclude each other. Clearing AcceptButton
            ' stops Enter from clicking a default button while key text boxes are in use. Checking
            ' writes "0" to slot 8.
            If Me.chkCustomOrdKeys.Checked Then
                Me.chkCustomOrdKeys.Enabled = True
                Me.chkControlOnOrderEntry.Enabled = False
                Me.chkControlOnOrderEntry.Checked = False
                Me.txtOrdKey1.Enabled = True 'enabling text box for savemarketsegment key
                Me.txtOrdKey2.Enabled = True 'enabling text box for disablemarketsegment key
                Me.AcceptButton = Nothing
                mblstrOrdSettings(8) = "0"
            Else
                Me.chkControlOnOrderEntry.Enabled = True
                Me.txtOrdKey1.Enabled = False
                Me.txtOrdKey1.Text = ""
                Me.txtOrdKey2.Text = ""
                Me.txtOrdKey2.Enabled = False
                Me.AcceptButton = Me.btnSave
                mblstrOrdSettings(10) = "0"
            End If
        Else
            chkCustomOrdKeys.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Both key boxes share mstrKeydata. KeyDown records the key's enum name and KeyUp replaces the
    ''' box text with it, so pressing F5 shows "F5" rather than a typed character.
    ''' </summary>
    Private Sub txtOrdKey1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrdKey1.KeyDown, txtOrdKey2.KeyDown
        ' Delete, Backspace and Tab are excluded so they still edit the box or move focus
        ' normally.
        If e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Tab Then
            mstrKeydata = e.KeyCode.ToString()
        End If
    End Sub

    Private Sub txtOrdKey1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrdKey1.KeyUp, txtOrdKey2.KeyUp
        If e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Tab Then
            CType(sender, cmpTextbox).Text = mstrKeydata
        End If
    End Sub

#End Region

#Region "Online MTM settings"

    Private Sub chkOnlineMTM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnlineMTM.CheckedChanged
        ' The notice appears only after the form has finished loading, so values assigned while
        ' the form is being populated raise no message.
        If mblnLoadComplete = True Then
            MessageBox_Show(Me, "Online MTM setting changes will take place after next login.", gstrMyTitle, " MTM Tool Bar ", MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub txtHighlightedDecimal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' For any key other than D0, D1, D2 or D4, this sets Handled to False and leaves the key
        ' to normal processing.
        If e.KeyData <> Keys.D0 AndAlso e.KeyData <> Keys.D1 AndAlso e.KeyData <> Keys.D2 AndAlso e.KeyData <> Keys.D4 Then
            e.Handled = False
        End If
    End Sub

#End Region

#Region "Scrip Wise Order Settings"

    Private Sub btnScripWise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScripWise.Click
        Dim objfrmOrdSettingsForScrips As New frmOrdSettingsForScrips
        ' Opens the per-scrip order settings as a modal dialog owned by no specific window.
        objfrmOrdSettingsForScrips.ShowDialog()
    End Sub

#End Region

#Region "Orders & Validations -> Default Protection Price"

    ''' <summary>
    ''' Validates on each key release. A numeric value above 100 is rejected, cleared and refocused.
    ''' Anything else is stored as typed in slot 21, so "150" is cleared while "abc" or "" is saved
    ''' unchanged.
    ''' </summary>
    Private Sub txtDefaultProtectionPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtectionPrice.KeyUp
        If IsNumeric(txtDefaultProtectionPrice.Text) AndAlso CType(txtDefaultProtectionPrice.Text, Double) > 100 Then
            MessageBox_Show(Me, "Protection % limit should not be greater than 100%", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            txtDefaultProtectionPrice.Text = ""
            txtDefaultProtectionPrice.Select()
        Else
            Dim strCurrKey As String = mblstrOrdSettings(1)
            If strCurrKey = "" OrElse strCurrKey = " " Then
                strCurrKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strCurrKey
            End If
            If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"
            mblstrOrdSettings(21) = Me.txtDefaultProtectionPrice.Text
        End If
    End Sub

#End Region

#Region "Connection Settings"

    ''' <summary>
    ''' Resizes the form to fit the selected tab: 560 high for connection settings and 700 for order
    ''' settings. Other tabs keep the current size.
    ''' </summary>
    Private Sub tabUserSettings_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabUserSettings.SelectedIndexChanged
        If tabUserSettings.SelectedTab Is tapConnectionSettings Then
            Me.Height = 560
            Me.tabUserSettings.Height = 500
            Me.tapConnectionSettings.Height = 500
            ctlConnectionSettings.Height = 500
        ElseIf tabUserSettings.SelectedTab Is tapOrderSettings Then
            Me.Height = 700
            Me.tabUserSettings.Height = 637
            Me.tapOrderSettings.Height = 570
        End If

    End Sub

    ''' <summary>
    ''' Turning on book refresh on broadcast also turns on MTM refresh.
    ''' </summary>
    Private Sub chkRefreshBooksOnBroadcast_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefreshBooksOnBroadcast.CheckStateChanged
        If chkRefreshBooksOnBroadcast.Checked = True Then
            chkRefreshMTM.Checked = True
        End If
    End Sub

    Private Sub chkRefreshMTM_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefreshMTM.CheckStateChanged
        ' MTM refresh cannot be turned off while book refresh on broadcast is on. The box is
        ' re-checked, which raises this event once more with the condition now false.
        If (Not chkRefreshMTM.Checked = True) AndAlso chkRefreshBooksOnBroadcast.Checked = True Then
            chkRefreshMTM.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the protection-price box: values above 100 are cleared, and otherwise the raw
    ''' text goes to slot 19.
    ''' </summary>
    Private Sub txtDQPercentage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDQPercentage.KeyUp
        If IsNumeric(txtDQPercentage.Text) AndAlso CType(txtDQPercentage.Text, Double) > 100 Then
            MessageBox_Show(Me, "% age value should not be greater than 100%", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            txtDQPercentage.Text = ""
            txtDQPercentage.Select()
        Else
            Dim strCurrKey As String = mblstrOrdSettings(1)
            If strCurrKey = "" OrElse strCurrKey = " " Then
                strCurrKey = GetMktSegKey("", "", "")
                mblstrOrdSettings(1) = strCurrKey
            End If
            If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"
            mblstrOrdSettings(19) = Me.txtDQPercentage.Text
        End If
    End Sub

#End Region

#Region "Retain Client on Order Entry"


    Private Sub chkRetainClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRetainClient.CheckedChanged
        If Me.chkRetainClient.Checked Then
        End If

        ' Runs the shared key and modified-flag step, then stores the retain-client choice as "1"
        ' or "0" in slot 23.
        Dim strCurrKey As String = mblstrOrdSettings(1)
        If strCurrKey = "" OrElse strCurrKey = " " Then
            strCurrKey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = strCurrKey
        End If
        If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"

        If chkRetainClient.Checked = True Then
            mblstrOrdSettings(23) = "1"
        Else
            mblstrOrdSettings(23) = "0"
        End If
    End Sub

#End Region

#Region "Alerts"
    ''' <summary>
    ''' Shared by both font labels. The dialog is limited to plain font selection and seeded with
    ''' the clicked label's font, measured in points.
    ''' </summary>
    Private Sub FontSelector_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblIndicesFontSelector.Click, lblListViewFontSelector.Click
        fdlgFontDialog.AllowScriptChange = False
        fdlgFontDialog.AllowSimulations = False
        fdlgFontDialog.AllowVectorFonts = False
        fdlgFontDialog.ScriptsOnly = False
        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = False
        fdlgFontDialog.ShowHelp = False
        Dim objLabel As Label = CType(sender, Label)
        Try
            fdlgFontDialog.Font = New Font(objLabel.Font.FontFamily, objLabel.Font.Size, objLabel.Font.Style, GraphicsUnit.Point)
            If Windows.Forms.DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
                ' Only fonts with both Regular and Bold faces are accepted. The label name then
                ' decides which SetFont target receives the choice.
                If SupportRegular(fdlgFontDialog.Font) AndAlso SupportBold(fdlgFontDialog.Font) Then
                    If objLabel.Name = lblIndicesFontSelector.Name Then
                        SetFont(fdlgFontDialog.Font.Name, fdlgFontDialog.Font.Size, fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, SetFontCalledFrom.IndicesFontSetting)
                    ElseIf objLabel.Name = lblListViewFontSelector.Name Then
                        SetFont(fdlgFontDialog.Font.Name, fdlgFontDialog.Font.Size, fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, SetFontCalledFrom.ListViewFontSetting)
                    End If
                Else
                    MessageBox_Show(Me, "Please select a font that supports both Regular and Bold styles!", "", "", MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in lblIndicesFontSelector_Click. " & ex.Message.ToString)
        End Try
    End Sub

#End Region

#Region "Search"
    Private Sub chkSearchOnLoginId_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchOnLoginId.CheckedChanged
        ' The three search checkboxes always keep at least one option on. Unchecking the last one
        ' shows a message and re-checks the same box. The second event that this raises finds one
        ' box checked and does nothing.
        If chkSearchOnLoginId.Checked = False AndAlso chkSearchOnFirstName.Checked = False AndAlso chkSearchOnLastName.Checked = False Then
            MessageBox_Show(Me, "At Least One Option Should be Selected!", "", "", MessageBoxIcon.Information)
            chkSearchOnLoginId.Checked = True
        Else

        End If
    End Sub
    Private Sub chkSearchBasedOnFirstName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchOnFirstName.CheckedChanged
        If chkSearchOnLoginId.Checked = False AndAlso chkSearchOnFirstName.Checked = False AndAlso chkSearchOnLastName.Checked = False Then
            MessageBox_Show(Me, "At Least One Option Should be Selected!", "", "", MessageBoxIcon.Information)
            chkSearchOnFirstName.Checked = True
        Else

        End If
    End Sub

    Private Sub chkSearchOnLastName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchOnLastName.CheckedChanged
        If chkSearchOnLoginId.Checked = False AndAlso chkSearchOnFirstName.Checked = False AndAlso chkSearchOnLastName.Checked = False Then
            MessageBox_Show(Me, "At Least One Option Should be Selected!", "", "", MessageBoxIcon.Information)
            chkSearchOnLastName.Checked = True
        Else

        End If
    End Sub
#End Region

#Region "Default KeyMap"

    ''' <summary>
    ''' After confirmation, copies the chosen preset keymap file over the user's own keymap.db and
    ''' then runs the normal save.
    ''' </summary>
    Private Sub btnSaveDefaultKeyMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDefaultKeyMapping.Click
        Try
            If DialogResult.Yes = MessageBox_Show(Me, "This action will overwrite existing keymapping settings with current selection." & vbCrLf & " New settings will be effected from next login." & vbCrLf & " ", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                ' The combo text must match a KeyMaaping member name, or Enum.Parse throws and the
                ' catch below reports it. CStr of the enum gives its numeric value, so a member
                ' with value 2 selects "keymap2.db".
                gstrDefaultKeyMap = CStr(CType([Enum].Parse(GetType(Constants.General.KeyMaaping), cbokeymapping.Text), Constants.General.KeyMaaping))
                ' The copy overwrites the target and expects a folder named after the user id
                ' under the start-up path. A missing source or folder also ends in the catch.
                File.Copy(Application.StartupPath & "\keymap" & gstrDefaultKeyMap & ".db", Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\keymap.db", True)
                ' Calls the Save button handler directly, passing Nothing for both the sender and
                ' the event arguments.
                btnSave_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MessageBox_Show(Me, "There is something wrong while saving keymapping.", "", "", MessageBoxIcon.Information)
            Infrastructure.Logger.WriteLog("btnSaveDefaultKeyMapping_Click" & ex.Message)
        End Try


    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the shortcut list in compare mode, owned by the main MDI window and titled with
        ' the selected keymap name.
        Dim objFrmList As New KeyMaps.frmListShortCutKeys(gobjUtilityLoginDetails.UserId)
        objFrmList.Owner = gfrmMDIMain
        objFrmList.Text = cbokeymapping.Text
        objFrmList.IsCompare = True
        objFrmList.ShowDialog()
    End Sub

    Private Sub lblchangekey_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblchangekey.LinkClicked
        gfrmMDIMain.OpenKeyMappings(Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Selecting lots enables the default-quantity box, records PickfromDefSet in slot 17 and moves
    ''' focus there. Deselecting clears and disables the box.
    ''' </summary>
    Private Sub radMktQtyLots_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radMktQtyLots.CheckedChanged
        If Not mblstrOrdSettings Is Nothing Then
            If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"
            If Me.radMktQtyLots.Checked Then
                Me.txtDefaultQty.Enabled = True
                mblstrOrdSettings(17) = PickfromDefSet
                txtDefaultQty.Select()
            Else
                Me.txtDefaultQty.Text = ""
                Me.txtDefaultQty.Enabled = False

            End If
        Else
            Me.txtDefaultQty.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Sets slot 17 to PickfromDervMktWatch and locks the quantity box. Unlike the other radios, it
    ''' does not refresh the slot 1 key.
    ''' </summary>
    Private Sub radDervMkt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radDervMkt.CheckedChanged
        If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"
        If radDervMkt.Checked Then
            Me.txtDefaultQty.Text = ""
            Me.txtDefaultQty.Enabled = False
            mblstrOrdSettings(17) = PickfromDervMktWatch
        End If
    End Sub

    Private Sub radMktWatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radMktWatch.CheckedChanged

        ' Runs the shared key and modified-flag step, then records PickfromMktWatch in slot 17
        ' with the quantity box cleared and locked.
        If mblstrOrdSettings.Length <= 0 Then Exit Sub
        Dim strCurrKey As String = mblstrOrdSettings(1)
        If strCurrKey = "" OrElse strCurrKey = " " Then
            strCurrKey = GetMktSegKey("", "", "")
            mblstrOrdSettings(1) = strCurrKey
        End If
        If DoModifyFlag = True Then mblstrOrdSettings(0) = "1"
        If Me.radMktWatch.Checked Then
            Me.txtDefaultQty.Text = ""
            Me.txtDefaultQty.Enabled = False
            mblstrOrdSettings(17) = PickfromMktWatch
        End If
    End Sub

    Private Sub FillTransactionCombo()

        cboTransCode.Items.Clear()
        cboTransCode.Items.Add(ALL_STR)
        cboTransCode.Items.Add(BUY)
        cboTransCode.Items.Add(SELL)
        ' Selecting index 0 makes ALL_STR the starting choice.
        cboTransCode.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills the pro/client choices, with an empty first entry, then preselects the value from slot
    ''' 26. Settings stored under the current segment key take priority. The in-memory array is used
    ''' only when none are stored, and the box stays blank otherwise.
    ''' </summary>
    Private Sub FillProCliCombo()

        Dim lstrOrderSettings As String()
        Dim strExchange As String
        Dim strMkt As String
        Dim strTransCode As String
        Dim strKey As String

        cboProcli.Items.Clear()
        cboProcli.Items.Add("")
        cboProcli.Items.Add(PRO)
        cboProcli.Items.Add(CLIENT)
        cboProcli.Items.Add(INSTITUTION)


        strExchange = cboExchange.Text
        strMkt = cboMarket.Text
        strTransCode = cboTransCode.Text
        strKey = GetMktSegKey("", "", "")

        lstrOrderSettings = UserSettings.GetOrderSettingsBasedOnKey(strKey)

        If strKey <> "" AndAlso Not lstrOrderSettings Is Nothing AndAlso lstrOrderSettings.Length > 1 Then
            If lstrOrderSettings(26).Trim() <> "" Then
                cboProcli.Text = lstrOrderSettings(26)
            Else
                cboProcli.Text = ""
            End If
        ElseIf strKey <> "" AndAlso Not mblstrOrdSettings Is Nothing AndAlso mblstrOrdSettings.Length > 1 Then

            If mblstrOrdSettings(26).Trim() <> "" Then
                cboProcli.Text = mblstrOrdSettings(26)
            Else
                cboProcli.Text = ""
            End If
        Else
            cboProcli.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Splits a segment key as a record and returns fields 0, 1 and 2 of its first record through
    ''' the ByRef arguments. It returns True in every case that does not throw.
    ''' </summary>
    Private Function DecodeKey(ByVal strKey As String, ByRef strExchange As String, ByRef strMkt As String, ByRef strTransCode As String) As Boolean

        Dim objRecordHelper As New RecordHelper(strKey)

        strExchange = objRecordHelper.getField(0, 0)
        strMkt = objRecordHelper.getField(0, 1)
        strTransCode = objRecordHelper.getField(0, 2)
        Return True

    End Function

End Class
