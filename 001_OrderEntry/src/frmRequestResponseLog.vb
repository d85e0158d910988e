' Shows a log of HTTP requests recorded by HTTPHelper, with their responses, either in time order
' or grouped by servlet name. The option buttons and the Fetch button bring one view panel to the
' front and reload it from HTTPHelper.Request. Selecting a request in either list fills two text
' boxes: one with the request's details and one with the response found through
' HTTPHelper.Response by RequestId. The servlet view relies on a hashtable that GetServletRequest
' fills and the combo box handler reads, so the combo is only usable after a reload.
Imports HTTPRequestHelper

Public Class frmRequestResponseLog
    ''' <summary>
    ''' Maps each servlet name to the ArrayList returned by RequestOnServletName. It is rebuilt from
    ''' scratch on each servlet reload, and every name in cboServlet has a key here.
    ''' </summary>
    Private mobjServletHash As New Hashtable

    ''' <summary>
    ''' Walks every key from GetAllKeys. The first request seen for each servlet name fetches that
    ''' servlet's request list once and adds the name to the combo; later requests with the same
    ''' name are skipped. For example, requests on servlets A, B and A give two combo entries, A and
    ''' B.
    ''' </summary>
    Private Sub GetServletRequest()

        Dim arrServletName As ArrayList
        Dim arrRequestObject As ArrayList
        Dim intCount As Integer
        Dim objMyRequest As MyRequest
        Dim strServletName As String

        ' The combo and the hashtable are cleared together so every combo entry still has a
        ' matching hashtable key.
        cboServlet.Items.Clear()
        mobjServletHash.Clear()

        arrRequestObject = HTTPHelper.Request.GetAllKeys

        For intCount = 0 To arrRequestObject.Count - 1

            ' Each key is converted with CInt, so the request store is indexed by integer key.
            objMyRequest = DirectCast(HTTPHelper.Request(CInt(arrRequestObject(intCount))), MyRequest)

            strServletName = objMyRequest.ServletName

            If Not mobjServletHash.Contains(strServletName) Then

                arrServletName = HTTPHelper.Request.RequestOnServletName(strServletName)

                mobjServletHash.Add(strServletName, arrServletName)

                cboServlet.Items.Add(strServletName)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Adds the request objects themselves, in the order GetAllKeys returns them, so the selection
    ''' handler can cast the selected item back to MyRequest.
    ''' </summary>
    Private Sub GetTimeBasedRequest()

        Dim intCount As Integer
        Dim arrRequestObject As ArrayList

        lbxTimeBased.Items.Clear()

        arrRequestObject = HTTPHelper.Request.GetAllKeys

        ' Because intCount is declared Integer, For Each converts each key to Integer before
        ' indexing.
        For Each intCount In arrRequestObject

            lbxTimeBased.Items.Add(HTTPHelper.Request(intCount))

        Next

    End Sub

    ''' <summary>
    ''' Builds the request text as URL, server, servlet, method and request time, followed by one
    ''' "name:value" line per parameter. Names and values are paired by position, so ParameterValues
    ''' needs at least as many items as ParameterNames.
    ''' </summary>
    Private Sub lbxTimeBased_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxTimeBased.SelectedIndexChanged


        Dim objMyRequest As MyRequest
        Dim objMyResponse As MyResponse
        Dim objRequestStringBuilder As New System.Text.StringBuilder
        Dim objResponseStringBuilder As New System.Text.StringBuilder
        Dim intCount As Integer
        Dim charRecord(0) As Char
        Dim strResponceArray() As String

        ' ResultString is split on "~" into records. For example, "a~b" gives Record 1 "a" and
        ' Record 2 "b", and a string with no "~" gives one record holding the whole string.
        charRecord(0) = "~"c

        ' Layout stays suspended while both boxes are rewritten, and each exit path resumes it.
        Me.SuspendLayout()

        rtfRequest.Clear()
        rtfResponse.Clear()

        objMyRequest = DirectCast(lbxTimeBased.SelectedItem, MyRequest)

        ' A cleared selection, for example after the list is reloaded, raises this event with no
        ' item, so both boxes are left empty.
        If objMyRequest Is Nothing Then
            Me.ResumeLayout()
            Exit Sub
        End If

        objRequestStringBuilder.Append("URL  :  ")
        objRequestStringBuilder.Append(objMyRequest.URL)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" ServerName  :  ")
        objRequestStringBuilder.Append(objMyRequest.ServerName)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" Servlet Name  :  ")
        objRequestStringBuilder.Append(objMyRequest.ServletName)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" Method Called  :  ")
        objRequestStringBuilder.Append(objMyRequest.MethodCalled)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" Time Of Request  :  ")
        objRequestStringBuilder.Append(objMyRequest.TimeOfRequest)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" Parameter Name  : Parameter Values  ")

        For intCount = 0 To objMyRequest.ParameterNames.Count - 1

            objRequestStringBuilder.Append(vbCrLf)
            objRequestStringBuilder.Append(objMyRequest.ParameterNames.Item(intCount))
            objRequestStringBuilder.Append(":")
            objRequestStringBuilder.Append(objMyRequest.ParameterValues.Item(intCount))

        Next

        ' The matching response is looked up by the request's RequestId.
        objMyResponse = DirectCast(HTTPHelper.Response(objMyRequest.RequestId), MyResponse)

        ' Both Text assignments sit inside this block, so a request with no recorded response
        ' leaves both boxes empty, including the request box.
        If Not objMyResponse Is Nothing Then

            strResponceArray = objMyResponse.ResultString.Split(charRecord)

            objResponseStringBuilder.Append("Time Of Response")
            objResponseStringBuilder.Append(vbCrLf)
            objResponseStringBuilder.Append(objMyResponse.TimeOfResponse)
            objResponseStringBuilder.Append(vbCrLf)
            ' The raw result string is shown once in full, and then again split into numbered
            ' records.
            objResponseStringBuilder.Append(objMyResponse.ResultString)
            objResponseStringBuilder.Append(vbCrLf)
            objResponseStringBuilder.Append(vbCrLf)

            For intCount = 0 To strResponceArray.Length - 1

                objResponseStringBuilder.Append("Record ")
                objResponseStringBuilder.Append(intCount + 1)
                objResponseStringBuilder.Append(vbCrLf)
                objResponseStringBuilder.Append(strResponceArray(intCount))
                objResponseStringBuilder.Append(vbCrLf)

            Next

            rtfRequest.Text = objRequestStringBuilder.ToString
            rtfResponse.Text = objResponseStringBuilder.ToString

        End If

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Works like the time-based handler, but the request text omits the request time and the
    ''' response text omits the response time.
    ''' </summary>
    Private Sub lbxServlet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxServlet.SelectedIndexChanged
        Dim objMyRequest As MyRequest
        Dim objMyResponse As MyResponse
        Dim objRequestStringBuilder As New System.Text.StringBuilder
        Dim objResponseStringBuilder As New System.Text.StringBuilder
        Dim intCount As Integer
        Dim charRecord(0) As Char
        Dim strResponceArray() As String

        charRecord(0) = "~"c

        Me.SuspendLayout()

        rtfRequest.Clear()
        rtfResponse.Clear()

        objMyRequest = DirectCast(lbxServlet.SelectedItem, MyRequest)

        If objMyRequest Is Nothing Then
            Me.ResumeLayout()
            Exit Sub
        End If

        objRequestStringBuilder.Append("URL  :  ")
        objRequestStringBuilder.Append(objMyRequest.URL)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" ServerName  :  ")
        objRequestStringBuilder.Append(objMyRequest.ServerName)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" Servlet Name  :  ")
        objRequestStringBuilder.Append(objMyRequest.ServletName)
        objRequestStringBuilder.Append(vbCrLf)
        objRequestStringBuilder.Append(" Method Called  :  ")
        objRequestStringBuilder.Append(objMyRequest.MethodCalled)
        objRequestStringBuilder.Append(vbCrLf)

        objRequestStringBuilder.Append(" Parameter Name  : Parameter Values  ")

        For intCount = 0 To objMyRequest.ParameterNames.Count - 1

            objRequestStringBuilder.Append(vbCrLf)
            objRequestStringBuilder.Append(objMyRequest.ParameterNames.Item(intCount))
            objRequestStringBuilder.Append(":")
            objRequestStringBuilder.Append(objMyRequest.ParameterValues.Item(intCount))

        Next

        objMyResponse = DirectCast(HTTPHelper.Response(objMyRequest.RequestId), MyResponse)

        If Not objMyResponse Is Nothing Then

            strResponceArray = objMyResponse.ResultString.Split(charRecord)

            objResponseStringBuilder.Append(objMyResponse.ResultString)
            objResponseStringBuilder.Append(vbCrLf)
            objResponseStringBuilder.Append(vbCrLf)

            For intCount = 0 To strResponceArray.Length - 1

                objResponseStringBuilder.Append("Record ")
                objResponseStringBuilder.Append(intCount + 1)
                objResponseStringBuilder.Append(vbCrLf)
                objResponseStringBuilder.Append(strResponceArray(intCount))
                objResponseStringBuilder.Append(vbCrLf)

            Next

            rtfRequest.Text = objRequestStringBuilder.ToString
            rtfResponse.Text = objResponseStringBuilder.ToString

        End If

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Reloads lbxServlet with the requests cached for the chosen servlet name. The list is cleared
    ''' first, so it stays empty when nothing is selected.
    ''' </summary>
    Private Sub cboServlet_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServlet.SelectedValueChanged

        Dim arrServlet As ArrayList
        Dim strServletName As String
        Dim intCount As Integer
        Dim objMyRequest As MyRequest

        lbxServlet.Items.Clear()

        If cboServlet.SelectedItem Is Nothing Then
            Exit Sub
        End If

        strServletName = cboServlet.SelectedItem.Trim
        ' Depends on GetServletRequest having added this name to mobjServletHash; the combo
        ' entries come only from that method.
        arrServlet = DirectCast(mobjServletHash(strServletName), ArrayList)

        For intCount = 0 To arrServlet.Count - 1

            objMyRequest = DirectCast(arrServlet.Item(intCount), MyRequest)

            lbxServlet.Items.Add(objMyRequest)

        Next

    End Sub

    ''' <summary>
    ''' When this option is cleared, the Else branch switches to the servlet view. Either way, the
    ''' visible panel is reloaded from the current log.
    ''' </summary>
    Private Sub optTimeBased_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeBased.CheckedChanged

        If optTimeBased.Checked Then

            grbTimeBased.BringToFront()

            GetTimeBasedRequest()

        Else

            grbServletTime.BringToFront()

            GetServletRequest()

        End If

    End Sub

    ''' <summary>
    ''' Mirrors optTimeBased_CheckedChanged: a checked servlet option shows the servlet panel,
    ''' otherwise the time-based panel is shown.
    ''' </summary>
    Private Sub optServletRequset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optServletRequset.CheckedChanged

        If optServletRequset.Checked Then

            grbServletTime.BringToFront()
            GetServletRequest()

        Else

            grbTimeBased.BringToFront()
            GetTimeBasedRequest()

        End If
    End Sub

    ''' <summary>
    ''' Reloads whichever view is selected, picking up requests logged since the last load; the
    ''' option handlers only reload when the choice changes.
    ''' </summary>
    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click

        If optServletRequset.Checked Then

            grbServletTime.BringToFront()
            GetServletRequest()

        Else

            grbTimeBased.BringToFront()
            GetTimeBasedRequest()

        End If
    End Sub

    ''' <summary>
    ''' WriteToTextFile reports success as a Boolean. On success, RequestResponse.txt in the
    ''' application's startup folder is opened with Process.Start, which uses the program associated
    ''' with the file type.
    ''' </summary>
    Private Sub btnWriteToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteToFile.Click

        If HTTPHelper.WriteToTextFile Then

            CommonDialog.MyMessage.Show("", "", "Successfully Written")
            Process.Start(Application.StartupPath & "\RequestResponse.txt")

        Else

            CommonDialog.MyMessage.Show("", "", "Failed to Write to File")

        End If

    End Sub

End Class
