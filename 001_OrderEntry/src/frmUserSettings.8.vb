' Backs the user settings dialog: font pickers, color pickers, order-entry and arbitrage options,
' and the market-watch color tab, all stored in one pipe-delimited record. On setup, the color
' labels get a tag and an accessible name. Only tagged labels get a click handler, and the
' accessible name is the field key used for reading and saving. Loading and Apply Defaults both
' paint the labels from mobjRecordHelper and restore the font and tick style. Saving walks the
' same controls to rebuild the name and value strings. The labels, not the record, hold the values
' until saved.
Imports GUI
Imports RecordSplitter
Imports Constants.General
Imports Constant
Imports Infrastructure
Imports Utilities.UtilityKeyEvents

Partial Public Class frmUserSettings
    Inherits cmpForm

#Region "Events and Event Handlers"

#Region "Form Events"
    ''' <summary>
    ''' Detaches the shared color and numeric-key handlers when the form closes. RemoveHandler on a
    ''' delegate that is not attached does nothing, so each line is harmless whichever handlers were
    ''' wired.
    ''' </summary>
    Private Sub frmUserSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler lblTickerBuyColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTickerSellColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPBuy.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPSell.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPBuyBack.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPSellBack.Click, AddressOf Color_Label_Click
        RemoveHandler lblBuyConfirmMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblSellConfirmMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblBuyTradeMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblSellTradeMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTimeForeColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTimeBackColor.Click, AddressOf Color_Label_Click
        RemoveHandler txtArbitrageOrderFixedVolumeValue.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtMaxOrderQuantity.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtMinOrderQuantity.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtMaxOrderValue.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtTickerNoOfPanels.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultQty.KeyPress, AddressOf TextBox_Numeric_KeyPress
    End Sub
#End Region

#Region "Control Events"
#Region "Custom Control Events"
    Private Sub InitializeComponent_Custom()
        lblGridBG_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblGridBG_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblUp_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblUp_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblUp_Font_FontColor.Tag = BACK_GROUND_COLOR
        lblDown_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblDown_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblDown_Font_FontColor.Tag = BACK_GROUND_COLOR
        lblNoChange_Fill_BackColor.Tag = BACK_GROUND_COLOR
        lblNoChange_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        lblNoChange_Font_FontColor.Tag = BACK_GROUND_COLOR

        lblRowSelect.Tag = "RowSelect"
        lblCellSelect.Tag = "CellSelect"
        lblGridLines.Tag = "GridLines"
        lblAlertColor.Tag = "Alert"
        radMWBackGroundColor.Tag = BACK_GROUND_COLOR
        radMWFontColorOnly.Tag = FORE_GROUND_COLOR
        FillAccessibleNames()
        LinkLabelClickHandler(tapMWColorSettings.Controls)
    End Sub

#End Region

#Region "Form Control Events"

    ''' <summary>
    ''' Rebuilds the list from scratch, so calling it again never leaves duplicate entries.
    ''' </summary>
    Private Shared Sub FillArbitrageOrderPrice(ByRef pcboArbitrageOrderPrice As cmpCombobox)
        pcboArbitrageOrderPrice.Items.Clear()
        pcboArbitrageOrderPrice.Items.Add(ARBITRAGE_ORDERPRICE_TYPE_LTP)
        pcboArbitrageOrderPrice.Items.Add(ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL)
    End Sub
    ''' <summary>
    ''' Clears before adding, as FillArbitrageOrderPrice does, so the combo holds exactly the two
    ''' volume modes.
    ''' </summary>
    Private Shared Sub FillArbitrageOrderVolume(ByRef pcboArbitrageOrderVolume As cmpCombobox)
        pcboArbitrageOrderVolume.Items.Clear()
        pcboArbitrageOrderVolume.Items.Add(ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
        pcboArbitrageOrderVolume.Items.Add(ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL)
    End Sub
    ''' <summary>
    ''' Fixed mode enables the volume box. Min-of-buy/sell clears and disables it so no stale fixed
    ''' value remains. Any other text leaves both controls unchanged.
    ''' </summary>
    Private Sub cboArbitrageOrderVolume_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArbitrageOrderVolume.SelectedIndexChanged
        If (cboArbitrageOrderVolume.Text = ARBITRAGE_ORDERVOLUME_TYPE_FIXED) Then
            lblArbitrageOrderFixedOrder.Visible = True
            txtArbitrageOrderFixedVolumeValue.Enabled = True
        ElseIf (cboArbitrageOrderVolume.Text = ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL) Then
            lblArbitrageOrderFixedOrder.Visible = False
            txtArbitrageOrderFixedVolumeValue.Text = ""
            txtArbitrageOrderFixedVolumeValue.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The leading blank item lets the user pick no control at all, which matches the empty
    ''' fallback in SetFocusToProperControlName.
    ''' </summary>
    Private Sub FillOrderEntryControls()
        cboOrderEntryControls.Items.Clear()
        cboOrderEntryControls.Items.Add("")
        cboOrderEntryControls.Items.Add("Quantity")
        cboOrderEntryControls.Items.Add("Price")
        cboOrderEntryControls.Items.Add("Order Type")
    End Sub

    ''' <summary>
    ''' Compares the global setting after trimming and upper-casing, so " price " selects "Price".
    ''' Any value not listed falls through and clears the combo text.
    ''' </summary>
    Private Sub SetFocusToProperControlName()
        If gstrSetFocusOnControl.Trim.ToUpper = "QUANTITY" Then
            Me.cboOrderEntryControls.Text = "Quantity"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "PRICE" Then
            Me.cboOrderEntryControls.Text = "Price"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LOGINID" Then
            Me.cboOrderEntryControls.Text = "LoginId"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "BOOK TYPE" Then
            Me.cboOrderEntryControls.Text = "Book Type"
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "ORDER TYPE" Then
            Me.cboOrderEntryControls.Text = "Order Type"
        Else
            Me.cboOrderEntryControls.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Hides the color, effects, apply and help options, so the dialog returns only face, size and
    ''' style.
    ''' </summary>
    Private Sub lblSETInteractiveFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblSETInteractiveFont.Click
        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = False
        fdlgFontDialog.ShowHelp = False
        fdlgFontDialog.AllowVerticalFonts = False
        ' Preloads the dialog from changefontstring in the form "name,size,style", where style is
        ' the numeric FontStyle. For example, "Arial,12,1" opens on Arial 12 Bold.
        If Not changefontstring Is Nothing Then
            Dim sizeFont() As String = changefontstring.Split(","c)
            fdlgFontDialog.Font = New Font(sizeFont(0), CType(sizeFont(1), Single), CType(CType(sizeFont(2), Single), FontStyle), GraphicsUnit.Point)
        End If
        If DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
            ' The chosen font is accepted only if it passes both the Regular and Bold checks.
            ' Otherwise nothing changes and the user is told to choose again.
            If SupportRegular(fdlgFontDialog.Font) AndAlso SupportBold(fdlgFontDialog.Font) Then
                SetFont(fdlgFontDialog.Font.Name, CStr(fdlgFontDialog.Font.Size), fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, frmUserSettings.SetFontCalledFrom.InteractiveFontSetting)
            Else
                MessageBox_Show(Me, "Please select a font that supports both Regular and Bold styles!", "", "", MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies one font to the preview labels of the caller named by pintSetFontCalledFrom. Only
    ''' the interactive-font path also stores the choice and writes it out.
    ''' </summary>
    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean, ByVal pintSetFontCalledFrom As SetFontCalledFrom)
        Dim lintFontStyle As FontStyle = FontStyle.Regular
        ' FontStyle flags are added onto Regular, which is 0. Italic is 2 and Bold is 1, so italic
        ' plus bold gives 3.
        If pblnItalic Then
            lintFontStyle += FontStyle.Italic
        End If
        If pblnBold Then
            lintFontStyle += FontStyle.Bold
        End If
        Try
            If pintSetFontCalledFrom = frmUserSettings.SetFontCalledFrom.InteractiveFontSetting Then
                ' The size string is converted with CType. A non-numeric size throws, and the
                ' Catch below turns that into a message box, leaving the labels unchanged.
                lblSETInteractiveFont.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                ' Stores the style as its integer value, giving the same "name,size,style" layout
                ' that the click handlers split when preloading the dialog.
                changefontstring = pstrFont & "," & pstrValue & "," & lintFontStyle.GetHashCode.ToString
                frmMDI.createMsgBoardFontFile(changefontstring)

            ElseIf pintSetFontCalledFrom = frmUserSettings.SetFontCalledFrom.IndicesFontSetting Then
                lblIndicesFontSelector.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
            ElseIf pintSetFontCalledFrom = frmUserSettings.SetFontCalledFrom.ListViewFontSetting Then
                lblListViewFontSelector.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
            ElseIf pintSetFontCalledFrom = frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting Then

                ' The market-watch choice is copied to every sample label on the color tab, so
                ' each up, down and no-change preview shows the new font.
                lblFont.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                lblGridFill.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)

                lblUpFill.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                lblUpOnlyFont.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                lblDownFill.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                lblDownOnlyFont.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                lblNoChangeFill.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
                lblNoChangeOnlyFont.Font = New Font(pstrFont, CType(pstrValue, Single), lintFontStyle, GraphicsUnit.Pixel)
            End If
        Catch ex As Exception
            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' A checked default box locks both time color labels so the user cannot pick custom time
    ''' colors.
    ''' </summary>
    Private Sub chkDefaultColorForTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefaultColorForTime.CheckedChanged
        lblTimeForeColor.Enabled = Not chkDefaultColorForTime.Checked
        lblTimeBackColor.Enabled = Not chkDefaultColorForTime.Checked
    End Sub
    ''' <summary>
    ''' Starts the color dialog on the label's current back color. The label is recolored only on
    ''' OK, so Cancel keeps the old color.
    ''' </summary>
    Private Sub Color_Label_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lblColors As Label = CType(sender, Label)
        cdlgColorDialog.Color = lblColors.BackColor
        If DialogResult.OK = cdlgColorDialog.ShowDialog Then
            lblColors.BackColor = cdlgColorDialog.Color
        End If
    End Sub
    ''' <summary>
    ''' Focus moves to the prefix box only when it becomes enabled. Unchecking just disables it and
    ''' keeps its text.
    ''' </summary>
    Private Sub chkAccountPrefix_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAccountPrefix.CheckedChanged
        If chkAccountPrefix.Checked = True Then
            txtAccountPrefix.Enabled = True
            txtAccountPrefix.Focus()
        Else
            txtAccountPrefix.Enabled = False
        End If
    End Sub
