' Searches a server for users by id, login id, name and back-office id, shows the matches in a
' list, and hands the chosen users to a listener through the SelectionFinished event. The Load
' handler fills the parameter names and gets the server helper, and the Find handler depends on
' both. In multi-select mode, picked rows are gathered in a side list box and a collection keyed
' by login id until Done is pressed. In single-select mode, Done or a double-click takes the
' current list selection directly. Cancel and closing the form raise the event with an empty
' collection.
Imports GUI.cmpForm
Imports DataForStocks
Imports Constants
Imports System.Windows.Forms
Public Class frmUserSearch
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Seven slots, but only indices 0 to 3 are filled here. Names are set once in Load and values
    ''' are refreshed on each Find.
    ''' </summary>
    Dim mstrSearchParameterNames(6) As String
    Dim mstrSearchParameterValues(6) As String
    ''' <summary>
    ''' Keyed by login id, so a user can appear only once.
    ''' </summary>
    Dim mobjUsers As New Collection
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As UserSearchEventArgs)
    Public Event SelectionFinished As SelectionDone

    Private mblnMultiSelect As Boolean
    Dim mobjGetDataFromServer As GetDataForStocks

    ''' <summary>
    ''' Setting this also resizes the layout through Clear, which wipes the search boxes and any
    ''' gathered users.
    ''' </summary>
    Public Property MultiSelect() As Boolean
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            ctlFoundList.MultiSelect = Value
            Clear()
        End Set
    End Property

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ctlFoundList.Clear()
            mstrSearchParameterValues(0) = txtId.Text.Trim()
            mstrSearchParameterValues(1) = txtLoginId.Text.Trim()
            mstrSearchParameterValues(2) = txtName.Text.Trim()
            mstrSearchParameterValues(3) = txtBackOfficeId.Text.Trim()

            ' The reply is split by RecordHelper: field (0,0) is a status where 0 means success,
            ' field (0,1) carries a message, and field (0,2) a count.
            Dim strDataFromServer As String = mobjGetDataFromServer.GetDataFromServer(UserConstants.SERVLET_USER_SEARCH, mstrSearchParameterNames, mstrSearchParameterValues, False, Nothing)
            mobjRecordHelper = New RecordSplitter.RecordHelper(strDataFromServer)

            ' A nonzero status shows field (0,1) as an error. An empty or zero count leaves the
            ' list cleared with no message.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                If mobjRecordHelper.getField(0, 2).Trim().Length > 0 Then
                    If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim()) > 0 Then
                        ' Keeps the reply from its first "~" onward and prepends a header giving
                        ' the count, 5 columns, their titles, type codes, widths of 80 and -1 per
                        ' column. For a reply "0||3~..." the result starts "0||3|5~Id|First
                        ' Name...".
                        strDataFromServer = strDataFromServer.Substring(strDataFromServer.IndexOf("~"))
                        strDataFromServer = "0||" & mobjRecordHelper.getField(0, 2) & _
                                            "|5~Id|First Name|Last Name|Login Id|Backoffice Id~SLNO|SLAO|SLAO|SLAO|SLAO~" & _
                                            "80|80|80|80|80~-1|-1|-1|-1|-1" & strDataFromServer
                        ctlFoundList.SetMessage(strDataFromServer)
                        Me.ctlFoundList.Refresh()
                    End If
                End If
            Else
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), "", "Please Specify The Search Criteria", CommonDialog.CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Error : " & ex.Message & " occured when trying to Fetch List of Users.", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmUserSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mstrSearchParameterNames(0) = UserConstants.PARAMUSERID
        mstrSearchParameterNames(1) = UserConstants.PARAMUSERLOGINID
        mstrSearchParameterNames(2) = UserConstants.PARAMUSERFIRSTNAME
        mstrSearchParameterNames(3) = UserConstants.PARAMUSERBACKOFFICEID

        mobjGetDataFromServer = GetDataForStocks.GetInstance()

        txtId.Focus()
        Me.AcceptButton = cmdFind
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        AddToSelectedUsers()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRemove.Click
        For liCount As Integer = lbxAdded.SelectedItems.Count - 1 To 0 Step -1  'Going from down to top to facilitate removal of selected items from listbox lbxAdded
            Dim strLoginID As String
            strLoginID = lbxAdded.SelectedItems(liCount)
            ' The list box holds login ids, which are the same keys used when adding to the
            ' collection.
            mobjUsers.Remove(strLoginID)
            lbxAdded.Items.RemoveAt(lbxAdded.SelectedIndices(liCount))
        Next
    End Sub

    Private Sub cmdDone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDone.Click
        AddUser()
    End Sub

    ''' <summary>
    ''' Indexing a VB Collection with an unknown key throws, so the Catch turns a missing key into
    ''' False.
    ''' </summary>
    Private Function isInList(ByVal pUserId As String) As Boolean
        Try
            If Not mobjUsers Is Nothing AndAlso mobjUsers.Count > 0 Then
                Return (Not (mobjUsers(pUserId) Is Nothing))
            Else
                Return False
            End If
        Catch exp As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Subitems are read by position 0 to 4, matching the header's column order. Skipping rows
    ''' already in the list avoids the error Collection.Add raises on a duplicate key.
    ''' </summary>
    Private Sub AddToSelectedUsers()
        For i As Integer = 0 To ctlFoundList.SelectedItems.Count - 1
            Dim objUser As SearchedUser
            Dim strLoginId As String
            strLoginId = ctlFoundList.SelectedItems(i).SubItems(3).Text
            If Not isInList(strLoginId) Then
                objUser = New SearchedUser
                objUser.Id = ctlFoundList.SelectedItems(i).SubItems(0).Text
                objUser.FirstName = ctlFoundList.SelectedItems(i).SubItems(1).Text
                objUser.LastName = ctlFoundList.SelectedItems(i).SubItems(2).Text
                objUser.LoginId = ctlFoundList.SelectedItems(i).SubItems(3).Text
                objUser.BackOfficeId = ctlFoundList.SelectedItems(i).SubItems(4).Text

                lbxAdded.Items.Add(objUser.LoginId)
                mobjUsers.Add(objUser, (objUser.LoginId))
            End If
        Next
    End Sub

    Public Sub Clear()
        Me.ctlFoundList.Clear()
        Me.lbxAdded.Items.Clear()
        ctlFoundList.Dock = DockStyle.Fill

        ' In multi-select mode, the found list is narrowed by the list box width plus 10, and the
        ' form is widened to fit both.
        If mblnMultiSelect Then
            ctlFoundList.Width = ctlFoundList.Width - (lbxAdded.Width + 10)
            Me.Width = ctlFoundList.Width + (lbxAdded.Width + 30)
            ctlFoundList.Dock = DockStyle.None
            ctlFoundList.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        End If

        lbxAdded.Visible = mblnMultiSelect
        cmdAdd.Visible = mblnMultiSelect
        cmdRemove.Visible = mblnMultiSelect

        ' A new collection is made rather than emptying the old one, so the collection just passed
        ' to a listener by AddUser stays intact.
        mobjUsers = New Collection
        Me.txtName.Text = ""
        Me.txtLoginId.Text = ""
        Me.txtBackOfficeId.Text = ""
        txtId.Text = ""
        txtId.Focus()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' An empty collection is how cancellation is reported.
        Dim objUserSearchEventArgs As New UserSearchEventArgs(New Collection)
        RaiseEvent SelectionFinished(Me, objUserSearchEventArgs)
    End Sub

    Private Sub frmUserSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close raises the event with an empty collection, including a close after Done.
        cmdCancel_Click(Me, New EventArgs())
    End Sub

    Private Sub ctlFoundList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ctlFoundList.DoubleClick
        AddUser()
    End Sub


    Private Sub AddUser()
        ' In single-select mode, nothing has been gathered yet, so the current list selection is
        ' taken here.
        If Not mblnMultiSelect Then AddToSelectedUsers()
        ' With users present, the event is raised and the form is reset. Otherwise, the message
        ' tells the user which step is missing for the current mode.
        If mobjUsers.Count > 0 Then
            Dim objUserSearchEventArgs As New UserSearchEventArgs(mobjUsers)
            RaiseEvent SelectionFinished(Me, objUserSearchEventArgs)
            Clear()
        ElseIf mblnMultiSelect Then
            CommonDialog.MyMessage.Show(" First Add a user to the AddList then press done", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        Else
            CommonDialog.MyMessage.Show("Select a User", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        End If
    End Sub

End Class
