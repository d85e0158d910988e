''' <summary>
''' The dialog MyMessage fills and shows. It is a Windows Forms window, so it runs wherever the program
''' runs; its parts answer the members MyMessage sets on them (Visibility, Source, IsDefault, IsCancel).
''' </summary>
Friend Class CustomDialogWindow
    Inherits Form

    ''' <summary>
    ''' This label is never put in the layout; OnLoad copies its text into the window title.
    ''' </summary>
    Friend tbCaption As New DialogText
    Friend imgInstructionIcon As New DialogImage
    Friend tbInstructionHeading As New DialogText With {.Font = New Font(SystemFonts.MessageBoxFont, FontStyle.Bold)}
    Friend tbInstructionText As New DialogText
    Friend expAdditionalDetails As New DialogExpander
    Friend tbAdditionalDetailsText As New DialogText
    Friend imgFooterIcon As New DialogImage
    Friend tbFooterText As New DialogText
    Friend btnOK As New DialogButton With {.Text = "OK"}
    Friend btnYes As New DialogButton With {.Text = "Yes"}
    Friend btnNo As New DialogButton With {.Text = "No"}
    Friend btnCancel As New DialogButton With {.Text = "Cancel"}
    ''' <summary>
    ''' Milliseconds; zero or less leaves the buttons enabled from the start.
    ''' </summary>
    Private mintButtonsDisabledDelay As Integer
    ''' <summary>
    ''' Stays None unless Button_Click sets it, so closing from the title bar or Alt+F4 reports
    ''' None.
    ''' </summary>
    Private menmCustomDialogResult As CustomDialogResults = CustomDialogResults.None

    Public Sub New(ByVal pintButtonsDisabledDelay As Integer)
        mintButtonsDisabledDelay = pintButtonsDisabledDelay
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        KeyPreview = True
        ' Top-down column: heading row (icon and bold heading), instruction text, details
        ' expander, footer row (icon and text), then the buttons row.
        Dim objLayout As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Padding = New Padding(8)}
        Dim objHeading As New FlowLayoutPanel With {.AutoSize = True}
        objHeading.Controls.AddRange(New Control() {imgInstructionIcon, tbInstructionHeading})
        expAdditionalDetails.Controls.Add(tbAdditionalDetailsText)
        Dim objFooter As New FlowLayoutPanel With {.AutoSize = True}
        objFooter.Controls.AddRange(New Control() {imgFooterIcon, tbFooterText})
        Dim objButtons As New FlowLayoutPanel With {.AutoSize = True, .Anchor = AnchorStyles.Right}
        For Each objButton As DialogButton In New DialogButton() {btnOK, btnYes, btnNo, btnCancel}
            ' Gives names such as "btnOK" and "btnYes".
            objButton.Name = "btn" & objButton.Text
            ' All four buttons share one handler, which tells them apart by reference.
            AddHandler objButton.Click, AddressOf Button_Click
            objButtons.Controls.Add(objButton)
        Next
        objLayout.Controls.AddRange(New Control() {objHeading, tbInstructionText, expAdditionalDetails, objFooter, objButtons})
        Controls.Add(objLayout)
    End Sub

    ''' <summary>The button the user pressed; None when the window is closed another way.</summary>
    Public ReadOnly Property CustomDialogResult As CustomDialogResults
        Get
            Return menmCustomDialogResult
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Text = tbCaption.Text
        ' Done here, not in the constructor, because IsDefault and IsCancel are False when the
        ' window is built and are set by the caller afterwards; with no flagged button Find
        ' returns Nothing and Enter or Escape press nothing.
        AcceptButton = DialogButton.Find(Me, True)
        CancelButton = DialogButton.Find(Me, False)
        ' For example a delay of 3000 keeps all four buttons disabled for about three seconds
        ' after the window loads.
        If mintButtonsDisabledDelay > 0 Then
            SetButtonsEnabled(False)
            Dim objTimer As New Timer With {.Interval = mintButtonsDisabledDelay}
            ' The Windows Forms timer ticks on the UI thread, and the handler disposes it on the
            ' first tick, so the buttons are re-enabled exactly once.
            AddHandler objTimer.Tick, Sub()
                                          objTimer.Dispose()
                                          SetButtonsEnabled(True)
                                      End Sub
            objTimer.Start()
        End If
        ' Called last so Load handlers see the title and the accept and cancel buttons already
        ' set.
        MyBase.OnLoad(e)
    End Sub

    Private Sub SetButtonsEnabled(ByVal pblnEnabled As Boolean)
        For Each objButton As DialogButton In New DialogButton() {btnOK, btnYes, btnNo, btnCancel}
            objButton.Enabled = pblnEnabled
        Next
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Select Case True takes the first case whose condition holds; any other sender, which
        ' here is only btnCancel, gives Cancel.
        Select Case True
            Case sender Is btnOK : menmCustomDialogResult = CustomDialogResults.OK
            Case sender Is btnYes : menmCustomDialogResult = CustomDialogResults.Yes
            Case sender Is btnNo : menmCustomDialogResult = CustomDialogResults.No
            Case Else : menmCustomDialogResult = CustomDialogResults.Cancel
        End Select
        ' The result is stored before closing, so a caller reading CustomDialogResult after
        ' ShowDialog sees it.
        Close()
    End Sub
End Class

''' <summary>Shown or collapsed, as MyMessage sets its dialog parts.</summary>
Friend Enum Visibility
    Visible
    Hidden
    Collapsed
