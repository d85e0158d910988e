' Lets an administrator write an alert message, send it to everyone, one user, several users or
' groups, and keep a read-only log of sent messages that can be saved to a file or printed.
' Sending fills two parallel name/value arrays indexed by MessageParameters and posts them with
' GetDataFromServer. The server reply reaches AsynchronousSendMessage through a delegate, and that
' method appends the log line. mstrSentMessage is shared between the send and the reply handler.
' The recipient selector decides which input is shown, and both search dialogs write their
' selection into txtClientId.
Imports System.IO
Imports System.Drawing.Printing
Imports CommonDialog
Imports System.Text
Imports RecordSplitter
Imports Constants


Public Class frmAdminMessages

    ''' <summary>
    ''' Preset recipient kind. It only takes effect if set before Load, which selects the matching
    ''' cmbSelect item.
    ''' </summary>
    Private pstrUser As String
    Public Property SETUSERSTRING() As String
        Get
            Return Me.pstrUser
        End Get
        Set(ByVal value As String)
            pstrUser = value
        End Set
    End Property

    ''' <summary>
    ''' Preset recipient text, copied into txtClientId on Load.
    ''' </summary>
    Private pstrClientId As String
    Public Property SETCLIENTID() As String
        Get
            Return Me.pstrClientId
        End Get
        Set(ByVal value As String)
            pstrClientId = value
        End Set
    End Property

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Gives the slot of each field in the two parallel arrays below. btnSend_Click fills slots 0
    ''' to 3.
    ''' </summary>
    Enum MessageParameters
        UserName
        Message
        MessageType
        Groups
        SIZE
    End Enum
    ''' <summary>
    ''' A name and its value share the same index, and the two arrays are posted together.
    ''' </summary>
    Private mstrMessagesParameters(6) As String
    Private mstrMessagesValues(6) As String
    Private lstrMessage As String
    ''' <summary>
    ''' Holds the text as it was when sent, so the reply echoes that text even if the box has been
    ''' edited while the reply was pending.
    ''' </summary>
    Private mstrSentMessage As String
    Private Delegate Sub delSendmessages()
    Private mobjfrmSearchGroups As frmSearchGroups
    Private mobjfrmSearchUsers As Search.frmUserSearch
    ''' <summary>
    ''' Index into lstMessages.Lines of the first line of the next page. It is set to 0 before a
    ''' print job and again after the last page.
    ''' </summary>
    Private mintPrintLineIndex As Integer

    ''' <summary>
    ''' Runs on key-up, so the Send button state reflects the text after the key has been applied.
    ''' </summary>
    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp
        Try
            If Len(txtMessage.Text) > 0 Then
                btnSend.Enabled = True

            Else
                btnSend.Enabled = False
            End If
        Catch ex As Exception
            Call ExceptionHandler(gstrMyTitle, "txtMessage_KeyUp", ex)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Dim str_Message As String
            mstrMessagesParameters(MessageParameters.UserName) = UserAlertMessageBean.f_UserName
            ' When the target is "All", the user value is sent as "-1" instead of a list of names.
            If txtClientId.Text = "All" Then
                mstrMessagesValues(MessageParameters.UserName) = CStr(-1)
            Else

                ' Strips the single trailing comma left by the user search, so "ann,bob," becomes
                ' "ann,bob".
                mstrMessagesValues(MessageParameters.UserName) = IIf(txtClientId.Text.EndsWith(","), txtClientId.Text.Remove(txtClientId.Text.Length - 1), txtClientId.Text)
            End If

            mstrMessagesParameters(MessageParameters.Message) = UserAlertMessageBean.f_Message
            ' The percent sign is escaped first, so a literal "%" reaches the server as "%25" and
            ' is not read as an escape. Each CR LF pair then becomes the newline replacement
            ' character.
            str_Message = txtMessage.Text.Replace("%", "%25").Replace(vbCrLf, Constants.General.NewLineReplacementCharacter)
            mstrMessagesValues(MessageParameters.Message) = str_Message

            mstrMessagesParameters(MessageParameters.MessageType) = UserAlertMessageBean.f_MessageType
            ' Type 3 is Admin, as Open Alert Messages asks for it (frmUserAlertMessages.MessageType).
            mstrMessagesValues(MessageParameters.MessageType) = "3"


            mstrMessagesParameters(MessageParameters.Groups) = "TOGROUP"

            ' The group flag is "Y" only for the "Groups" target. "All", "User" and "Multiple
            ' Users" send "N".
            If cmbSelect.Text = "Groups" Then
                mstrMessagesValues(MessageParameters.Groups) = "Y"
            Else
                mstrMessagesValues(MessageParameters.Groups) = "N"
            End If

            ' The arrays are already filled when this check runs. An empty message stops here
            ' without any request being made.
            If txtMessage.Text = "" Then
                CommonDialog.MyMessage.Show("Please enter a Message", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            ' The reply is handled by AsynchronousSendMessage through this delegate, not in this
            ' method.
            Dim dellatestnews As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf AsynchronousSendMessage)
            Dim strResult As String
            ' Captured before the request so the reply handler logs exactly this text.
            mstrSentMessage = txtMessage.Text
            strResult = GetDataFromServer(AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, mstrMessagesParameters, mstrMessagesValues, False, dellatestnews, False, "")
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call ExceptionHandler(gstrMyTitle, "btnSend_Click", ex)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub AddMessages(ByVal pstrMessage As String)
        lstMessages.AddLineToRichTextBox(pstrMessage + vbNewLine)
    End Sub

    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtMessage.KeyDown
        ' Enter goes through the same click handler, so the empty-message check still applies.
        If e.KeyCode = Keys.Enter Then btnSend_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Each target choice shows only its own input. "All" fills "All", which btnSend_Click maps to
    ''' "-1". "User" swaps in the back-office ID control. "Multiple Users" and "Groups" show the
    ''' search button, and the note appears only for "Multiple Users".
    ''' </summary>
    Private Sub cmbSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmbSelect.SelectedIndexChanged
        Try
            ' Restores the default visibility first, so each branch only changes what differs from
            ' it.
            txtClientId.Visible = True
            ctlBackOfficeID.Visible = False
            If cmbSelect.Text = "All" Then
                txtClientId.Text = "All"
                btnSearchGroups.Visible = False
                lblNote.Visible = False
            ElseIf cmbSelect.Text = "User" Then
                txtClientId.Visible = False
                ctlBackOfficeID.Visible = True
                txtClientId.Text = ""
                ctlBackOfficeID.SetTxtBackOfficeId = ""
                ctlBackOfficeID.Focus()
                btnSearchGroups.Visible = False
                lblNote.Visible = False
            ElseIf cmbSelect.Text = "Multiple Users" Then
                txtClientId.Text = ""
                txtClientId.Focus()
                btnSearchGroups.Visible = True
                lblNote.Visible = True
            Else
                txtClientId.Text = ""
                txtClientId.Focus()
                btnSearchGroups.Visible = True
                lblNote.Visible = False
            End If
        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "cmbSelect_SelectedIndexChanged", ex)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmAdminMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops the global reference to this form once it closes.
        gfrmAdminMessages = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oStreamWriter As StreamWriter = Nothing

        Dim objSaveChartDialog As New SaveFileDialog
        Try

            objSaveChartDialog.AddExtension = True
            objSaveChartDialog.DefaultExt = "*.csv"
            objSaveChartDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"

            ' Cancelling the dialog leaves the method before any file is touched.
            If (objSaveChartDialog.ShowDialog <> System.Windows.Forms.DialogResult.OK) Then

                Exit Sub
            End If

        Catch ex As Exception
            Call ExceptionHandler(gstrMyTitle, "btnSave_Click", ex)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Try

            If objSaveChartDialog.CheckPathExists Then
                If objSaveChartDialog.CheckFileExists Then

                End If

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Dim strFileName As String
                strFileName = objSaveChartDialog.FileName

                ' The False argument makes the writer overwrite an existing file rather than
                ' append to it.
                oStreamWriter = New StreamWriter(strFileName, False)

                oStreamWriter.WriteLine(lstMessages.Text)
                Dim sbData As New StringBuilder

                sbData.Append(lstMessages.Text)
                sbData.Remove(0, sbData.Length)
                oStreamWriter.WriteLine(sbData.ToString)
                sbData.Remove(0, sbData.Length)
                sbData = Nothing

                oStreamWriter.Flush()
                oStreamWriter.Close()
                oStreamWriter = Nothing
                Me.Cursor = System.Windows.Forms.Cursors.Default

                CommonDialog.MyMessage.Show("Data Successfully stored to " & strFileName, gstrMyTitle, Me.Text, CustomDialogIcons.Information)


            End If
        Catch ex As Exception
            Call ExceptionHandler(gstrMyTitle, "btnSave_Click", ex)
        Finally
            ' On success the writer was already closed and set to Nothing. This only closes one
            ' left open by an exception.
            If oStreamWriter IsNot Nothing Then oStreamWriter.Close()
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        mobjPrintDialog.Document = mobjPrintDocument

        If mobjPrintDialog.ShowDialog = DialogResult.OK Then
            ' Starts each new print job at the first log line.
            mintPrintLineIndex = 0
            mobjPrintDocument.Print()
        End If

    End Sub

    ''' <summary>
    ''' Raised once per page. It draws as many log lines as fit, starting at mintPrintLineIndex, and
    ''' sets HasMorePages while lines remain.
    ''' </summary>
    Private Sub mobjPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim lChars() As Char = {Chr(Keys.Return), Nothing}
        Dim count As Integer = 0
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top
        Dim line As String = Nothing
        Dim printFont As System.Drawing.Font = Me.lstMessages.Font
        Dim myBrush As New SolidBrush(Color.Black)
        If (Me.lstMessages.TextLength > 0) Then
            'Find the number of lines that will fit on this page.
            linesPerPage = e.MarginBounds.Height / printFont.GetHeight(e.Graphics)

            ' Iterate over the file, printing each line.
            line = Me.lstMessages.Lines(mintPrintLineIndex)

            While ((count < linesPerPage) And (line IsNot Nothing))


                yPos = topMargin + (count * printFont.GetHeight(e.Graphics))

                e.Graphics.DrawString(line, printFont, myBrush, leftMargin, yPos, New StringFormat)

                ' Move to next line.
                count = count + 1
                ' The next line is at start + count. Nothing ends the loop when the log runs out.
                If mintPrintLineIndex + count < lstMessages.Lines.Length Then
                    line = lstMessages.Lines(mintPrintLineIndex + count)
                Else
                    line = Nothing
                End If
            End While
            'To print each page of textbox I have used HasMorePages property.
            'For printing more than one page, the PrintPage event is raised again and 
            'it will be printed until this property returns a value of false. 
            If line IsNot Nothing Then
                e.HasMorePages = True
                ' Advances by the lines drawn. With 120 lines at 50 per page, the pages start at
                ' 0, 50 and 100, and the index is then reset.
                mintPrintLineIndex += count
            Else
                e.HasMorePages = False
                mintPrintLineIndex = 0
            End If

            myBrush.Dispose()

        End If

    End Sub

    Private Sub lstMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles lstMessages.KeyDown
        ' Swallowing both KeyDown and KeyPress keeps the log read-only to typing.
        e.Handled = True
    End Sub

    Private Sub lstMessages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles lstMessages.KeyPress
        Try
            e.Handled = True
            e = EventArgs.Empty
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the modal search that matches the target. The result comes back through the event
    ''' handlers attached here.
    ''' </summary>
    Private Sub btnSearchGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGroups.Click
        If cmbSelect.Text = "Multiple Users" Then
            mobjfrmSearchUsers = New Search.frmUserSearch
            AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUsers
            mobjfrmSearchUsers.ShowDialog()

        ElseIf cmbSelect.Text = "Groups" Then
            mobjfrmSearchGroups = New frmSearchGroups
            AddHandler mobjfrmSearchGroups.SelectedGroups, AddressOf ReceiveSelectedGroups
            mobjfrmSearchGroups.ShowDialog()
        End If

    End Sub

    Private Sub ReceiveSelectedUsers(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        ' The user collection is read from index 1. Each LoginId is appended with a trailing
        ' comma, so "ann" and "bob" give "ann,bob,". The text is appended, so repeated searches
        ' add to what is already there.
        For users As Integer = 1 To e.Users.Count
            Me.txtClientId.Text += DirectCast(e.Users(users), Search.SearchedUser).LoginId + ","
        Next
        ' Detaching the handler stops a later search from calling this method twice.
        If mobjfrmSearchUsers IsNot Nothing Then RemoveHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUsers
        mobjfrmSearchUsers.Close()

    End Sub

    Private Sub ReceiveSelectedGroups(ByVal pstrSelectedGroups As String)
        ' A "0" result keeps the current text; any other result replaces it.
        If pstrSelectedGroups <> "0" Then
            txtClientId.Text = ""
            txtClientId.Text = pstrSelectedGroups

        End If

        ' Detached so that each new group search form has only its own handler attached.
        If Not (mobjfrmSearchGroups Is Nothing) Then RemoveHandler mobjfrmSearchGroups.SelectedGroups, AddressOf ReceiveSelectedGroups

    End Sub

    Private Sub frmAdminMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Applies the preset properties. Any error while loading is ignored.
            If Not String.IsNullOrEmpty(pstrUser) Then cmbSelect.SelectedItem = pstrUser
            If Not String.IsNullOrEmpty(pstrClientId) Then txtClientId.Text = pstrClientId
            ctlBackOfficeID.LoginDetails = gobjUtilityLoginDetails

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles the server reply to a sent message and reports either an error or the logged
    ''' message.
    ''' </summary>
    Private Sub AsynchronousSendMessage(ByVal pstrresult As String)
        Dim structreturnmessage As New RecordHelper(pstrresult)
        ' The first field of the first record is a status. Above zero means failure, and the
        ' second field is the error text. A non-numeric status is treated as a failure.
        Dim lintStatus As Short
        ' For example, "0" counts as success, while "2" or "x" count as failure.
        If Not Short.TryParse(structreturnmessage.getField(0, 0), lintStatus) OrElse lintStatus > 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            CommonDialog.MyMessage.Show(structreturnmessage.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        Else
            ' The message is the text captured when it was sent.
            ' The second reply field goes in the parentheses.
            lstrMessage = gobjUtilityLoginDetails.UserLoginId & " (" & structreturnmessage.getField(0, 1) & ") : " & mstrSentMessage

            lstMessages.AddLineToRichTextBox(lstrMessage + vbNewLine)

            ' Clears the box only if it still holds the sent text, so anything typed while waiting
            ' is kept.
            If txtMessage.Text = mstrSentMessage Then txtMessage.Text = ""
            txtMessage.Focus()
        End If
    End Sub

    Private Sub ctlBackOfficeID_BackOfficeIdChanged() Handles ctlBackOfficeID.BackOfficeIdChanged
        ' Copies the chosen user's login into txtClientId, which btnSend_Click reads as the
        ' recipient.
        txtClientId.Text = ctlBackOfficeID.SubUserLoginId
    End Sub
End Class