#End Region

#Region "Other Events"

#End Region

#End Region
#End Region

#Region "Constructors"

#End Region

#Region "Constants"

#End Region

#Region "Types"

#End Region

#Region "Properties"
#End Region

#Region "Methods"
#Region "Public Methods"

#End Region

#Region "Protected Methods"

#End Region

#Region "Private Methods"

#Region "FormInitCalls"

    ''' <summary>
    ''' The record helper is tested after ReadFromFile. If it is Nothing, the user sees a message
    ''' and the labels keep their designer colors.
    ''' </summary>
    Private Sub InitializeMWColorSettings_OnLoad()
        ReadFromFile()
        If Not mobjRecordHelper Is Nothing Then
            FillLabelsColorsFromRH(tapMWColorSettings.Controls)
            Dim lstrFont As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lblFont.AccessibleName.ToString)
            If lstrFont <> "" Then
                ' The font field is expected as "name,size,bold,italic". For example,
                ' "Arial,10,1,0" gives bold, not italic, because CInt is converted to Boolean and
                ' any nonzero value is True.
                Dim arrFont As String() = lstrFont.Split(","c)
                If arrFont.Length = 4 Then
                    Try
                        SetFont(arrFont(0), arrFont(1), CInt(arrFont(2)), CInt(arrFont(3)), frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)
                    Catch ex As Exception
                        SetFont(arrFont(0), arrFont(1), False, False, frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)
                    End Try
                Else
                    SetFont(arrFont(0), arrFont(1), False, False, frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)
                End If
            End If
            Dim lstrTickStyle As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, GridConstants.MWTickStyle)
            ' A missing or blank tick style defaults to "2". The string is compared late-bound
            ' with numbers, so "2" selects background coloring and "0" selects font-only. Any
            ' other value leaves both radios as they were.
            If lstrTickStyle Is Nothing OrElse lstrTickStyle.Trim.Length = 0 Then lstrTickStyle = CStr(2)
            If lstrTickStyle = 2 Then
                radMWBackGroundColor.Checked = True
            ElseIf lstrTickStyle = 0 Then
                radMWFontColorOnly.Checked = True
            End If
        Else
            MessageBox_Show(Me, "File has No Colors Set", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Each accessible name is the record field key for its label. FillLabelsColorsFromRH reads by
    ''' this key and SaveNamesValues writes it, so a label without one cannot load or save a color.
    ''' </summary>
    Private Sub FillAccessibleNames()

        lblGridBG_Fill_BackColor.AccessibleName = GridConstants.BGColor
        lblGridBG_Fill_ForeColor.AccessibleName = GridConstants.FGColor

        lblUp_Fill_BackColor.AccessibleName = GridConstants.UpFillBGColor
        lblUp_Fill_ForeColor.AccessibleName = GridConstants.UpFillFGColor
        lblUp_Font_FontColor.AccessibleName = GridConstants.UpFontColor

        lblDown_Fill_BackColor.AccessibleName = GridConstants.DownFillBGColor
        lblDown_Fill_ForeColor.AccessibleName = GridConstants.DownFillFGColor
        lblDown_Font_FontColor.AccessibleName = GridConstants.DownFontColor

        lblNoChange_Fill_BackColor.AccessibleName = GridConstants.NochangeFillBGColor
        lblNoChange_Fill_ForeColor.AccessibleName = GridConstants.NochangeFillFGColor
        lblNoChange_Font_FontColor.AccessibleName = GridConstants.NoChangeFontColor

        lblRowSelect.AccessibleName = GridConstants.RowSelectBGColor
        lblCellSelect.AccessibleName = GridConstants.CellSelectBGColor
        lblAlertColor.AccessibleName = GridConstants.ScripAlertBGColor

        lblFont.AccessibleName = GridConstants.GridFont

        lblGridLines.AccessibleName = "GridLines"

    End Sub
#End Region

#Region "Other Methods"

    ''' <summary>
    ''' Replaces the loaded record with one built from DEFAULT_COLORS and repeats the load steps.
    ''' Only the labels and radios change here; nothing is written until the settings are saved.
    ''' </summary>
    Private Sub btnApplyDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyDefaults.Click

        mobjRecordHelper = Nothing
        mobjRecordHelper = New RecordHelper(DEFAULT_COLORS)
        FillLabelsColorsFromRH(tapMWColorSettings.Controls)

        Dim lstrFont As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lblFont.AccessibleName.ToString)
        If lstrFont <> "" Then
            Dim arrFont As String() = lstrFont.Split(","c)
            If arrFont.Length = 4 Then
                Try
                    SetFont(arrFont(0), arrFont(1), CInt(arrFont(2)), CInt(arrFont(3)), frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)

                Catch ex As Exception
                    SetFont(arrFont(0), arrFont(1), False, False, frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)
                End Try
            Else
                SetFont(arrFont(0), arrFont(1), False, False, frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)
            End If
        End If
        Dim lstrTickStyle As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, GridConstants.MWTickStyle)
        If lstrTickStyle Is Nothing OrElse lstrTickStyle.Trim.Length = 0 Then lstrTickStyle = CStr(2)
        If lstrTickStyle = 2 Then
            radMWBackGroundColor.Checked = True
        ElseIf lstrTickStyle = 0 Then
            radMWFontColorOnly.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Works like the interactive font picker, and it also preloads from changefontstring. The
    ''' result goes to the market-watch preview labels and is not persisted by SetFont.
    ''' </summary>
    Private Sub lblFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFont.Click

        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = False
        fdlgFontDialog.ShowHelp = False
        fdlgFontDialog.AllowVerticalFonts = False
        If Not changefontstring Is Nothing Then
            Dim sizeFont() As String = changefontstring.Split(","c)
            fdlgFontDialog.Font = New Font(sizeFont(0), CType(sizeFont(1), Single), CType(CType(sizeFont(2), Single), FontStyle), GraphicsUnit.Point)
        End If
        If DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
            If SupportRegular(fdlgFontDialog.Font) AndAlso SupportBold(fdlgFontDialog.Font) Then
                SetFont(fdlgFontDialog.Font.Name, CStr(fdlgFontDialog.Font.Size), fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, frmUserSettings.SetFontCalledFrom.MarketWatchFontSetting)
            Else
                MessageBox_Show(Me, "Please select a font that supports both Regular and Bold styles!", "", "", MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired to MouseHover, not MouseEnter, so the white highlight appears only after the pointer
    ''' rests on the font selector.
    ''' </summary>
    Private Sub LabelMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFont.MouseHover, _
                                      lblIndicesFontSelector.MouseHover, _
                                      lblListViewFontSelector.MouseHover

        CType(sender, Label).BackColor = Color.White
        CType(sender, Label).ForeColor = Color.Black

    End Sub
    Private Sub LabelMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFont.MouseLeave, _
                                      lblIndicesFontSelector.MouseLeave, _
                                      lblListViewFontSelector.MouseLeave

        ' Restores the theme color built from the global gintMajorGrade2 RGB values, with white
        ' text.
        CType(sender, Label).BackColor = Color.FromArgb(gintMajorGrade2R, gintMajorGrade2G, gintMajorGrade2B)
        CType(sender, Label).ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' The same behavior as Color_Label_Click. It is attached at runtime by LinkLabelClickHandler
    ''' to the tagged labels on the color tab.
    ''' </summary>
    Private Sub Label_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lblColors As Label = CType(sender, Label)
        cdlgColorDialog.Color = lblColors.BackColor
        If DialogResult.OK = cdlgColorDialog.ShowDialog Then
            lblColors.BackColor = cdlgColorDialog.Color
        End If
    End Sub
    ''' <summary>
    ''' Recurses only into controls whose type name equals TYPE_GROUP_BOX. Labels are matched by
    ''' exact type name, so Label subclasses and labels inside other containers are not wired.
    ''' </summary>
    Private Sub LinkLabelClickHandler(ByRef pobjControls As Control.ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType.ToString = TYPE_GROUP_BOX Then
                LinkLabelClickHandler(objControl.Controls)
            ElseIf objControl.GetType.ToString = "System.Windows.Forms.Label" Then
                If objControl.Tag <> "" Then
                    AddHandler CType(objControl, Label).Click, AddressOf Label_Click
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Uses the same traversal as LinkLabelClickHandler. For each tagged label, it reads the field
    ''' named by the label's accessible name as a signed ARGB integer. For example, "-16777216" is
    ''' opaque black.
    ''' </summary>
    Private Sub FillLabelsColorsFromRH(ByRef pobjControls As Control.ControlCollection)
        Dim objControl As Control, strColor As String
        For Each objControl In pobjControls
            If objControl.GetType.ToString = TYPE_GROUP_BOX Then
                FillLabelsColorsFromRH(objControl.Controls)
            ElseIf objControl.GetType.ToString = "System.Windows.Forms.Label" Then
                If objControl.Tag <> "" Then
                    strColor = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, CType(objControl, Label).AccessibleName)
                    CType(objControl, Label).BackColor = Color.FromArgb(CInt(strColor))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The name and value buffers are cleared first because SaveNamesValues only appends. Without
    ''' the reset, a second save would repeat every entry.
    ''' </summary>
    Private Sub SaveMWColorSettings()
        mstrNames = ""
        mstrValues = ""
        Try

            SaveNamesValues(tapMWColorSettings.Controls)

            ' The file is written before the market-watch settings are applied. Any exception is
            ' only logged, so the user gets no message if the save fails.
            SaveToFile()
            SetMarketWatchColorSettings()
        Catch ex As Exception
            Logger.WriteLog(" Error while saving ColorSettings " & ex.StackTrace)
            Logger.WriteLog(" Error while ColorSettings " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds two pipe-terminated lists in step, so the Nth name matches the Nth value. For
    ''' example, two tagged labels that are white and black add values "-1|-16777216|".
    ''' </summary>
    Private Sub SaveNamesValues(ByRef pobjControls As Control.ControlCollection)
        Dim objControl As Control

        For Each objControl In pobjControls
            If objControl.GetType.ToString = TYPE_GROUP_BOX Then 'is it GroupBox
                SaveNamesValues(objControl.Controls)
            ElseIf objControl.GetType.ToString = "System.Windows.Forms.Label" Then 'is it Label
                If objControl.Tag <> "" Then
                    mstrNames += objControl.AccessibleName & "|"
                    mstrValues += CStr(objControl.BackColor.ToArgb) & "|"
                End If
            ElseIf objControl.GetType.ToString = TYPE_RADIO_BUTTON Then 'is it Radio Button
                If objControl.Tag <> "" Then
                    mstrNames += objControl.AccessibleName & "|"
                    mstrValues += CStr(CType(objControl, cmpRadioButton).Checked) & "|"
                End If
            End If
        Next
    End Sub
#End Region

#End Region

#End Region

End Class
