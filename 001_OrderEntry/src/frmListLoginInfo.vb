' Shows the users currently logged in, as returned by the server, and lets the operator force one
' off, address a message to several, or search them by the User column. Load and Refresh call
' FillLoggedInUsers, which passes mobjDelegate to GetDataFromServer so that the reply arrives in
' RefreshBook. RefreshBook moves onto the UI thread before it touches the list. ForceLogOffUser
' and SendMessageToUsers read checked items when the list shows checkboxes and selected items
' otherwise, joining the column-0 text with commas.
Imports System.Text
Imports CommonDialog
Imports Constants.General
Imports Infrastructure

Public Class frmListLoginInfo
    Implements IBaseForm

    ''' <summary>
    ''' One delegate instance serves two roles: it is the server callback, and RefreshBook reposts
    ''' it to the UI thread.
    ''' </summary>
    Private mobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)
    ''' <summary>
    ''' Holds the index of the "User" column, set on each search; -1 means the column was not found
    ''' and the search is skipped.
    ''' </summary>
    Private lintLoginIdIndex As Integer = -1

    Private Sub frmListLoginInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillLoggedInUsers()
        ' Set straight after the request is made, so RefreshBook sets the label again once the
        ' reply has been applied.
        lblLoggedUsers.Text = "Total Logged Users : " & ctlLoggedUsers.GetItemCount
        ctlLoggedUsers.SaveCheckBoxColumn = True
        ctlLoggedUsers.MultiSelect = True
    End Sub
    Private Sub FillLoggedInUsers()
        ' Two empty slots: this request sends no filter values.
        Dim lstrFields(1) As String
        Dim lstrValues(1) As String
        GetDataFromServer("CurrentlyLoggedInUser", lstrFields, lstrValues, False, mobjDelegate, False, "")
    End Sub

    Private Sub RefreshBook(ByVal pstrResult As String)
        ' When the reply arrives on another thread, the same delegate is posted to the UI thread
        ' and polled every 5 ms, so the calling thread returns only after the list has been
        ' updated. EndInvoke rethrows any exception raised on the UI thread.
        If Me.InvokeRequired Then
            Dim ao As IAsyncResult
            ao = Me.BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While Not ao.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(ao)
        Else
            SyncLock Me
                Try
                    Dim lenuRecordHelper As RecordSplitter.RecordHelper
                    lenuRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
                    'Added Check if data has been returned
                    If CInt(lenuRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, lenuRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        ctlLoggedUsers.SetMessage(lenuRecordHelper)
                    End If
                    lblLoggedUsers.Text = "Total Logged Users : " & ctlLoggedUsers.GetItemCount
                Catch lexException As Exception
                    ' Failures are only logged; the list keeps its previous contents.
                    Logger.WriteLog("frmListLoginInfo RefreshBook Exception" & lexException.Message)
                End Try
            End SyncLock
        End If

    End Sub

    Public Sub ForceLogOffUser()
        Dim lstrFields(2) As String
        Dim lstrValues(2) As String
        Dim lintSelectedCount As Integer
        Dim lsbrLoginIds As New StringBuilder
        Dim lstrLoginIds As String
        ' The same checkbox-or-selection choice is repeated inside the loop below, so both places
        ' must stay in step.
        If ctlLoggedUsers.CheckBoxes Then
            lintSelectedCount = ctlLoggedUsers.CheckedItems.Count
        Else
            lintSelectedCount = ctlLoggedUsers.SelectedItems.Count
        End If
        ' Exactly one user is allowed: zero or two selections show a message and return without
        ' asking the server.
        If lintSelectedCount = 0 Then
            MyMessage.Show("No User Selected", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        ElseIf lintSelectedCount > 1 Then
            MyMessage.Show("Multipale User Selected!Please select only one for LogOff", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Only slot 0 of the three-element arrays is filled.
        lstrFields(0) = "loginlogid"
        If MyMessage.Show("Are you sure you want to LogOff?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then

            Dim intCount As Integer
            ' For a single selected id 17 this builds "17,"; the Remove below drops the trailing
            ' comma, leaving "17".
            For intCount = 0 To lintSelectedCount - 1
                If ctlLoggedUsers.CheckBoxes Then
                    lsbrLoginIds.Append(ctlLoggedUsers.CheckedItems(intCount).SubItems(0).Text)
                    lsbrLoginIds.Append(",")
                Else
                    lsbrLoginIds.Append(ctlLoggedUsers.SelectedItems(intCount).SubItems(0).Text)
                    lsbrLoginIds.Append(",")
                End If
            Next intCount
            lstrLoginIds = lsbrLoginIds.ToString
            lstrValues(0) = lstrLoginIds.Remove(lstrLoginIds.Length - 1, 1)
            lstrLoginIds = ""
            Try
                ' The variable is cleared first and then reused for the server reply, so if this
                ' call throws, the string stays empty and the success check fails.
                lstrLoginIds = GetDataFromServer("DeleteLoginLog", lstrFields, lstrValues, False, Nothing, False, "")
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End Try
            ' Success is judged only by the first character of the reply; on success, clicking
            ' Refresh reloads the list from the server.
            If Not String.IsNullOrEmpty(lstrLoginIds) AndAlso lstrLoginIds.Substring(0, 1) = SUCCESS_FLAG Then
                MyMessage.Show("User Logged Off", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                btnRefresh.PerformClick()
            End If
        End If


    End Sub

    Public Sub SendMessageToUsers()
        Dim intSelectedCount As Integer

        Dim lsbrLoginIds As New StringBuilder
        Dim lstrLoginIds As String

        If ctlLoggedUsers.CheckBoxes Then
            intSelectedCount = ctlLoggedUsers.CheckedItems.Count
        Else
            intSelectedCount = ctlLoggedUsers.SelectedItems.Count
        End If
        If intSelectedCount = 0 Then
            MyMessage.Show("No User Selected", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            Exit Sub
        End If

        Dim intCount As Integer
        For intCount = 0 To intSelectedCount - 1
            If ctlLoggedUsers.CheckBoxes Then
                lsbrLoginIds.Append(ctlLoggedUsers.CheckedItems(intCount).SubItems(0).Text)
                lsbrLoginIds.Append(",")
            Else
                lsbrLoginIds.Append(ctlLoggedUsers.SelectedItems(intCount).SubItems(0).Text)
                lsbrLoginIds.Append(",")
            End If
        Next intCount
        ' Strips trailing whitespace, then trailing commas: "5,9," becomes "5,9".
        lstrLoginIds = lsbrLoginIds.ToString.TrimEnd.TrimEnd(","c)

        If Not String.IsNullOrEmpty(lstrLoginIds) Then
            ' When IsFormAlreadyOpen returns True, the method exits, and the open message form
            ' keeps its earlier recipients.
            If gfrmMDIMain.IsFormAlreadyOpen(GetType(frmAdminMessages), True, False, False) = True Then
                Exit Sub
            End If
            ' A single global message form is reused and created only when it is Nothing.
            If gfrmAdminMessages Is Nothing Then
                gfrmAdminMessages = New frmAdminMessages
            End If
            If gblnMDIChild Then
                If gfrmAdminMessages.Owner Is Nothing Then gfrmAdminMessages.Owner = gfrmMDIMain
            End If
            ' A comma means more than one id was selected, which decides the label; SETCLIENTID
            ' receives the whole comma-separated list.
            If Not lstrLoginIds.Contains(",") Then
                gfrmAdminMessages.SETUSERSTRING = "User"
            Else
                gfrmAdminMessages.SETUSERSTRING = "Multiple Users"
            End If
            gfrmAdminMessages.SETCLIENTID = lstrLoginIds
            gfrmAdminMessages.WindowState = FormWindowState.Normal
            gfrmAdminMessages.Show()
            gfrmAdminMessages.Activate()
            gfrmAdminMessages.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            gfrmAdminMessages.MinimizeBox = True

        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillLoggedInUsers()
        ' Counts Items directly right after the request; RefreshBook recomputes the label when the
        ' reply arrives.
        lblLoggedUsers.Text = "Total Logged Users : " & ctlLoggedUsers.Items.Count
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns Nothing for every name.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function
    Private Sub SeachFromlist()
        Dim intloop As Int32
        Dim ArrFindIndex() As Int32

        ' The search only looks at the column headed "User".
        lintLoginIdIndex = ctlLoggedUsers.GetColumnIndex("User")

        If lintLoginIdIndex > -1 Then
            ArrFindIndex = ctlLoggedUsers.FindTextMatchsInRange(txtSearch.Text, 0, lintLoginIdIndex, False)
            ' Nothing from FindTextMatchsInRange means no match, and the selection is left
            ' untouched.
            If Not ArrFindIndex Is Nothing Then
                For intloop = 0 To ArrFindIndex.Length - 1
                    ' CheckSetNRemoveFocusNSelection is called only for the first match; later
                    ' matches just become selected, focused and scrolled into view, so the last
                    ' match ends up focused.
                    If intloop = 0 Then
                        ctlLoggedUsers.CheckSetNRemoveFocusNSelection(ArrFindIndex(intloop), ctlLoggedUsers.SelectedIndices)
                    End If
                    ctlLoggedUsers.Items(ArrFindIndex(intloop)).Selected = True
                    ctlLoggedUsers.Items(ArrFindIndex(intloop)).Focused = True
                    ctlLoggedUsers.Items(ArrFindIndex(intloop)).EnsureVisible()
                Next intloop
            End If
        End If
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try

            ' An empty list or blank search text skips the search, and any exception raised here
            ' is swallowed.
            If ctlLoggedUsers.Items.Count = 0 Then Exit Sub
            If String.IsNullOrEmpty(txtSearch.Text.Trim) Then Exit Sub

            SeachFromlist()

        Catch ex As Exception
        End Try
    End Sub


End Class
