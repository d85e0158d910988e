#Region " Imports "


Imports System.ComponentModel
Imports CommonDialog
Imports Infrastructure
#End Region
Public Class frmClientMessages

#Region " GUI CODE "

#Region " Methods & Implementations "

#Region " Enumerations "

    ''' <summary>
    ''' Member order sets the array index of each parameter, and SIZE counts the three members above
    ''' it.
    ''' </summary>
    Public Enum MessageParameters
        UserName
        Message
        MessageType
        SIZE
    End Enum
#End Region

#Region " Private "

    ''' <summary>
    ''' Slots are indexed by MessageParameters and are filled in pairs, name and value, at the same
    ''' index.
    ''' </summary>
    Private mstrMessagesParameters(5) As String
    Private mstrMessagesValues(5) As String
    Private lstrMessage As String
    Private mintPrintLine As Integer

#End Region

#Region " Constructor & De-Constructor "
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region " Event Handlers "

    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp

        ' The Send button follows the text on key release, so text changed without a key does not
        ' update it.
        If Len(txtMessage.Text) > 0 Then
            btnSend.Enabled = True
        Else
            btnSend.Enabled = False
        End If

        e.Handled = False

    End Sub

    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown

        e.Handled = False
        If e.KeyCode = Keys.Enter Then
            ' Enter sends directly, whether or not Send is enabled, so the empty-message check in
            ' btnSend_Click is still needed.
            btnSend_Click(sender, e)
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Public "

    Public Sub AddMessages(ByVal pstrMessage As String)
        lstClientMessages.AddLineToRichTextBox(pstrMessage & vbCrLf)
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim lstrResponse As String
        Try
            mstrMessagesParameters(MessageParameters.UserName) = Constants.UserAlertMessageBean.f_UserName
            mstrMessagesValues(MessageParameters.UserName) = txtClientId.Text

            mstrMessagesParameters(MessageParameters.Message) = Constants.UserAlertMessageBean.f_Message
            ' The % signs are escaped before newlines are replaced, so any % the replacement
            ' character holds is not escaped a second time.
            lstrMessage = txtMessage.Text.Replace("%", "%25").Replace(vbNewLine, Constants.General.NewLineReplacementCharacter)
            mstrMessagesValues(MessageParameters.Message) = lstrMessage

            mstrMessagesParameters(MessageParameters.MessageType) = Constants.UserAlertMessageBean.f_MessageType
            mstrMessagesValues(MessageParameters.MessageType) = "1"

            ' This check runs after the arrays are filled, but every send overwrites all three
            ' slots, so nothing stale reaches the server.
            If txtMessage.Text = "" Then
                MyMessage.Show("Please enter a Message", gstrMyTitle, Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            lstrResponse = GetDataFromServer(Constants.AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, mstrMessagesParameters, mstrMessagesValues, False, Nothing, False, "")
            Dim objResponse As New RecordSplitter.RecordHelper(lstrResponse)
            ' The first field of the first record is a status, and a value above zero means the
            ' send failed, with the second field giving the text shown. A non-numeric status
            ' throws and ends in the Catch below.
            If Convert.ToInt16(objResponse.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objResponse.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            ' The log line uses the unescaped text, with the second response field in parentheses,
            ' for example "user1 (field) : hello".
            lstrMessage = gobjUtilityLoginDetails.UserLoginId & " (" & objResponse.getField(0, 1) & ") : " & txtMessage.Text
            lstClientMessages.AddLineToRichTextBox(lstrMessage & vbCrLf)
            txtMessage.Text = ""
            txtMessage.Focus()
        Catch Exp As Exception
            ExceptionHandler(gstrMyTitle, "btnSend_Click", Exp)
        End Try
        ' The cursor is reset after both success and a caught error.
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#End Region

#Region " Private Subs  "

#Region " Event Handlers "
    Private Sub frmClientMessages_Closing(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The global reference is cleared so no code keeps using a closed window.
        gfrmClientMessages = Nothing
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmClientMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        e.Handled = False
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If

    End Sub

    Private Sub lstClientMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClientMessages.KeyDown

        ' Swallowing keys keeps the log read-only to typing.
        e.Handled = True

    End Sub

    Private Sub lstClientMessages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstClientMessages.KeyPress

        e.Handled = True

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        mobjPrintDialog.Document = mobjPrintDocument
        If mobjPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mintPrintLine = 0
            mobjPrintDocument.Print()
        End If
    End Sub

    Private Sub mobjPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mobjPrintDocument.PrintPage
        Dim lintCurrentChar As Integer = 0
        Dim llngCurrentPage As Single = 0.0!
        'Start at beginning of the document text.
        Dim lfltCurrentX As Single = e.MarginBounds.Left
        Dim lfltCurrentY As Single = e.MarginBounds.Top
        'the left and top margins of this page based on user settings.
        Dim lstrOneLine As String = Nothing
        'Will loop, getting one line of text to display on this page.
        Dim lfontCurrentFont As Font = lstClientMessages.Font
        Dim lbrushFontBrush As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
        'will keep using this font as long as we are in the loop.
        Dim lstrWordWrap(1) As Char
        lstrWordWrap(0) = vbCr
        'used to look for the end of the line of there is no line return

        Try
        If lstClientMessages.TextLength > 0 Then
            'Check we are not trying to print an empty document.
            'Set the number of lines per page. Calculated automatically as the
            'height of the page within the user set margins divided by the
            'linespacing for the current font. Ask the Font object to measure
            'the height of this font with the given Graphics object context.
            llngCurrentPage = e.MarginBounds.Height / lfontCurrentFont.GetHeight(e.Graphics)
            'Get the next line of text to display - 
            'Return string is truncated at line return.
            'Will have to insert additional code if you want word wrapping.
            lstrOneLine = lstClientMessages.Lines(mintPrintLine)
            Dim lflttemp As Single = 0.0!
            ' In VB an empty string equals Nothing, so a blank line ends the page just as reaching
            ' the page's line capacity does.
            While lintCurrentChar < llngCurrentPage And lstrOneLine <> Nothing
                'Loop through Text in source RichTextBox, printing one line at a time.
                lflttemp = lfltCurrentY + (lintCurrentChar * lfontCurrentFont.GetHeight(e.Graphics))
                e.Graphics.DrawString(lstrOneLine, lfontCurrentFont, _
                lbrushFontBrush, lfltCurrentX, lflttemp, New StringFormat())
                'Instruct graphic device to print current line at the specified location
                'of the printed page with the current brush color and font.
                'Move down to the height of one line.
                'Spacing will be calculated by the measured height of this font.
                lintCurrentChar += 1
                lstrOneLine = lstClientMessages.Lines(mintPrintLine + lintCurrentChar)
            End While
            'increment the number of lines printed.
            'get the next line to print.
            If Not lstrOneLine Is Nothing AndAlso lstrOneLine.Trim().Length > 0 Then
                ' Another page is requested only when the next line holds non-blank text.
                e.HasMorePages = True
                mintPrintLine += lintCurrentChar
                'if there is more left to print, set flag to go to another page.
            Else
                e.HasMorePages = False
            End If
        End If
        Finally
            lbrushFontBrush.Dispose()
        End Try
    End Sub

#End Region

#Region " Private "

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveToTextFile()
    End Sub

    Public Sub SaveToTextFile()
        Dim lstrFilePath As String
        Dim lintLine As Integer
        Dim lobjWriter As System.IO.StreamWriter = Nothing
        Dim lobjSaveDialog As New System.Windows.Forms.SaveFileDialog()
        Dim strbuilder As New System.Text.StringBuilder()

        Try
            lobjSaveDialog.AddExtension = True
            lobjSaveDialog.DefaultExt = "*.csv"
            lobjSaveDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            lobjSaveDialog.InitialDirectory = Application.StartupPath
            If lobjSaveDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in SaveToTextFile() : " & exp.Message)
        End Try
        Try
            ' CheckPathExists is the dialog's option flag, not a test of the chosen path.
            If lobjSaveDialog.CheckPathExists Then
                If lobjSaveDialog.CheckFileExists Then
                End If
                Me.Cursor = Cursors.WaitCursor
                lstrFilePath = lobjSaveDialog.FileName
                ' False overwrites any existing file rather than appending to it.
                lobjWriter = New System.IO.StreamWriter(lstrFilePath.Trim(), False)

                For lintLine = 0 To lstClientMessages.Lines.Length - 1
                    strbuilder.Append(lstClientMessages.Lines(lintLine))
                    strbuilder.Append(vbCrLf)
                Next

                ' WriteLine adds one more CRLF after the CRLF that ends the last line.
                lobjWriter.WriteLine(strbuilder.ToString())
                lobjWriter.Flush()
                strbuilder.Remove(0, strbuilder.Length)
                strbuilder = Nothing
                lobjWriter.Close()
                lobjWriter = Nothing
                Me.Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & lstrFilePath, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                Me.Cursor = Cursors.WaitCursor
                ' Mid is 1-based, so starting at Length - 2 takes the last three characters. A
                ' 10-character path gives characters 8 to 10, compared without regard to case.
                If Mid(lstrFilePath, lstrFilePath.Length - 2, 3).ToUpper() = "csv".ToUpper() Then
                    Try
                        ' If Excel cannot be started, Shell throws and the file opens in Notepad
                        ' instead. Other extensions are saved but not opened.
                        Shell("Excel """ & lstrFilePath & """", AppWinStyle.MinimizedFocus)
                    Catch excp As Exception
                        Shell("Notepad """ & lstrFilePath & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(lstrFilePath, lstrFilePath.Length - 2, 3).ToUpper() = "txt".ToUpper() Then
                    Shell("Notepad """ & lstrFilePath & """", AppWinStyle.NormalFocus)
                End If
                Me.Cursor = Cursors.Default
            End If
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Some Error Occured While Saving the File " + vbCrLf + exp.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
        Finally
            If Not (lobjWriter Is Nothing) Then
                lobjWriter.Close()
            End If
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#End Region

#End Region

End Class