End Enum

Friend Class DialogText
    Inherits Label
    Public Sub New()
        AutoSize = True
        ' Width capped at 480 with height 0 (no limit): long text wraps at 480 pixels and the
        ' label grows downward.
        MaximumSize = New Size(480, 0)
    End Sub
    Public WriteOnly Property Visibility As Visibility
        Set(ByVal value As Visibility)
            ' Only Visible shows the part; Hidden and Collapsed both hide it, and the flow layout
            ' gives a hidden control no space.
            Visible = (value = CommonDialog.Visibility.Visible)
        End Set
    End Property
End Class

Friend Class DialogImage
    Inherits PictureBox
    Public Sub New()
        ' Zoom scales the icon into the 32 by 32 box keeping its aspect ratio.
        Size = New Size(32, 32)
        SizeMode = PictureBoxSizeMode.Zoom
    End Sub
    Public WriteOnly Property Visibility As Visibility
        Set(ByVal value As Visibility)
            Visible = (value = CommonDialog.Visibility.Visible)
        End Set
    End Property
    ''' <summary>Loads the icon file named by the image, when it ships beside the program.</summary>
    Public WriteOnly Property Source As Media.Imaging.BitmapImage
        Set(ByVal value As Media.Imaging.BitmapImage)
            ' The image's original string is joined to the program folder; if it is already a
            ' rooted path, Path.Combine returns it unchanged.
            Dim strPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, value.UriSource.OriginalString)
            ' A missing file leaves the current image and raises no error.
            If IO.File.Exists(strPath) Then Image = Image.FromFile(strPath)
        End Set
    End Property
End Class

''' <summary>The additional details: a "Details" box that opens to show its text.</summary>
Friend Class DialogExpander
    Inherits FlowLayoutPanel
    ''' <summary>
    ''' WithEvents lets the Handles clause below wire CheckedChanged.
    ''' </summary>
    Private WithEvents chkDetails As New CheckBox With {.Text = "Details", .AutoSize = True}
    Public Sub New()
        FlowDirection = FlowDirection.TopDown
        AutoSize = True
        Controls.Add(chkDetails)
    End Sub
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        ' Controls added later, such as the details text, take the box's current state, so they
        ' start hidden while it is unchecked.
        If e.Control IsNot chkDetails Then e.Control.Visible = chkDetails.Checked
    End Sub
    Private Sub chkDetails_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDetails.CheckedChanged
        ' Shows or hides every child except the check box itself.
        For Each objControl As Control In Controls
            If objControl IsNot chkDetails Then objControl.Visible = chkDetails.Checked
        Next
    End Sub
    Public WriteOnly Property Visibility As Visibility
        Set(ByVal value As Visibility)
            Visible = (value = CommonDialog.Visibility.Visible)
        End Set
    End Property
End Class

Friend Class DialogButton
    Inherits Button
    Public WriteOnly Property Visibility As Visibility
        Set(ByVal value As Visibility)
            Visible = (value = CommonDialog.Visibility.Visible)
        End Set
    End Property
    ''' <summary>Pressed by Enter.</summary>
    Public Property IsDefault As Boolean
    ''' <summary>Pressed by Escape.</summary>
    Public Property IsCancel As Boolean
    ''' <summary>
    ''' Checks OK, Yes, No, Cancel in that order and returns the first flagged, so if two are
    ''' flagged the earlier wins; Nothing when none is.
    ''' </summary>
    Friend Shared Function Find(ByVal pobjWindow As CustomDialogWindow, ByVal pblnDefault As Boolean) As DialogButton
        For Each objButton As DialogButton In New DialogButton() {pobjWindow.btnOK, pobjWindow.btnYes, pobjWindow.btnNo, pobjWindow.btnCancel}
            If If(pblnDefault, objButton.IsDefault, objButton.IsCancel) Then Return objButton
        Next
        Return Nothing
    End Function
End Class

Namespace Media.Imaging
    ''' <summary>An icon image named by its file.</summary>
    Friend Class BitmapImage
        ''' <summary>
        ''' Set once by the constructor; DialogImage.Source reads its original string as a file
        ''' path.
        ''' </summary>
        Public ReadOnly UriSource As Uri
        Public Sub New(ByVal pobjUriSource As Uri)
            UriSource = pobjUriSource
        End Sub
    End Class
End Namespace
