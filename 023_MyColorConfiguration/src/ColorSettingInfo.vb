' A user control that edits one ColorInfo rule. Assigning ColorInfo fills the combo boxes, check
' boxes, text boxes, colour swatches and font label from that object. Clicks on the swatches and
' the font label open dialogs that update the held colours and the label font. SaveSettings copies
' every control value back into the same ColorInfo and hands it to a ColorController's EditInfo,
' logging when that returns False. CollectionCount must be set before ColorInfo, because filling
' the priority list reads it.
Imports Constants.General


Public Class ColorSettingInfo
    Inherits GUI.cmpUserControl

#Region "Variables & Properties"
    Private mobjBackColor As Color
    Private mobjForeColor As Color
    Private mobjColorInfo As ColorInfo
    ''' <summary>
    ''' Shared, so the user id is common to every instance: setting UserId on one control changes it
    ''' for all of them.
    ''' </summary>
    Private Shared mlngUserId As Long
    Private mintCollectionCount As Integer
    ''' <summary>
    ''' Shared flag that SaveSettings passes as the third ColorController constructor argument.
    ''' </summary>
    Public Shared IS_ZALRORO As Boolean

    Public Enum CurrentParameter
        FrontColor = 1
        BackColor = 2
    End Enum

    ''' <summary>
    ''' Setting this pushes the object's values into the controls at once. Setting Nothing leaves
    ''' the controls as they were.
    ''' </summary>
    Public Property ColorInfo() As ColorInfo
        Get
            Return mobjColorInfo
        End Get
        Set(ByVal pobjValue As ColorInfo)
            mobjColorInfo = pobjValue
            Me.SetValuesToControl()
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal plngValue As Long)
            mlngUserId = plngValue
        End Set
    End Property

    ''' <summary>
    ''' Number of priority slots offered. For example, 3 fills cboPriority with 1, 2 and 3.
    ''' </summary>
    Public Property CollectionCount() As Integer
        Get
            Return mintCollectionCount
        End Get
        Set(ByVal pintValue As Integer)
            mintCollectionCount = pintValue
        End Set
    End Property
#End Region

