' Edits one colour rule: a column, a comparison condition and value, a priority, fore and back
' colours and a font. Assigning ColumnArray fills the column list and selects its first entry, and
' the selection handler then loads the first stored rule for that column from ColorInfoCollection
' or resets the controls to defaults. Leaving the comparison box loads the rule that matches both
' column and value. SaveSettings copies the controls into the current rule, shifts the priorities
' of the other rules and then adds or edits through a ColorController, while the delete link
' removes a stored rule through the same controller and from the collection.
Imports Constants
Imports Infrastructure
Imports CommonDialog

Partial Public Class ColorSettingInfoTemp
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Colours that GetValuesFromControl writes into the rule; the click handlers, SetValue,
    ''' SetValuesToControl and SetDefaultValue keep them equal to the swatch labels' BackColor.
    ''' </summary>
    Private mobjBackColor As System.Drawing.Color
    Private mobjForeColor As System.Drawing.Color
    ''' <summary>
    ''' Rule being edited. An ID above 0 marks a stored rule; SaveSettings replaces anything else
    ''' with a fresh ColorInfo.
    ''' </summary>
    Private mobjColorInfo As ColorInfo

    ''' <summary>
    ''' Shared, so every instance of this control holds one user id, and setting UserId on any
    ''' instance changes it for all.
    ''' </summary>
    Private Shared mlngUserId As Int64
    ''' <summary>
    ''' Number of priority entries SetPriority offers; the caller sets it through CollectionCount,
    ''' and it is not taken from ColorInfoCollection.
    ''' </summary>
    Private mintCollectionCount As Integer
    Private marrColumnColl() As String
    Public Shared IS_ZALRORO As Boolean
    Private mobjColorInfoCollection As ColorInfoCollection
    Private mobjColorController As ColorController
    ''' <summary>
    ''' SaveSettings sets this True on entry and False when it stops on a blank description, so
    ''' after the call it tells whether the save went ahead.
    ''' </summary>
    Public pblnColorSetValidate As Boolean = True
    Public Enum CurrentParameter
        FrontColor = 1
        BackColor = 2
    End Enum

    Public Property FormId_ForListViewColoring As Integer
    Public Property CalledFromUserSettings As Boolean

    ''' <summary>
    ''' Keeps this control's background equal to its parent's whenever the parent's changes.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.BackColor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub

    ''' <summary>
    ''' Assign ColorInfoCollection first: the selection change this setter raises looks up rules in
    ''' the collection and does nothing while it is empty or unset.
    ''' </summary>
    Public Property ColumnArray() As String()
        Get
            Return marrColumnColl
        End Get
        Set(ByVal value As String())
            marrColumnColl = value
            SetValuesToDropDown()
        End Set
    End Property


    ''' <summary>
    ''' Setting a rule shows it in the controls at once; setting Nothing resets only the condition
    ''' and priority.
    ''' </summary>
    Public Property ColorInfo() As ColorInfo
        Get

            Return mobjColorInfo

        End Get
        Set(ByVal value As ColorInfo)

            mobjColorInfo = value
            SetValuesToControl()

        End Set
    End Property

    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal value As ColorInfoCollection)
            mobjColorInfoCollection = value
        End Set
    End Property

    ''' <summary>
    ''' A controller assigned here is used by SaveSettings and the delete link; without one, each
    ''' builds its own.
    ''' </summary>
    Public Property SetColorController() As ColorController
        Get
            Return mobjColorController
        End Get
        Set(ByVal value As ColorController)
            mobjColorController = value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal value As Long)
            mlngUserId = value
        End Set
    End Property

    ''' <summary>
    ''' Read only when SetPriority next fills the list, so changing it does not refresh the priority
    ''' choices.
    ''' </summary>
    Public Property CollectionCount() As Integer
        Get
            Return mintCollectionCount
        End Get
        Set(ByVal value As Integer)
            mintCollectionCount = value
        End Set
    End Property

    ''' <summary>
    ''' The five operators are refilled on every call; a condition not among them, including the
    ''' default empty string, leaves no item selected after Items.Clear.
    ''' </summary>
    Private Sub SetCompareCondition(Optional ByVal pstrCompareCondition As String = "")

        With cboCompareCondition
            .Items.Clear()
            .Items.Add(General.Equal)
            .Items.Add(General.GreatorThen)
            .Items.Add(General.GreatorThenEqualTo)
            .Items.Add(General.SmallerThen)
            .Items.Add(General.SmallerThenEqualTo)

            If pstrCompareCondition = General.Equal Then
                .SelectedIndex = .Items.IndexOf(General.Equal)
            ElseIf pstrCompareCondition = General.GreatorThen Then
                .SelectedIndex = .Items.IndexOf(General.GreatorThen)
            ElseIf pstrCompareCondition = General.GreatorThenEqualTo Then
                .SelectedIndex = .Items.IndexOf(General.GreatorThenEqualTo)
            ElseIf pstrCompareCondition = General.SmallerThen Then
                .SelectedIndex = .Items.IndexOf(General.SmallerThen)
            ElseIf pstrCompareCondition = General.SmallerThenEqualTo Then
                .SelectedIndex = .Items.IndexOf(General.SmallerThenEqualTo)
            End If
        End With


    End Sub

    ''' <summary>
    ''' Offers 1 to mintCollectionCount, or just 1 when the count is 0, and selects index priority
    ''' minus 1. With count 3 and priority 2 the items are 1, 2, 3 and index 1 shows 2. Priority 0
    ''' gives index -1 and no selection; a priority above the item count throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SetPriority(ByVal pintPriority As Integer)

        With cboPriority
            .Items.Clear()

            For lngIndex As Integer = 0 To mintCollectionCount - 1
                .Items.Add(lngIndex + 1)
            Next

            If mintCollectionCount = 0 Then
                .Items.Add(1)
            End If

            .SelectedIndex = pintPriority - 1
        End With


    End Sub

    ''' <summary>
    ''' The dialog opens on the swatch label's current font. Effects are shown, but SetFont keeps
    ''' only bold and italic, so underline or strikeout picked here is dropped.
    ''' </summary>
    Private Sub lblFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFont.Click
        fdlngFontDialog.ShowColor = False
        fdlngFontDialog.ShowApply = False
        fdlngFontDialog.ShowEffects = True
        fdlngFontDialog.ShowHelp = False
        fdlngFontDialog.MaxSize = 72
        fdlngFontDialog.AllowVerticalFonts = False

        'setting current font on dialog
        fdlngFontDialog.Font = New System.Drawing.Font(lblFont.Font.FontFamily, _
         lblFont.Font.Size, lblFont.Font.Style, System.Drawing.GraphicsUnit.Point)

        'showing dialog
        If DialogResult.OK = fdlngFontDialog.ShowDialog(Me) Then
            ' Only a font that ColorInfo reports as supporting both Regular and Bold is taken;
            ' otherwise the label keeps its old font.
            If MyColorConfiguration.ColorInfo.SupportRegular(fdlngFontDialog.Font) AndAlso MyColorConfiguration.ColorInfo.SupportBold(fdlngFontDialog.Font) Then
                SetFont(fdlngFontDialog.Font.Name, CStr(fdlngFontDialog.Font.Size), fdlngFontDialog.Font.Bold, fdlngFontDialog.Font.Italic)
            Else
                MyMessage.Show("Please select a font that supports both Regular and Bold styles!", "", "", CommonDialog.CustomDialogIcons.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the label font from the name, size text and two flags. Starting from Regular (0)
    ''' and adding each flag once gives the same value as Or: bold and italic give 0 + 1 + 2 = 3,
    ''' Bold Or Italic.
    ''' </summary>
    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean)

        Dim objFontStyle As System.Drawing.FontStyle = FontStyle.Regular

        If pblnItalic = True Then
            objFontStyle += FontStyle.Italic
        End If

        If pblnBold = True Then
            objFontStyle += FontStyle.Bold
        End If

        Try
            ' The size arrives as text from CStr and goes back through CSng; if the font cannot be
            ' built, the error is shown and the label keeps its previous font.
            lblFont.Font = New Drawing.Font(pstrFont, CSng(pstrValue), objFontStyle, _
                                             GraphicsUnit.Point)
        Catch ex As Exception
            MyMessage.Show(ex.Message, GUI.Constants.MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The swatch label is both the display and the source of the colour; the dialog starts from
    ''' it, and Cancel changes nothing.
    ''' </summary>
    Private Sub lblBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBackColor.Click

        Dim objLabel As Label = DirectCast(sender, Label)
        cdlgBackColorDialog.Color = objLabel.BackColor

        If DialogResult.OK = cdlgBackColorDialog.ShowDialog Then
            objLabel.BackColor = cdlgBackColorDialog.Color
            mobjBackColor = cdlgBackColorDialog.Color
        End If

    End Sub

    ''' <summary>
    ''' The fore colour is shown as the swatch's BackColor, not its ForeColor, so the dialog is
    ''' seeded from BackColor as well.
    ''' </summary>
    Private Sub lblForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblForeColor.Click

        Dim objLabel As Label = DirectCast(sender, Label)
        cdlgForeColorDialog.Color = objLabel.BackColor

        If DialogResult.OK = cdlgForeColorDialog.ShowDialog Then
            objLabel.BackColor = cdlgForeColorDialog.Color
            mobjForeColor = cdlgForeColorDialog.Color
        End If

    End Sub

    ''' <summary>
    ''' With no rule, only the condition and priority are reset. Description, value, swatches and
    ''' font keep what they had, and the colours to save are those the swatches show.
    ''' </summary>
    Private Sub SetValuesToControl()

        If mobjColorInfo IsNot Nothing Then

            SetCompareCondition(mobjColorInfo.ComparisonCondition)
            SetPriority(mobjColorInfo.Priority)
            chkIsListView.Checked = mobjColorInfo.IsListView
            chkColumnId.Checked = mobjColorInfo.ColumnId
            txtDescription.Text = mobjColorInfo.Description
            ' The column is matched ignoring case; one that is not in the list gives -1, which leaves
            ' nothing selected.
            cboColumnIdentifier.SelectedIndex = cboColumnIdentifier.FindStringExact(mobjColorInfo.ColumnIdentifier)
            txtComparisonValue.Text = mobjColorInfo.CompareValue
            mobjForeColor = mobjColorInfo.ForeColor
            lblForeColor.BackColor = mobjForeColor
            mobjBackColor = mobjColorInfo.BackColor
            lblBackColor.BackColor = mobjBackColor
            lblFont.Font = mobjColorInfo.Font
        Else
            SetCompareCondition("")
            SetPriority(1)
            mobjForeColor = lblForeColor.BackColor
            mobjBackColor = lblBackColor.BackColor

        End If

    End Sub

    ''' <summary>
    ''' The list is filled anew from the array. Selecting index 0 raises SelectedIndexChanged, which
    ''' may load a stored rule.
    ''' </summary>
    Private Sub SetValuesToDropDown()

        ' A null or empty array leaves the list and its selection as they were.
        If marrColumnColl IsNot Nothing AndAlso marrColumnColl.Length > 0 Then
            cboColumnIdentifier.Items.Clear()
            For lngIndex As Integer = 0 To marrColumnColl.Length - 1
                cboColumnIdentifier.Items.Add(marrColumnColl(lngIndex).ToString)
            Next
            cboColumnIdentifier.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Needs a non-null mobjColorInfo and a selected column, since SelectedItem is read without a
    ''' check. Priority is parsed from the combo text by CInt, and ShowInfo is always set True.
    ''' </summary>
    Private Sub GetValuesFromControl()

        mobjColorInfo.FormId = FormId_ForListViewColoring
        mobjColorInfo.Description = txtDescription.Text
        mobjColorInfo.IsListView = chkIsListView.Checked
        mobjColorInfo.ShowInfo = True
        mobjColorInfo.ColumnId = chkColumnId.Checked
        mobjColorInfo.ColumnIdentifier = cboColumnIdentifier.SelectedItem.ToString.Trim
        mobjColorInfo.ComparisonCondition = cboCompareCondition.Text
        mobjColorInfo.CompareValue = txtComparisonValue.Text
        mobjColorInfo.Priority = CInt(cboPriority.Text)
        mobjColorInfo.ForeColor = mobjForeColor
        mobjColorInfo.BackColor = mobjBackColor
        mobjColorInfo.Font = lblFont.Font
    End Sub


    Public Sub SaveSettings()
        pblnColorSetValidate = True
        ' A controller is built here only when none was assigned through SetColorController;
        ' IS_ZALRORO picks its last argument.
        If mobjColorController Is Nothing Then
            If Not IS_ZALRORO Then
                mobjColorController = New ColorController(mlngUserId, "", False)
            Else
                mobjColorController = New ColorController(mlngUserId, "", True)
            End If
        End If
        ' An unsaved rule is swapped for a fresh ColorInfo, so only what the controls show is
        ' stored.
        If mobjColorInfo Is Nothing OrElse Not (mobjColorInfo.ID > 0) Then
            mobjColorInfo = New ColorInfo
        End If
        mobjColorInfo.Description = txtDescription.Text
        ' IsNullOrWhiteSpace already covers null and empty; a description of spaces alone is
        ' refused as well, before any value or priority changes.
        If String.IsNullOrEmpty(mobjColorInfo.Description) OrElse String.IsNullOrWhiteSpace(mobjColorInfo.Description) Then
            MyMessage.Show("Description can not be blank.", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
            txtDescription.Focus()
            pblnColorSetValidate = False
            Return
        End If


        GetValuesFromControl()


        ' Runs after GetValuesFromControl, so the compared Priority is the one picked in
        ' cboPriority. Every other rule at or below that number moves up by one; with 2 chosen,
        ' existing 1, 2, 3 become 2, 3, 3.
        For Each objColorInfo As ColorInfo In mobjColorInfoCollection

            ' IsNot compares references, so the edited rule is not shifted if it is already in the
            ' collection; a new rule is not yet in it.
            If objColorInfo IsNot mobjColorInfo AndAlso mobjColorInfo.Priority >= objColorInfo.Priority Then
                objColorInfo.Priority += 1
            End If
        Next

        ' ID 0 means a new rule, which goes to AddInfo together with the collection; otherwise
        ' EditInfo updates it. A failure in either is only logged, and pblnColorSetValidate stays
        ' True.
        If mobjColorInfo.ID = 0 Then
            If Not mobjColorController.AddInfo(mobjColorInfo, mobjColorInfoCollection) Then
                Logger.WriteLog(txtDescription.Text & " : - Sorry there has been some error while saving the settings !! ")
            End If
        Else

            If Not mobjColorController.EditInfo(mobjColorInfo) Then
                Logger.WriteLog(txtDescription.Text & "1")
            End If

        End If

    End Sub


    ''' <summary>
    ''' With no rules loaded, selecting a column changes nothing. Otherwise the first rule for that
    ''' column, whatever its compare value, is loaded; a column with no rule clears description and
    ''' value, drops the current rule and restores defaults, keeping the font.
    ''' </summary>
    Private Sub cboColumnIdentifier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColumnIdentifier.SelectedIndexChanged
        Try
            If mobjColorInfoCollection IsNot Nothing AndAlso mobjColorInfoCollection.Count > 0 Then
                If cboColumnIdentifier.SelectedItem IsNot Nothing AndAlso cboColumnIdentifier.SelectedItem.ToString.Trim <> "" Then
                    If GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim) Is Nothing Then
                        txtComparisonValue.Text = ""
                        txtDescription.Text = ""
                        mobjColorInfo = Nothing
                        SetDefaultValue()
                    Else
                        SetValue(GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim))
                    End If
                Else
                    txtComparisonValue.Text = ""
                    txtDescription.Text = ""
                    mobjColorInfo = Nothing
                    SetDefaultValue()
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in cboColumnIdentifier_SelectedIndexChanged : " & ex.Message)
            Logger.WriteLog("Error in cboColumnIdentifier_SelectedIndexChanged : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' When no rule matches, the current rule is dropped and the delete link hidden, so
    ''' SaveSettings will add a new rule with what the controls show. A match replaces every
    ''' control, including description, colours and font.
    ''' </summary>
    Private Sub txtComparisonValue_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComparisonValue.Leave

        Try
            If mobjColorInfoCollection Is Nothing OrElse mobjColorInfoCollection.Count <= 0 Then
                Return
            End If
            ' An empty value leaves the form as it is. Otherwise the rule matching both the column
            ' and this value is loaded; with none, the values chosen stay for a new rule.
            If txtComparisonValue.Text.Trim <> "" AndAlso txtComparisonValue.Text.Length > 0 Then
                If cboColumnIdentifier.SelectedItem IsNot Nothing AndAlso cboColumnIdentifier.SelectedItem.ToString.Trim <> "" Then
                    If GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim, txtComparisonValue.Text.Trim) Is Nothing Then
                        mobjColorInfo = Nothing
                        llblDelete.Visible = False
                    Else
                        SetValue(GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim, txtComparisonValue.Text.Trim))
                    End If
                Else
                    mobjColorInfo = Nothing
                    SetDefaultValue()
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in txtComparisonValue_Leave : " & ex.Message)
            Logger.WriteLog("Error in txtComparisonValue_Leave : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Makes the given rule current, shows all its values and offers deletion; Nothing changes
    ''' nothing.
    ''' </summary>
    Private Sub SetValue(ByVal pobjColorInfo As ColorInfo)

        If pobjColorInfo IsNot Nothing Then
            mobjColorInfo = pobjColorInfo
            SetCompareCondition(pobjColorInfo.ComparisonCondition)
            SetPriority(pobjColorInfo.Priority)
            chkIsListView.Checked = pobjColorInfo.IsListView
            chkColumnId.Checked = pobjColorInfo.ColumnId
            txtDescription.Text = pobjColorInfo.Description
            cboColumnIdentifier.SelectedIndex = cboColumnIdentifier.FindStringExact(pobjColorInfo.ColumnIdentifier)
            txtComparisonValue.Text = pobjColorInfo.CompareValue

            mobjForeColor = pobjColorInfo.ForeColor
            lblForeColor.BackColor = mobjForeColor
            mobjBackColor = pobjColorInfo.BackColor
            lblBackColor.BackColor = mobjBackColor

            lblFont.Font = pobjColorInfo.Font
            llblDelete.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Defaults are Equal, priority 1, both check boxes ticked, black text on WhiteSmoke, and no
    ''' delete link. Description, comparison value, column and font are left alone, so callers clear
    ''' the text boxes themselves.
    ''' </summary>
    Private Sub SetDefaultValue()

        cboCompareCondition.Items.Clear()
        cboCompareCondition.Items.Add(General.Equal)
        cboCompareCondition.Items.Add(General.GreatorThen)
        cboCompareCondition.Items.Add(General.GreatorThenEqualTo)
        cboCompareCondition.Items.Add(General.SmallerThen)
        cboCompareCondition.Items.Add(General.SmallerThenEqualTo)
        cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(General.Equal)
        SetPriority(1)
        chkIsListView.Checked = True
        chkColumnId.Checked = True
        mobjForeColor = Color.Black
        lblForeColor.BackColor = mobjForeColor
        mobjBackColor = Color.WhiteSmoke
        lblBackColor.BackColor = mobjBackColor
        llblDelete.Visible = False

    End Sub

    ''' <summary>
    ''' The first match wins. The column is matched case-insensitively, as it is stored upper-cased,
    ''' and the compare value trimmed and case-insensitively.
    ''' </summary>
    Public Function GetColorInfoFromColIDAndComVal(ByVal pstrColIdf As String, ByVal pstrCompareVal As String) As ColorInfo
        If mobjColorInfoCollection IsNot Nothing Then
            For Each objColorInfo As ColorInfo In mobjColorInfoCollection
                If objColorInfo.ColumnIdentifier.ToUpper = pstrColIdf.ToUpper AndAlso objColorInfo.CompareValue.Trim.ToUpper = pstrCompareVal.Trim.ToUpper Then
                    Return objColorInfo
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches the column alone, ignoring case, and returns the first rule for it whatever its
    ''' compare value; Nothing when no collection is set or none match.
    ''' </summary>
    Public Function GetColorInfoFromColIDAndComVal(ByVal pstrColIdf As String) As ColorInfo
        If mobjColorInfoCollection IsNot Nothing Then
            For Each objColorInfo As ColorInfo In mobjColorInfoCollection
                If objColorInfo.ColumnIdentifier.ToUpper = pstrColIdf.ToUpper Then
                    Return objColorInfo
                End If
            Next
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Deletes only a stored rule (ID above 0) and only after the user answers Yes; a failed delete
    ''' is only logged and the form is left as it was. The controller is built the same way
    ''' SaveSettings builds it.
    ''' </summary>
    Private Sub llblDelete_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblDelete.LinkClicked

        Try
            If mobjColorController Is Nothing Then
                If Not IS_ZALRORO Then
                    mobjColorController = New ColorController(mlngUserId, "", False)
                Else
                    mobjColorController = New ColorController(mlngUserId, "", True)
                End If
            End If
            If mobjColorInfo IsNot Nothing AndAlso mobjColorInfo.ID > 0 Then
                If MyMessage.Show("Are you sure you want delete colorsetting?", "", "", CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    If Not mobjColorController.DeleteInfo(mobjColorInfo) Then
                        Logger.WriteLog(txtDescription.Text & " : - Sorry there has been some error while Delete the ColorInfo!! ")
                    Else
                        ' The rule also leaves this form's list, and the form no longer holds it.
                        CType(mobjColorInfoCollection, IList).Remove(mobjColorInfo)
                        txtComparisonValue.Text = ""
                        txtDescription.Text = ""
                        mobjColorInfo = Nothing
                        SetDefaultValue()
                        ' Refilling the list selects the first column again, which may load that
                        ' column's first remaining rule.
                        SetValuesToDropDown()
                    End If

                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In Delete Click : " & ex.Message)
        End Try

    End Sub

End Class
