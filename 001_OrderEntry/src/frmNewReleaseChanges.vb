' Fetches release data from the server when the form loads and lists it in ListBox1, or shows
' "There is no release" when the reply signals none. Pressing Escape or clicking the close button
' closes the form.
Imports RecordSplitter
Imports Constants

Public Class frmNewReleaseChanges
    Inherits GUI.cmpForm


    Private mobjServletHash As New Hashtable

    Private Sub frmNewReleaseChanges_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim responseArray() As String
        Dim strAllReleaseData() As String
        Dim strSingleRelease As String
        Dim strErrorToUser As String

        Dim servletKeys(), servletValues() As String

        ' ReDim(2) gives each array three elements, and none are filled, so the request sends only
        ' empty entries.
        ReDim servletKeys(2)
        ReDim servletValues(2)

        strErrorToUser = GetDataFromServer(OrderConstants.SERVLET_NAME_NEW_RELEASE_CHANGES, servletKeys, servletValues, False, Nothing, False, "")
        responseArray = strErrorToUser.Split("|"c)

        ' A first pipe-separated field of "1" means no release; any other reply is parsed as
        ' records.
        If responseArray(0) = "1" Then
            ListBox1.Items.Add("There is no release")
        Else
            Dim rGNResults As New RecordSplitter.RecordHelper(strErrorToUser)

            ' Only record index 1 is listed, one ListBox entry per string in it.
            strAllReleaseData = rGNResults.records(1)
            For Each strSingleRelease In strAllReleaseData
                ListBox1.Items.Add(strSingleRelease)
            Next
        End If
    End Sub

    Private Sub frmNewReleaseChanges_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = (Chr(Keys.Escape)) Then
            Me.Close()
        End If
    End Sub


    Private Sub closeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeButton.Click
        Me.Close()
    End Sub

End Class
