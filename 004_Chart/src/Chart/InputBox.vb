' A modal dialog that either asks for one line of text, optionally limited to digits, or lists
' dates with missing data and offers Download or Cancel. Each shared function builds a new form,
' sets up its controls, shows it with ShowDialog and reads the result once the dialog returns. The
' Using block disposes the form after that read. The shared retVal flag is set by the Download and
' OK/Cancel buttons and returned by ShowMissingDates.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Chart
Public Class InputBox

    ''' <summary>
    ''' Set by ShowInputBox before the dialog is shown, and read by the KeyPress filter.
    ''' </summary>
    Public IsNumeric As Boolean

    ''' <summary>
    ''' Shared by all instances, so it holds whichever button last set it, in any InputBox.
    ''' </summary>
    Private Shared retVal As Boolean = False

    ''' <summary>
    ''' Private, so forms are only made through the shared functions below.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Enter closes the dialog, and the caller then reads whatever the text box holds.
    ''' </summary>
    Private Sub textBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' In ShowMissingDates this button is relabelled Cancel, so False means no download.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        retVal = False
        Me.Close()
    End Sub

    Private Sub textBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textBox1.KeyPress
        ' Backspace is let through so digits can still be deleted; any other key that is not a
        ' digit is suppressed.
        If IsNumeric AndAlso e.KeyChar <> ControlChars.Back AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the text box contents however the dialog was closed; the 100-character limit applies
    ''' only to free text.
    ''' </summary>
    Public Shared Function ShowInputBox(ByVal isNumeric As Boolean, ByVal Title As String, ByVal Description As String) As String
        Using frmInput As New InputBox
            frmInput.IsNumeric = isNumeric
            If Not isNumeric Then
                frmInput.textBox1.MaxLength = 100
            End If
            frmInput.Text = Title
            frmInput.lblDescription.Text = Description
            frmInput.ShowDialog()
            Return frmInput.textBox1.Text
        End Using
    End Function

    ''' <summary>
    ''' Same as above, but the form keeps the title it already has.
    ''' </summary>
    Public Shared Function ShowInputBox(ByVal isNumeric As Boolean, ByVal Description As String) As String
        Using frmInput As New InputBox
            frmInput.IsNumeric = isNumeric
            If Not isNumeric Then
                frmInput.textBox1.MaxLength = 100
            End If
            frmInput.lblDescription.Text = Description
            frmInput.ShowDialog()
            Return frmInput.textBox1.Text
        End Using
    End Function

    ''' <summary>
    ''' Fills the text box with the default before showing, so pressing OK at once returns it
    ''' unchanged.
    ''' </summary>
    Public Shared Function ShowInputBox(ByVal isNumeric As Boolean, ByVal Title As String, ByVal Description As String, ByVal [Default] As String) As String
        Using frmInput As New InputBox
            frmInput.IsNumeric = isNumeric
            If Not isNumeric Then
                frmInput.textBox1.MaxLength = 100
            End If
            frmInput.Text = Title
            frmInput.textBox1.Text = [Default]
            frmInput.lblDescription.Text = Description
            frmInput.ShowDialog()
            Return frmInput.textBox1.Text
        End Using
    End Function


    ''' <summary>
    ''' Returns True only if Download was clicked; the text box is hidden, so only the list and the
    ''' buttons show.
    ''' </summary>
    Public Shared Function ShowMissingDates(ByVal pstrDates As String) As Boolean
        Using frmInput As New InputBox
            frmInput.cmdDownload.Visible = True
            frmInput.listDates.Visible = True
            frmInput.cmdOK.Text = "&Cancel"
            frmInput.textBox1.Visible = False
            frmInput.Text = "Data Missing For Dates"
            frmInput.lblDescription.Visible = False
            pstrDates = pstrDates.Replace("~", "").Trim()
            ' The loop starts at index 1, so the text before the first "|" is skipped; "x|d1|d2"
            ' lists d1 and d2, and a string with no "|" lists nothing.
            For inti As Int16 = 1 To pstrDates.Split("|"c).Length - 1
                frmInput.listDates.Items.Add("  -  " & pstrDates.Split("|"c)(inti))
            Next
            frmInput.ShowDialog()
            Return InputBox.retVal
        End Using
    End Function

    ''' <summary>
    ''' Sets the flag before closing, so ShowMissingDates returns True.
    ''' </summary>
    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        retVal = True
        Me.Close()
    End Sub
End Class
End Namespace