#Region "Private Functions & Subroutine"

    ''' <summary>
    ''' Each call appends the five operators, then selects the one equal to the passed string. An
    ''' empty or unmatched string selects nothing.
    ''' </summary>
    Private Sub SetCompareCondition(Optional ByVal pstrCompareCondition As String = "")

        cboCompareCondition.Items.Add(Equal)
        cboCompareCondition.Items.Add(GreatorThen)
        cboCompareCondition.Items.Add(GreatorThenEqualTo)
        cboCompareCondition.Items.Add(SmallerThen)
        cboCompareCondition.Items.Add(SmallerThenEqualTo)
        If pstrCompareCondition = Equal Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Equal)
        ElseIf pstrCompareCondition = GreatorThen Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(GreatorThen)
        ElseIf pstrCompareCondition = GreatorThenEqualTo Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(GreatorThenEqualTo)
        ElseIf pstrCompareCondition = SmallerThen Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(SmallerThen)
        ElseIf pstrCompareCondition = SmallerThenEqualTo Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(SmallerThenEqualTo)
        End If

    End Sub

    ''' <summary>
    ''' Index equals priority minus one. For example, count 4 and priority 2 gives items 1 to 4 and
    ''' index 1, which is "2". A priority outside 1 to CollectionCount throws when SelectedIndex is
    ''' set.
    ''' </summary>
    Private Sub SetPriority(ByVal pintPriority As Integer)

        Dim intCount As Integer
        For intCount = 0 To mintCollectionCount - 1
            cboPriority.Items.Add(intCount + 1)
        Next
        cboPriority.SelectedIndex = pintPriority - 1

    End Sub

    Private Sub lblFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFont.Click

        fdlngFontDialog.ShowColor = False
        fdlngFontDialog.ShowApply = False
        fdlngFontDialog.ShowEffects = True
        fdlngFontDialog.ShowHelp = False
        fdlngFontDialog.MaxSize = 72
        fdlngFontDialog.AllowVerticalFonts = False
        ' The dialog opens on the label's current font, so the user edits the existing choice.
        fdlngFontDialog.Font = New Font _
        (lblFont.Font.FontFamily, lblFont.Font.Size, lblFont.Font.Style, GraphicsUnit.Point)
        If (DialogResult.OK = fdlngFontDialog.ShowDialog(Me)) Then

            ' A chosen font is applied only if ColorInfo reports both Regular and Bold support.
            ' Otherwise the label keeps its old font.
            If ColorInfo.SupportRegular(fdlngFontDialog.Font) AndAlso ColorInfo.SupportBold(fdlngFontDialog.Font) Then
                SetFont(fdlngFontDialog.Font.Name, fdlngFontDialog.Font.Size, fdlngFontDialog.Font.Bold, fdlngFontDialog.Font.Italic)
            Else
                CommonDialog.MyMessage.Show("Please select a font that supports both Regular and Bold styles!",
                        "", "", CommonDialog.CustomDialogIcons.Information)

            End If

        End If

    End Sub

    ''' <summary>
    ''' The size arrives as text and is converted with CSng. Regular is zero, so adding the flags
    ''' combines them: italic and bold gives 2 + 1 = 3. If the conversion or the Font constructor
    ''' fails, the error is shown and the label is left unchanged.
    ''' </summary>
    Private Sub SetFont(ByVal pstrFont As String, _
                        ByVal pstrValue As String, ByVal pblnBold As Boolean, _
                        ByVal pblnItalic As Boolean)

        Dim lngFontStyle As FontStyle = FontStyle.Regular
        If (pblnItalic) Then
            lngFontStyle = lngFontStyle + FontStyle.Italic
        End If
        If (pblnBold) Then
            lngFontStyle = lngFontStyle + FontStyle.Bold
        End If
        Try
            lblFont.Font = New Font(pstrFont, CSng(pstrValue), lngFontStyle, GraphicsUnit.Point)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, GUI.Constants.MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

    End Sub

    Private Sub lblBackColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblBackColor.Click

        ' The local shadows the control field and is the clicked label. Its BackColor shows the
        ' colour, while mobjBackColor keeps it for GetValuesFromControl. Cancelling the dialog
        ' changes neither.
        Dim lblBackColor As Label = DirectCast(sender, Label)
        cdlgBackColorDialog.Color = lblBackColor.BackColor
        If (DialogResult.OK = cdlgBackColorDialog.ShowDialog()) Then
            lblBackColor.BackColor = cdlgBackColorDialog.Color
            mobjBackColor = cdlgBackColorDialog.Color
        End If

    End Sub

    Private Sub lblForeColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblForeColor.Click

        Dim lblForeColor As Label = DirectCast(sender, Label)
        ' The fore colour is also displayed as the label's BackColor, so the label acts as a
        ' swatch.
        cdlgForeColorDialog.Color = lblForeColor.BackColor
        If (DialogResult.OK = cdlgForeColorDialog.ShowDialog()) Then
            lblForeColor.BackColor = cdlgForeColorDialog.Color
            mobjForeColor = cdlgForeColorDialog.Color
        End If

    End Sub

    Private Sub SetValuesToControl()

        ' Priority is filled through SetPriority, which depends on mintCollectionCount already
        ' being set.
        If (Not mobjColorInfo Is Nothing) Then

            Me.SetCompareCondition(mobjColorInfo.ComparisonCondition)
            Me.SetPriority(mobjColorInfo.Priority)
            chkIsListView.Checked = mobjColorInfo.IsListView
            chkColumnId.Checked = mobjColorInfo.ColumnId
            txtDescription.Text = mobjColorInfo.Description
            txtColumnIdentifier.Text = mobjColorInfo.ColumnIdentifier
            txtComparisonValue.Text = mobjColorInfo.CompareValue
            mobjForeColor = mobjColorInfo.ForeColor
            lblForeColor.BackColor = mobjForeColor
            mobjBackColor = mobjColorInfo.BackColor
            lblBackColor.BackColor = mobjBackColor
            lblFont.Font = mobjColorInfo.Font

        End If

    End Sub

    ''' <summary>
    ''' Requires mobjColorInfo to be set, and writes into that same object rather than a copy.
    ''' </summary>
    Private Sub GetValuesFromControl()

        mobjColorInfo.Description = txtDescription.Text
        mobjColorInfo.IsListView = chkIsListView.Checked
        mobjColorInfo.ColumnId = chkColumnId.Checked
        mobjColorInfo.ColumnIdentifier = txtColumnIdentifier.Text
        ' Takes whatever text the combo shows, which may be empty if nothing was selected.
        mobjColorInfo.ComparisonCondition = cboCompareCondition.Text
        mobjColorInfo.CompareValue = txtComparisonValue.Text
        ' CType throws if cboPriority.Text is empty or not numeric.
        mobjColorInfo.Priority = CType(cboPriority.Text, Integer)
        mobjColorInfo.ForeColor = mobjForeColor
        mobjColorInfo.BackColor = mobjBackColor
        mobjColorInfo.Font = lblFont.Font

    End Sub
#End Region

#Region "Public Functions & Subroutine"

    Public Sub SaveSettings()

        Dim objController As ColorController
        ' Both branches differ only in the last argument, which equals IS_ZALRORO. A new
        ' controller is built for each save, using the shared user id.
        If Not IS_ZALRORO Then
            objController = New ColorController(mlngUserId, "", False)
        Else
            objController = New ColorController(mlngUserId, "", True)
        End If
        Dim blnRetVal As Boolean
        ' Control values must be copied into mobjColorInfo before EditInfo, or the old values
        ' would be saved.
        Me.GetValuesFromControl()
        blnRetVal = objController.EditInfo(mobjColorInfo)
        ' A False result is only logged, with the rule's description as prefix. Nothing is shown
        ' to the user or thrown.
        If Not blnRetVal Then
            Infrastructure.Logger.WriteLog(txtDescription.Text + " : - Sorry there has been some error while saving the settings !! ")
        End If

    End Sub

#End Region

End Class
