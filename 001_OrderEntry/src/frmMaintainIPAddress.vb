' Edits or creates one IP address range rule: a from address, a to address, an allow or disallow
' flag and the user the rule applies to. On load, a positive Id fetches the record from the server
' and spreads its fields into four octet boxes per address, the option buttons and the user box.
' Otherwise the form starts blank with Allow selected. Save checks the octets, the user and the
' range order, then sends a fixed name/value parameter array to the add or edit URL, carrying over
' the fields it does not edit from the fetched record. User lookup hides this form and shows a
' search form whose SelectionFinished event brings the chosen user back, and closing makes the
' list form visible again.
Imports System.ComponentModel
Imports RecordSplitter
Imports CommonDialog
Imports Constants
Imports Search
Imports GUI
Public Class frmMaintainIPAddress
    Inherits cmpForm

    ''' <summary>
    ''' Parsed server reply from the load fetch: row 0 carries the status and message, and row 1 the
    ''' record's columns. It stays Nothing for a new record, and Save uses that to choose between
    ''' copying stored fields and sending defaults.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' A value above zero means edit mode: Load fetches that record and Save posts to the edit URL.
    ''' Zero or less means add.
    ''' </summary>
    Private mlngId As Long
    ''' <summary>
    ''' Only the first slot, the record id, is filled before the fetch.
    ''' </summary>
    Private mstrFetchParameterNames(3) As String
    Private mstrFetchParameterValues(3) As String
    ''' <summary>
    ''' Sized in Load; indices 0 to 14 line up with the record columns of the same index that Save
    ''' copies back.
    ''' </summary>
    Private mstrSaveParameterNames() As String
    Private mstrSaveParameterValues() As String
    ''' <summary>
    ''' Id of the user the rule belongs to, sent as the user parameter. It is set from the fetched
    ''' record, from a search selection, or from a positive number typed into the user box.
    ''' </summary>
    Private mstrUserId As String
    ''' <summary>
    ''' Must be assigned before a successful save, because that path calls RefreshList on it.
    ''' </summary>
    Private mobjFrmListIPAddress As frmListIPAddress
    ''' <summary>
    ''' Created with this form and reused for every lookup. Its handler is hooked in Load and
    ''' released in Closed, where the form is also disposed.
    ''' </summary>
    Private mobjFrmUserSearch As New frmUserSearch

    Public WriteOnly Property FrmListIPAddress() As frmListIPAddress
        Set(ByVal Value As frmListIPAddress)
            mobjFrmListIPAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by Load, so it must be set before the form is shown for an existing record to open.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get

        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property


    Private Sub frmMaintainIPAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strResult As String
        Dim strIP As String
        Dim arrstrIP() As String

        ' The upper bound has to reach at least 14 for the assignments below to fit.
        ReDim mstrSaveParameterNames(IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)
        ReDim mstrSaveParameterValues(IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)

        mstrFetchParameterNames(0) = UserConstants.PARAMIPADDRESSID

        mstrSaveParameterNames(0) = IPAddressBean.f_Id
        mstrSaveParameterNames(1) = IPAddressBean.f_BrId
        mstrSaveParameterNames(2) = IPAddressBean.f_UsId
        mstrSaveParameterNames(3) = IPAddressBean.f_AddressFrom
        mstrSaveParameterNames(4) = IPAddressBean.f_AddressTo
        mstrSaveParameterNames(5) = IPAddressBean.f_Allow
        mstrSaveParameterNames(6) = IPAddressBean.f_CreatedBy
        mstrSaveParameterNames(7) = IPAddressBean.f_CreatedAt
        mstrSaveParameterNames(8) = IPAddressBean.f_LastUpdatedBy
        mstrSaveParameterNames(9) = IPAddressBean.f_LastUpdatedAt
        mstrSaveParameterNames(10) = IPAddressBean.f_Field1
        mstrSaveParameterNames(11) = IPAddressBean.f_Field2
        mstrSaveParameterNames(12) = IPAddressBean.f_Field3
        mstrSaveParameterNames(13) = IPAddressBean.f_Field4
        mstrSaveParameterNames(14) = IPAddressBean.f_RowState


        ' Only an existing record is fetched; a new one just defaults to Allow.
        If mlngId > 0 Then
            mstrFetchParameterValues(0) = CStr(mlngId)
            strResult = GetDataFromServer(UserConstants.URL_PRE_EDIT_I_P_ADDRESS, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
            ' Status 0 in row 0, column 0 means the fetch succeeded. Any other value shows the
            ' server's message from column 1 and closes the form.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                ' Column 3 holds the from address in dotted form. Splitting "10.1.2" gives three
                ' parts, so only the first three boxes are filled and the fourth keeps its current
                ' text.
                strIP = mobjRecordHelper.getField(1, 3)
                arrstrIP = strIP.Split(CChar("."))
                If arrstrIP.Length > 0 Then txtIP11.Text = arrstrIP(0)
                If arrstrIP.Length > 1 Then txtIP12.Text = arrstrIP(1)
                If arrstrIP.Length > 2 Then txtIP13.Text = arrstrIP(2)
                If arrstrIP.Length > 3 Then txtIP14.Text = arrstrIP(3)

                strIP = mobjRecordHelper.getField(1, 4)
                arrstrIP = strIP.Split(CChar("."))
                If arrstrIP.Length > 0 Then txtIP21.Text = arrstrIP(0)
                If arrstrIP.Length > 1 Then txtIP22.Text = arrstrIP(1)
                If arrstrIP.Length > 2 Then txtIP23.Text = arrstrIP(2)
                If arrstrIP.Length > 3 Then txtIP24.Text = arrstrIP(3)

                ' The allow flag is stored as text, and only "1" selects Allow.
                If mobjRecordHelper.getField(1, 5).Equals("1") Then
                    optAllow.Select()
                Else
                    optDisallow.Select()
                End If
                ' The id comes from column 2 while the box shows column 17, so the displayed text
                ' and the id sent on save are held separately.
                mstrUserId = mobjRecordHelper.getField(1, 2)
                txtUser.Text = mobjRecordHelper.getField(1, 17)
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Me.Close()
            End If
        Else
            optAllow.Select()
        End If
        ' This replaces the designer's AcceptButton, so Enter on this form triggers Save.
        Me.AcceptButton = cmdSave
        ' Lets ReceiveSelectedUser get the search form's result.
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        txtIP11.Focus()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim objRecordHelper As RecordHelper
        Dim strResult As String
        Try
            Me.Cursor = Cursors.WaitCursor
            If isDataValid() Then
                ' An edit sends back the id, column 1 and columns 6 to 14 exactly as fetched. The
                ' record therefore changes only in the user, addresses and allow flag set below.
                If Not mobjRecordHelper Is Nothing Then
                    mstrSaveParameterValues(0) = mobjRecordHelper.getField(1, 0)
                    mstrSaveParameterValues(1) = mobjRecordHelper.getField(1, 1)

                    mstrSaveParameterValues(6) = mobjRecordHelper.getField(1, 6)
                    mstrSaveParameterValues(7) = mobjRecordHelper.getField(1, 7)
                    mstrSaveParameterValues(8) = mobjRecordHelper.getField(1, 8)
                    mstrSaveParameterValues(9) = mobjRecordHelper.getField(1, 9)
                    mstrSaveParameterValues(10) = mobjRecordHelper.getField(1, 10)
                    mstrSaveParameterValues(11) = mobjRecordHelper.getField(1, 11)
                    mstrSaveParameterValues(12) = mobjRecordHelper.getField(1, 12)
                    mstrSaveParameterValues(13) = mobjRecordHelper.getField(1, 13)
                    mstrSaveParameterValues(14) = mobjRecordHelper.getField(1, 14)
                Else
                    ' A new record sends an empty id, "1" for column 1 and empty values for
                    ' columns 6 to 14.
                    mstrSaveParameterValues(0) = ""
                    mstrSaveParameterValues(1) = "1"

                    mstrSaveParameterValues(6) = ""
                    mstrSaveParameterValues(7) = ""
                    mstrSaveParameterValues(8) = ""
                    mstrSaveParameterValues(9) = ""
                    mstrSaveParameterValues(10) = ""
                    mstrSaveParameterValues(11) = ""
                    mstrSaveParameterValues(12) = ""
                    mstrSaveParameterValues(13) = ""
                    mstrSaveParameterValues(14) = ""
                End If
                ' These four values are filled the same way for add and edit.
                mstrSaveParameterValues(2) = mstrUserId
                mstrSaveParameterValues(3) = GetFromIP()
                mstrSaveParameterValues(4) = GetToIP()

                If optAllow.Checked Then
                    mstrSaveParameterValues(5) = "1"
                Else
                    mstrSaveParameterValues(5) = "0"
                End If
                If mlngId > 0 Then
                    strResult = GetDataFromServer(UserConstants.URL_EDIT_I_P_ADDRESS, mstrSaveParameterNames, mstrSaveParameterValues, False, Nothing, False, "")
                Else
                    strResult = GetDataFromServer(UserConstants.URL_ADD_I_P_ADDRESS, mstrSaveParameterNames, mstrSaveParameterValues, False, Nothing, False, "")
                End If

                objRecordHelper = New RecordSplitter.RecordHelper(strResult)
                ' On success the list is refreshed before closing, and Closing then shows it
                ' again. On failure the server's message is shown and the form stays open for
                ' correction.
                If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                    MyMessage.Show("Saved successfully.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                    mobjFrmListIPAddress.RefreshList()
                    Me.Cursor = Cursors.Default
                    Me.Close()
                Else
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End If
            End If
            txtIP11.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " & ex.Message & " occurred trying to save the IP Address", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        ' Restores the cursor on every path, including a failed validation where no earlier reset
        ' runs.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the from address, the to address and the user in that order, showing a message for
    ''' the first failure only, then rejects a range whose start is above its end.
    ''' </summary>
    Private Function isDataValid() As Boolean
        If Not isFromIPValid() Then
            MyMessage.Show("Please enter a valid From IP Address", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        ElseIf Not isToIPValid() Then
            MyMessage.Show("Please enter a valid To IP Address", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        ElseIf Not isUserValid() Then
            MyMessage.Show("Please Select a valid User", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        Else
            Dim lngFrom As Long
            Dim lngTo As Long
            Dim strParts(4) As String

            strParts(0) = "1"
            strParts(1) = AppendForSegment(txtIP11.Text.Trim)
            strParts(2) = AppendForSegment(txtIP12.Text.Trim)
            strParts(3) = AppendForSegment(txtIP13.Text.Trim)
            strParts(4) = AppendForSegment(txtIP14.Text.Trim)
            lngFrom = Convert.ToInt64(String.Concat(strParts))


            strParts = New String() {"1", AppendForSegment(txtIP21.Text.Trim), AppendForSegment(txtIP22.Text.Trim), AppendForSegment(txtIP23.Text.Trim), AppendForSegment(txtIP24.Text.Trim)}
            lngTo = Convert.ToInt64(String.Concat(strParts))

            ' Equal addresses pass, so a single-address range is allowed.
            If lngFrom > lngTo Then
                MyMessage.Show("Please enter proper From and To IPAddresses", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Left-pads with zeros to three characters, so "7" becomes "007". Longer input is returned
    ''' unchanged.
    ''' </summary>
    Private Function AppendForSegment(ByVal pSegment As String) As String
        While pSegment.Length < 3
            pSegment = "0" & pSegment
        End While
        Return pSegment
    End Function
    ''' <summary>
    ''' An id already held, whether loaded or searched, is used and the box text is ignored. Only
    ''' when no id is held does a positive number typed in the box become the id.
    ''' </summary>
    Private Function isUserValid() As Boolean
        Dim blnValid As Boolean = False
        If Not mstrUserId Is Nothing Then
            If IsNumeric(mstrUserId) Then
                If Convert.ToInt64(mstrUserId) > 0 Then blnValid = True
            End If
        ElseIf txtUser.Text.Trim.Length > 0 Then
            If IsNumeric(txtUser.Text.Trim) Then
                If Convert.ToInt64(txtUser.Text.Trim) > 0 Then
                    mstrUserId = txtUser.Text.Trim
                    blnValid = True
                End If
            End If
        End If
        Return blnValid
    End Function

    ''' <summary>
    ''' Joins the trimmed from boxes with dots.
    ''' </summary>
    Private Function GetFromIP() As String
        Return txtIP11.Text.Trim & "." & txtIP12.Text.Trim & "." & txtIP13.Text.Trim & "." & txtIP14.Text.Trim
    End Function
    Private Function GetToIP() As String
        Return txtIP21.Text.Trim & "." & txtIP22.Text.Trim & "." & txtIP23.Text.Trim & "." & txtIP24.Text.Trim
    End Function
    ''' <summary>
    ''' The blank-pattern checks reject a gap before a filled box. The final check also fails on any
    ''' blank box, because an empty string is not numeric. True therefore needs all four octets
    ''' filled with values from 0 to 255.
    ''' </summary>
    Private Function isFromIPValid() As Boolean
        If txtIP11.Text.Trim.Length = 0 And txtIP12.Text.Trim.Length = 0 And txtIP13.Text.Trim.Length = 0 And txtIP14.Text.Trim.Length = 0 Then
            Return False
        ElseIf txtIP11.Text.Trim.Length = 0 And (txtIP12.Text.Trim.Length > 0 Or txtIP13.Text.Trim.Length > 0 Or txtIP14.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP12.Text.Trim.Length = 0 And (txtIP13.Text.Trim.Length > 0 Or txtIP14.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP13.Text.Trim.Length = 0 And txtIP14.Text.Trim.Length > 0 Then
            Return False
        Else
            Return isValidIPSegment(txtIP11.Text) And isValidIPSegment(txtIP12.Text) And isValidIPSegment(txtIP13.Text) And isValidIPSegment(txtIP14.Text)
        End If
    End Function

    ''' <summary>
    ''' Applies the same rules as isFromIPValid to the four to-address boxes.
    ''' </summary>
    Private Function isToIPValid() As Boolean
        If txtIP21.Text.Trim.Length = 0 And txtIP22.Text.Trim.Length = 0 And txtIP23.Text.Trim.Length = 0 And txtIP24.Text.Trim.Length = 0 Then
            Return False
        ElseIf txtIP21.Text.Trim.Length = 0 And (txtIP22.Text.Trim.Length > 0 Or txtIP23.Text.Trim.Length > 0 Or txtIP24.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP22.Text.Trim.Length = 0 And (txtIP23.Text.Trim.Length > 0 Or txtIP24.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP23.Text.Trim.Length = 0 And txtIP24.Text.Trim.Length > 0 Then
            Return False
        Else
            Return isValidIPSegment(txtIP21.Text) And isValidIPSegment(txtIP22.Text) And isValidIPSegment(txtIP23.Text) And isValidIPSegment(txtIP24.Text)
        End If
    End Function

    ''' <summary>
    ''' Accepts at most three characters that are numeric and fall in 0 to 255. A value such as "-1"
    ''' passes IsNumeric but fails the range check.
    ''' </summary>
    Private Shared Function isValidIPSegment(ByVal pstrIPSegment As String) As Boolean
        Dim blnValid As Boolean = False
        pstrIPSegment = pstrIPSegment.Trim
        If pstrIPSegment.Length <= 3 Then
            If IsNumeric(pstrIPSegment) Then
                If Convert.ToInt16(pstrIPSegment) <= 255 And Convert.ToInt16(pstrIPSegment) >= 0 Then blnValid = True
            End If
        End If
        Return blnValid
    End Function

    ''' <summary>
    ''' Hides this form and shows the search form in single-select mode; the selection returns
    ''' through ReceiveSelectedUser.
    ''' </summary>
    Private Sub cmdUserSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUserSearch.Click
        Me.Hide()
        mobjFrmUserSearch.MultiSelect = False
        ' Places the search form under the same MDI parent when forms run as MDI children.
        If gblnMDIChild Then mobjFrmUserSearch.MdiParent = Me.MdiParent
        mobjFrmUserSearch.Visible = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Takes the first user when the event carries any, displaying the trimmed first and last name
    ''' and keeping the id. Whether or not a user came back, the search form is hidden and this form
    ''' is shown again.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim objUser As SearchedUser
        Dim objUsers As Collection

        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            mobjFrmUserSearch.Hide()
            objUsers = e.Users
            If objUsers.Count > 0 Then
                ' The VB Collection is indexed from 1, so this is the first selected user.
                objUser = CType(objUsers(1), SearchedUser)
                txtUser.Text = String.Concat(objUser.FirstName, " ", objUser.LastName).Trim
                mstrUserId = objUser.Id
            End If
        End If
        ' A late-bound call on an Object, which relies on Option Strict being off.
        If Not sender Is Nothing Then sender.hide()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Shows the list form again whenever this form closes, whether by Save, Cancel or a failed
    ''' load.
    ''' </summary>
    Private Sub frmMaintainIPAddress_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If mobjFrmListIPAddress IsNot Nothing Then mobjFrmListIPAddress.Visible = True
    End Sub

    ''' <summary>
    ''' Undoes the handler hooked in Load and disposes the search form owned by this instance.
    ''' </summary>
    Private Sub frmMaintainIPAddress_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        mobjFrmUserSearch.Dispose()
    End Sub

    ''' <summary>
    ''' KeyPress fires before the key is added to Text, so focus moves on as a third character is
    ''' typed into the box.
    ''' </summary>
    Private Sub txtIP11_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP11.KeyPress
        If Len(txtIP11.Text) = 2 Then txtIP12.Focus()
    End Sub

    Private Sub txtIP12_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP12.KeyPress
        If Len(txtIP12.Text) = 2 Then txtIP13.Focus()
    End Sub

    Private Sub txtIP13_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP13.KeyPress
        If Len(txtIP13.Text) = 2 Then txtIP14.Focus()
    End Sub

    Private Sub txtIP14_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP14.KeyPress
        ' Moves from the last from-address box to the first to-address box.
        If Len(txtIP14.Text) = 2 Then txtIP21.Focus()
    End Sub

    Private Sub txtIP21_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP21.KeyPress
        If Len(txtIP21.Text) = 2 Then txtIP22.Focus()
    End Sub

    Private Sub txtIP22_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP22.KeyPress
        If Len(txtIP22.Text) = 2 Then txtIP23.Focus()
    End Sub
    Private Sub txtIP23_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP23.KeyPress
        If Len(txtIP23.Text) = 2 Then txtIP24.Focus()
    End Sub
End Class
