''' <summary>
''' Lists, adds, edits and deletes demat account numbers for the back-office id chosen in
''' ctlBackOfficeIdControl. Each action calls GetDataFromServer with "GetDmatDetails" and an RType
''' value that picks the action: 1 to fetch, 2 to add, 3 to edit and 4 to delete. Each request pairs
''' mobjPararmeterNames with a value array of the same size, and the two are matched by index
''' through the Parameters enum. Add and edit share grpAdd and txtAccountNumber, and the submit
''' button brought to the front decides which request is sent. After a successful change,
''' btnRefresh_Click is called to reload the list.
''' </summary>
Public Class frmAddDMatAccountNumber

    ''' <summary>
    ''' Has seven slots (0 to 6), but only indices 0 to 4 are filled; each request's value array is
    ''' sized the same so that names and values line up by index.
    ''' </summary>
    Private mobjPararmeterNames(6) As String

#Region "Enumerations"

    ''' <summary>
    ''' These members are 0 to 4 and index both the name array and every value array, so their order
    ''' fixes which value goes with which name.
    ''' </summary>
    Private Enum Parameters
        BackofficeId
        RType
        NewDMatAccNo
        EditId
        DelIds
    End Enum

#End Region

#Region "Form Load"

    ''' <summary>
    ''' Passes the login details to the back-office control and fills the parameter names here, so
    ''' both are ready before any button sends a request.
    ''' </summary>
    Private Sub frmAddDMatAccountNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlBackOfficeIdControl.LoginDetails = gobjUtilityLoginDetails
        FillParameterNames()

    End Sub

#End Region

#Region " Fill Parameters Name "

    Private Sub FillParameterNames()
        mobjPararmeterNames(Parameters.BackofficeId) = "USBackOfficeId"
        mobjPararmeterNames(Parameters.RType) = "RType"
        mobjPararmeterNames(Parameters.NewDMatAccNo) = "newDmatAccNo"
        mobjPararmeterNames(Parameters.EditId) = "lIDs"
        mobjPararmeterNames(Parameters.DelIds) = "lDelIDs"
    End Sub

#End Region

#Region "Button Control Events"

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Dim strReply As String = ""
        ' Slots left unset stay Nothing; the fetch sets only the back-office id and RType 1.
        Dim strParams() As String = New String(6) {}
        strParams(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        strParams(Parameters.RType) = CStr(1)

        Try
            strReply = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParams, False, Nothing, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End Try
        ' The first character of the reply is the status flag. On success the whole reply is
        ' handed to the list view; otherwise the text from index 2 onward is shown, which skips
        ' the flag and the character after it.
        If strReply.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            lstListView.SetMessage(strReply)
        Else
            strReply = strReply.Substring(2)
            CommonDialog.MyMessage.Show(strReply, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        grpAdd.Visible = True
        ' Both submit buttons share one spot in the panel, so the button in front is the one the
        ' user can click.
        btnAddAccountNo.BringToFront()
        btnEditAccountNo.SendToBack()
    End Sub

    Private Sub btnEDIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEDIT.Click
        If lstListView.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select an Account Number to Edit", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
        Else
            grpAdd.Visible = True
            ' Column 1 of a row holds the account number and column 0 holds the id that edit and
            ' delete send. Only the first checked row is used.
            txtAccountNumber.Text = lstListView.CheckedItems(0).SubItems(1).Text
            btnEditAccountNo.BringToFront()
            btnAddAccountNo.SendToBack()
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstListView.CheckedItems.Count > 0 Then
            Dim strData As String = ""
            Dim strParams() As String = New String(6) {}
            Dim sb As New System.Text.StringBuilder
            Dim recObj As RecordSplitter.RecordHelper = Nothing
            strParams(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
            strParams(Parameters.RType) = CStr(4)
            ' Joins the column-0 ids of all checked rows with commas. For example, ids 5 and 9
            ' give "5,9" once the trailing comma is removed.
            For i As Integer = 0 To lstListView.CheckedItems.Count - 1
                sb.Append(lstListView.CheckedItems(i).SubItems(0).Text)
                sb.Append(",")
            Next
            If sb.Length > 0 Then
                sb.Remove(sb.Length - 1, 1)
            End If
            strParams(Parameters.DelIds) = sb.ToString
            Try
                strData = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParams, False, Nothing, False, "")
                ' RecordHelper splits the reply: field (0,0) is the status flag and field (0,1) is
                ' the message shown on failure.
                recObj = New RecordSplitter.RecordHelper(strData)
            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            End Try
            If recObj.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                CommonDialog.MyMessage.Show("Successfully Deleted", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                ' Reloads the list by calling the refresh handler directly; that handler does not
                ' read its arguments, so Nothing is passed for both.
                btnRefresh_Click(Nothing, Nothing)
            Else
                CommonDialog.MyMessage.Show(recObj.getField(0, 1), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            End If
        Else
            CommonDialog.MyMessage.Show("Please select a record to delete", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        grpAdd.Visible = False
    End Sub

    Private Sub btnAddAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAccountNo.Click
        Dim strData As String = ""
        Dim strParams() As String = New String(6) {}
        Dim recObj As RecordSplitter.RecordHelper = Nothing
        strParams(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        ' RType 2 sends the typed account number as a new entry for the selected back-office id.
        strParams(Parameters.RType) = CStr(2)
        strParams(Parameters.NewDMatAccNo) = txtAccountNumber.Text
        Try
            strData = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParams, False, Nothing, False, "")
            recObj = New RecordSplitter.RecordHelper(strData)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End Try
        If recObj.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show("Successfully Added", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            ' Hides the panel and clears the text box so the next add or edit starts empty.
            grpAdd.Visible = False
            txtAccountNumber.Text = ""
            btnRefresh_Click(Nothing, Nothing)
        Else
            CommonDialog.MyMessage.Show(recObj.getField(0, 1), gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnEditAccountNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccountNo.Click
        Dim strData As String = ""
        Dim strParams() As String = New String(6) {}
        Dim recObj As RecordSplitter.RecordHelper = Nothing
        strParams(Parameters.BackofficeId) = ctlBackOfficeIdControl.SubUserBackOfficeId
        strParams(Parameters.RType) = CStr(3)
        strParams(Parameters.NewDMatAccNo) = txtAccountNumber.Text
        ' Reads the checked rows when the button is clicked, not when the panel was opened, so the
        ' id comes from whichever row is first checked at that time.
        strParams(Parameters.EditId) = lstListView.CheckedItems(0).SubItems(0).Text
        Try
            strData = GetDataFromServer("GetDmatDetails", mobjPararmeterNames, strParams, False, Nothing, False, "")
            recObj = New RecordSplitter.RecordHelper(strData)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End Try
        If recObj.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show("Successfully Edited", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            grpAdd.Visible = False
            txtAccountNumber.Text = ""
            btnRefresh_Click(Nothing, Nothing)
        Else
            ' Shows fixed text on failure, unlike add and delete, which show the server's message
            ' from field (0,1).
            CommonDialog.MyMessage.Show("There was some error while editing the Account Number ", gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

#End Region

End Class
