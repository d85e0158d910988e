''' <summary>
''' Lets the logged-in user ask the server to reset their authentication image. The button sends the
''' login ID as the only parameter of a resetUserKeyMap request and reports the reply in a message
''' box.
''' </summary>
Public Class frmChangeAuthenticationImage

   Private Sub btnChangeAuthImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeAuthImage.Click
      ' Only index 0 of these three-slot arrays is filled; the other slots stay Nothing.
      Dim lstrParam(2) As String
      Dim lstrValue(2) As String

      lstrParam(0) = "USLOGINID"
      lstrValue(0) = gobjUtilityLoginDetails.UserLoginId

      Dim strRetValue As String = GetDataFromServer("resetUserKeyMap", lstrParam, lstrValue, False, Nothing, False, "")
      Dim objRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strRetValue)
      ' Field (0,0) of the reply holds the status flag. For any other value, field (0,1) is shown
      ' as the server's message.
      If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
         CommonDialog.MyMessage.Show("We have sent the Authentication Image to your Registered E-Mail ID.", "Change Authentication Image." _
                                     , "", CommonDialog.CustomDialogIcons.Information)
      Else
         CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), "Change Authentication Image.", "", CommonDialog.CustomDialogIcons.Information)
      End If
   End Sub

   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.Close()
   End Sub

End Class
