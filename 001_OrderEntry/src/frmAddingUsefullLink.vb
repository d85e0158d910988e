Public Class frmAddingUsefullLink
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Delegate for the Trigger directin to the parent form
    ''' </summary>
    ''' <param name="pstrLinkName">pass the name of the tab.</param>
    ''' <param name="pstrLinkURL">Pass the actual link of the url to be added to the user link menu's sub-tab</param>
    ''' <remarks></remarks>
    Public Delegate Sub LinkAddedEventHandler(ByVal pstrLinkName As String, ByVal pstrLinkURL As String)
    Public Event LinkAdded As LinkAddedEventHandler


    ''' <summary>
    ''' Raise the Triggered LinkAdded event
    ''' </summary>
    ''' <param name="sender">pass the sender of the trigger</param>
    ''' <param name="e">This is the generic param </param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Whitespace-only entries are rejected here, and the link name is trimmed before it is
        ' checked, raised and saved.
        If txtUrl.Text.Trim.Length = 0 OrElse txtLinkName.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter both the details.", gstrMyTitle, "ADDING USEFULLINK", CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End If
        Dim strInputLinkName As String = txtLinkName.Text.Trim
        If strInputLinkName.Contains("|") Then
            CommonDialog.MyMessage.Show("Link name cannot contain the '|' character.", gstrMyTitle, "ADDING USEFULLINK", CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End If
        Dim strLink() As String
        Dim strLinkName As String
        Dim i As Integer
        Dim arrUsefullLinks As ArrayList = ReadUsefullLinks("UsefullLinks.txt")
        ' With no file or no lines, every name is accepted.
        If arrUsefullLinks IsNot Nothing AndAlso arrUsefullLinks.Count > 0 Then
            For i = 0 To arrUsefullLinks.Count - 1
                strLink = CStr(arrUsefullLinks(i)).Split("|"c)
                strLinkName = strLink(0)
                ' Case-sensitive match of trimmed names, so "Docs" and "docs" count as different
                ' names.
                If strInputLinkName = strLinkName.Trim Then
                    CommonDialog.MyMessage.Show("Link already exist.", gstrMyTitle, "ADDING USEFULLLINK", CommonDialog.CustomDialogIcons.Error)
                    Exit Sub
                End If
            Next
        End If

        ' Listeners hear of the link before it is written, so if the write fails the main window
        ' still shows it.
        RaiseEvent LinkAdded(strInputLinkName, txtUrl.Text)
        WriteLinkToFile("UsefullLinks.txt", strInputLinkName & "|" & txtUrl.Text, True)
        Me.Close()


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub
End Class
