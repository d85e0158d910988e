' Lets the user search groups by name through the "ListGroups" server request and pick one or more
' from the results, which are shown in lstGroups. On OK, the texts of the selected items are
' joined with commas and sent out through the SelectedGroups event, and then the form closes. The
' mblnGroupsSend flag links the OK and Closing handlers. Any close without a confirmed selection,
' including Cancel or the window's close box, raises the event with "0" instead.
Option Explicit On
Public Class frmSearchGroups
    Inherits GUI.cmpForm

#Region "Event Defination"
    Public Event SelectedGroups(ByVal pstrSelectedUsIds As String)
#End Region
    'Session P2
    Private mblnGroupsSend As Boolean = False
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Each array is declared with upper bound 2 and so holds three slots, but only slot 0 is
        ' filled for the request.
        Dim cmpRecordSet As RecordSplitter.RecordHelper, arrstrFieldName(2) As String, arrstrFieldValue(2) As String, strResponse As String
        Me.Cursor = Cursors.WaitCursor
        arrstrFieldName(0) = "GRNAME"
        arrstrFieldValue(0) = txtGroup.Text
        strResponse = GetDataFromServer("ListGroups", arrstrFieldName, arrstrFieldValue, False, Nothing, False, "")
        cmpRecordSet = New RecordSplitter.RecordHelper(strResponse)
        ' Field 0 of record 0 carries the status; any value other than SUCCESS_FLAG clears the old
        ' results and shows a message.
        If cmpRecordSet.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            lstGroups.Items.Clear()
        Else
            'We will display only if some records is there
            Call FillListBox(cmpRecordSet, lstGroups, True)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As Windows.Forms.ListBox, ByVal pblnUseGroup As Boolean)
        pstListBox.SuspendLayout()
        pstListBox.Items.Clear()
        ' The list box shows each item's Text property rather than its ToString result.
        pstListBox.DisplayMember = "Text"
        Dim intCounter As Integer
        Dim strBackOfficeId As String, strFirstName As String, strLastName As String, strLoginName As String, strEmployeeID As String

        If pblnUseGroup Then
            Dim strId As String, strName As String
            ' Records before index 3 are skipped, so with numberOfRecords = 5 only records 3 and 4
            ' become items. Column 0 is the id and column 1 is the name, and CLng needs column 0
            ' to be numeric.
            For intCounter = 3 To pobjRecordHelper.numberOfRecords - 1
                strId = pobjRecordHelper.getField(intCounter, 0)
                strName = pobjRecordHelper.getField(intCounter, 1)
                'To store value in Groups object for Group module
                pstListBox.Items.Add(New Groups(CLng(strId), strName))
            Next
        Else
            ' This branch reads columns by field name to build EmployeeItem entries; the search
            ' handler only ever passes True.
            For intCounter = 3 To pobjRecordHelper.numberOfRecords - 1
                'We just hav to display The complete Employee's Name
                strEmployeeID = pobjRecordHelper.getFieldByName(intCounter, Constants.UserBean.f_Id)
                strFirstName = pobjRecordHelper.getFieldByName(intCounter, Constants.UserBean.f_FirstName)
                strLastName = pobjRecordHelper.getFieldByName(intCounter, Constants.UserBean.f_LastName)
                strLoginName = pobjRecordHelper.getFieldByName(intCounter, Constants.UserBean.f_LoginId)
                strBackOfficeId = pobjRecordHelper.getFieldByName(intCounter, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(strEmployeeID, strFirstName, strLastName, strLoginName, strBackOfficeId))
            Next
        End If

        pstListBox.ResumeLayout()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim counter As Integer
        If lstGroups.SelectedItems.Count > 0 Then
            Dim lstSelected As New System.Text.StringBuilder
            For counter = 0 To lstGroups.SelectedItems.Count - 1
                ' Each selected entry is cast to Groups, the type FillListBox adds when
                ' pblnUseGroup is True.
                lstSelected.Append(CType(lstGroups.SelectedItems(counter), Groups).Text)
                lstSelected.Append(",")
            Next
            ' Drops the trailing comma, so "A,B," becomes "A,B". The Count > 0 check guarantees at
            ' least one character is present.
            lstSelected.Remove(lstSelected.Length - 1, 1)
            RaiseEvent SelectedGroups(lstSelected.ToString)
            ' The flag is set before Close so the Closing handler does not send "0" after the real
            ' selection.
            mblnGroupsSend = True
            Me.Close()
        Else
            CommonDialog.MyMessage.Show("Please Select a Group.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSearchGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A close with no OK selection reports "0" to listeners.
        If mblnGroupsSend = False Then RaiseEvent SelectedGroups("0")
    End Sub
End Class
