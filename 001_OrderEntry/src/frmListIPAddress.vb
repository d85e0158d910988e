' Lists IP address records fetched from the server and lets the user find, add, edit and delete
' them; it compiles only when BOW is 1. Each server call fills a parameter-name array and a
' parallel value array, then sends them through GetDataFromServer. The reply is parsed with
' RecordHelper: field 0 of the first record is a status code and field 1 holds the error text. Add
' and Edit open frmMaintainIPAddress with a reference back to this form, so it can call
' RefreshList afterwards.
#If BOW = 1 Then
Imports GUI
Imports System.ComponentModel
Imports Utilities
Imports CommonDialog
Imports Constants
Imports Infrastructure
Imports System
Imports RecordSplitter
Public Class frmListIPAddress
   Inherits cmpForm
   ''' <summary>
   ''' Parallel name/value arrays with five slots each, reused on every find; cmdFind fills only
   ''' slot 0 and leaves the rest Nothing.
   ''' </summary>
   Private mstrListIPParameters(4), mstrListIPValues(4) As String

    Private Sub frmListIPAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Login details are set before the first find because cmdFind reads SubUserLoginId from
        ' this control.
        Me.ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        Me.AcceptButton = cmdFind
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_IPADDRESS
        ctlBackOfficeId.Focus()
        ' Runs a find straight away so the list is already filled when the form first shows.
        cmdFind_Click(sender, e)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            mstrListIPParameters(0) = UserConstants.PARAMUSERLOGINID
            mstrListIPValues(0) = ctlBackOfficeId.SubUserLoginId
            Dim lrecReader As RecordSplitter.RecordHelper
            Dim strData As String
            strData = GetDataFromServer(UserConstants.URL_LIST_I_P_ADDRESS, _
                                        mstrListIPParameters, _
                                        mstrListIPValues, _
                                        False, Nothing, False, "")
            lrecReader = New RecordSplitter.RecordHelper(strData)
            ' A status above zero means the server rejected the request, so its message in field 1
            ' is shown. Zero or below hands the whole reader to the list. Non-numeric status text
            ' makes Convert.ToInt16 throw, which lands in the Catch.
            If Convert.ToInt16(lrecReader.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(lrecReader.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(lrecReader)
            End If
        Catch objException As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & objException.Message & " occured trying to get list of IP Addresses", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        ' Runs after both the Try and the Catch paths, so the wait cursor is always cleared.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim frmMaintain As New frmMaintainIPAddress()
        frmMaintain.Id = -1  '// Add a new record 
        If gblnMDIChild Then frmMaintain.MdiParent = Me.MdiParent
        ' Gives the maintenance form the reference it uses to call RefreshList on this form.
        frmMaintain.FrmListIPAddress = Me
        frmMaintain.Show()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim frmMaintain As New frmMaintainIPAddress()
        If ctlInheritedList.SelectedIndices.Count > 0 Then
            ' Only the first selected row is used: column 1 is logged, and column 0 holds the
            ' record id, converted with CLng.
            Logger.WriteLog(ctlInheritedList.Items(ctlInheritedList.SelectedIndices(0)).SubItems(1).Text)
            frmMaintain.Id = CLng(ctlInheritedList.Items(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text)
            If gblnMDIChild Then frmMaintain.MdiParent = Me.MdiParent
            frmMaintain.FrmListIPAddress = Me
            frmMaintain.Show()
        Else
            MyMessage.Show("Please select a Row to Edit", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
        End If
    End Sub

    Public Sub RefreshList()
        ' The form may have been hidden by the Closing handler, so it is shown again before the
        ' list reloads.
        Me.Visible = True
        cmdFind_Click(Nothing, Nothing)
    End Sub

    Public ReadOnly Property ScreenId() As String
        Get
            Return ScreenConstants.SCREEN_IPADDRESS
        End Get
    End Property

    Private Sub frmListIPAddress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling the close keeps this instance and its list alive, so maintenance forms
        ' holding a reference can still refresh it.
        MyBase.Hide()
        e.Cancel = True
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Reloads the list from the server after a column resize finishes.
        cmdFind_Click(Me, New System.EventArgs())
    End Sub

   Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
      Try
         If ctlInheritedList.SelectedIndices.Count > 0 Then
            Dim lparmIPAddress(3), lparmIPAddressValues(3) As String
            lparmIPAddress(0) = UserConstants.PARAMIPADDRESSID
            ' The record id comes from column 0 of the first selected row and is sent in slot 0
            ' only.
            lparmIPAddressValues(0) = ctlInheritedList.Items(ctlInheritedList.SelectedIndices(0)).SubItems(0).Text
            Dim strData As String
            strData = GetDataFromServer(UserConstants.URL_DELETE_I_P_ADDRESS, lparmIPAddress, lparmIPAddressValues, False, Nothing, False, "")
            Dim lrecreader As New RecordSplitter.RecordHelper(strData)
            ' A status of 0 means the delete succeeded, so the list is reloaded and Exit Sub skips
            ' the trailing cursor reset, which already ran just above. Any other status shows the
            ' server's message.
            If Convert.ToInt16(lrecreader.getField(0, 0)) = 0 Then
                MyMessage.Show("Deleted successfully.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
                Me.Cursor = Cursors.Default
                cmdFind_Click(Me, New System.EventArgs())
                Exit Sub
            Else
                Me.Cursor = Cursors.Default
                MyMessage.Show(lrecreader.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If
         Else
            MyMessage.Show("Please select a Row to Delete.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
         End If
      Catch objException As Exception
         Me.Cursor = Cursors.Default
         MyMessage.Show("Error : " & objException.Message & " occurred trying to delete the IP Address", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
      End Try
        Me.Cursor = Cursors.Default
    End Sub
End Class
#End If
