''' <summary>
''' Lists brokers fetched from the server, filtered by name and broker id, and opens the broker form
''' to add, edit or delete them. The Load handler fills the parameter names once; each search resets
''' the values, fills those the user typed, calls modMDI.GetDataFromServer and passes the raw
''' response to ctlInheritedList, or shows the response's error field instead. Add and Edit hide
''' this form and hand it to frmBroker through GetFrmListBroker, so RefreshMe can repeat the search
''' afterwards. Delete sends the selected row's id to a delete servlet and searches again when it
''' succeeds.
''' </summary>
Public Class frmListBrokers

#Region "Private Fields"
    ''' <summary>
    ''' Each array holds four entries (indexes 0 to 3), but only indexes 0 and 1 are given names and
    ''' values; the rest go to the server as they are.
    ''' </summary>
    Private mstrFetchParameterNames(3) As String
    Private mstrFetchParameterValues(3) As String

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Private Methods"

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strResponse As String = ""
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Values are reset before each search, so a filter box left blank sends "" instead of the
        ' text from the previous search.
        EmptyValuesArray()
        If txtName.Text.Trim <> "" Then mstrFetchParameterValues(0) = txtName.Text.Trim()
        If txtBrokerId.Text.Trim <> "" Then mstrFetchParameterValues(1) = txtBrokerId.Text.Trim()


        ctlInheritedList.Items.Clear()

        Try
            ' If the call throws, the message is shown and strResponse keeps its initial value,
            ' which is still parsed below.
            strResponse = modMDI.GetDataFromServer(Constants.Brokers.SERVLET_NAME_LIST_BROKERS, mstrFetchParameterNames, _
                                        mstrFetchParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

        Dim objRecordHelper As New RecordSplitter.RecordHelper(strResponse)

        Try
            ' A response counts as a result list unless its first field is "1" or its second field
            ' is "NULL"; in either of those cases the second field is shown as the error. Both
            ' fields are read because And does not short-circuit.
            If objRecordHelper.getField(0, 0) <> "1" And objRecordHelper.getField(0, 1) <> "NULL" Then
                ctlInheritedList.SetMessage(strResponse)
            Else
                CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If

            Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try

    End Sub
    Private Sub EmptyValuesArray()
        Dim count As Integer
        ' Length is 4 here, so all four values are cleared.
        For count = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(count) = ""
        Next count
    End Sub
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim frmBroker As New frmBroker

        If ctlInheritedList.SelectedItems.Count > 0 Then
            ' Only the first selected row is used, and its first column is taken as the broker id.
            frmBroker.Id = ctlInheritedList.SelectedItems(0).Text
            frmBroker.GetFrmListBroker = Me
            If modMDI.gblnMDIChild Then
                frmBroker.MdiParent = Me.MdiParent
            End If
            ' The list is hidden rather than closed, so it is still available through
            ' GetFrmListBroker.
            Me.Visible = False
            frmBroker.Show()
        Else
            CommonDialog.MyMessage.Show("There is no Broker Selected", modMDI.gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        End If

    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frmBroker As New frmBroker

        If modMDI.gblnMDIChild Then
            frmBroker.MdiParent = Me.MdiParent
        End If
        ' -1 marks a new broker, where Edit passes the id of the selected row.
        frmBroker.Id = -1
        frmBroker.GetFrmListBroker = Me
        Me.Visible = False
        frmBroker.Show()
    End Sub

    Private Sub frmListBrokers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub frmListBrokers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrFetchParameterNames(0) = Constants.BrokerBean.f_Name
        mstrFetchParameterNames(1) = Constants.BrokerBean.f_BrokerId


    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Repeats the search with whatever filter text is currently in the boxes, so the list reflects
    ''' changes made elsewhere.
    ''' </summary>
    Public Sub RefreshMe()
        btnFind_Click(Me, New System.EventArgs)
    End Sub
#End Region

#Region "Events"

    ''' <summary>
    ''' After a column resize, the list is filled again by running the search once more.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs())
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strResponse As String
        ' Only index 0 is filled, with the broker id; the other three entries are sent unset.
        Dim arrFieldNames(3) As String
        Dim arrFieldValues(3) As String
        If ctlInheritedList.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select Broker to Delete", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            ' The prompt names the broker from the second column, while the id that is sent comes
            ' from the first column.
            If CommonDialog.MyMessage.Show("Are you sure want to delete" & vbCrLf & _
                                "Broker : " & ctlInheritedList.SelectedItems.Item(0).SubItems(1).Text, modMDI.gstrMyTitle, Me.MyText, _
                                CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = _
                                CommonDialog.CustomDialogResults.Yes Then
                Cursor = System.Windows.Forms.Cursors.WaitCursor


                Try

                    arrFieldNames(0) = Constants.BrokerBean.f_Id

                    arrFieldValues(0) = ctlInheritedList.SelectedItems.Item(0).Text

                    strResponse = modMDI.GetDataFromServer(Constants.Brokers.SERVLET_NAME_DELETE_BROKERS, arrFieldNames, arrFieldValues, False, Nothing, False, "")

                    Dim objRecordHelper As New RecordSplitter.RecordHelper(strResponse)

                    ' Success here checks only that the first field is not "1". After a successful
                    ' delete the search is run again so the removed row drops out of the list.
                    If objRecordHelper.getField(0, 0) <> "1" Then
                        CommonDialog.MyMessage.Show("Deleted Successfully", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        btnFind_Click(Me, New System.EventArgs())
                    Else
                        CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    End If
                    Cursor = System.Windows.Forms.Cursors.Default
                Catch ex As Exception
                    Cursor = System.Windows.Forms.Cursors.Default
                    CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                End Try

            End If
        End If
    End Sub


#End Region
End Class
