' Links a back-office user to a DP account. On load the form fetches the DP list from the server
' into a hashtable, copies it into a combo box, and fills a fixed two-entry DP system combo. A
' user search form supplies the back-office id and hides this form while it is open. Fetching asks
' the server for an existing account for the chosen DP and id. The action button's caption holds
' the form's ADD or EDIT mode, and both modes post to the same edit URL.
Imports Infrastructure.DOM.User
Imports CommonDialog
Imports Search

Public Class frmDPAccount

    'Holds dp id and names
    Private mobjDPDetails As Hashtable

    ''' <summary>
    ''' Created on the first Find click and reused after that, so the SelectionFinished handler is
    ''' attached only once.
    ''' </summary>
    Private mobjUserSearch As frmUserSearch

    ''' <summary>
    ''' These captions act as mode flags: AddEditDP trims and upper-cases the button text before
    ''' comparing it with ADD_TEXT.
    ''' </summary>
    Private Const ADD_TEXT As String = "ADD"
    Private Const EDIT_TEXT As String = "EDIT"
#Region "Details object for DP name"

    ''' <summary>
    ''' Combo item whose ToString returns the name, so the combo shows the name while ID is what
    ''' gets sent to the server.
    ''' </summary>
    Private Class DPInfo
        Private mstrDPId As String
        Private mstrDPName As String

        Public Sub New(ByVal pstrDPId As String, ByVal pstrDPName As String)
            mstrDPId = pstrDPId
            mstrDPName = pstrDPName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrDPName
        End Function

        Public Property ID() As String
            Get
                Return mstrDPId
            End Get
            Set(ByVal Value As String)
                mstrDPId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrDPName
            End Get
            Set(ByVal Value As String)
                mstrDPName = Value
            End Set
        End Property
    End Class

#End Region

#Region "Details object for DP System name class"

    ''' <summary>
    ''' Combo item for the DP system list; ToString gives the displayed name and ID is the value
    ''' sent to and matched against the server.
    ''' </summary>
    Private Class DPSystemInfo
        Private mstrId As String
        Private mstrName As String

        Public Shared NSDL As String = "NSDL"
        Public Shared CSDL As String = "CDSL"

        Public Sub New(ByVal pstrId As String, ByVal pstrName As String)
            mstrId = pstrId
            mstrName = pstrName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrName
        End Function

        Public Property ID() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Row 0 of the reply is a status row: field 0 is the success flag, field 1 a message and field
    ''' 2 the record count. Rows 1 to count each hold an id and a name. A duplicate id makes
    ''' Hashtable.Add throw; the exception is only logged and the table keeps the rows added so far.
    ''' </summary>
    Private Sub GetDPDetails()
        Try
            Dim strOutput As String
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim strParams(2) As String
            Dim strValues(2) As String

            strOutput = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, strParams, strValues, False, Nothing, False, "")

            objRecordHelper = New RecordSplitter.RecordHelper(strOutput)

            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                Dim intNoOfRecords As Integer
                intNoOfRecords = CInt(objRecordHelper.getField(0, 2))

                mobjDPDetails = New Hashtable
                ' With a count of 3, rows 1, 2 and 3 are read. A count of 0 skips the loop and
                ' leaves an empty table.
                For intIndex As Integer = 1 To intNoOfRecords

                    mobjDPDetails.Add(objRecordHelper.getField(intIndex, 0), objRecordHelper.getField(intIndex, 1))

                Next
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, CStr(0))
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Exception in DPAccount : GetDPDetails() > " & ex.Message)
        End Try
    End Sub

    Private Sub FillDPDetails()
        cmbDPs.Items.Clear()

        If mobjDPDetails Is Nothing Then
            Exit Sub
        End If

        Dim objEnumerator As IDictionaryEnumerator
        objEnumerator = mobjDPDetails.GetEnumerator

        ' A Hashtable does not keep the server's order, so the combo lists DPs in hash order.
        While objEnumerator.MoveNext
            cmbDPs.Items.Add(New DPInfo(CStr(objEnumerator.Key), CStr(objEnumerator.Value)))
        End While

        If cmbDPs.Items.Count > 0 Then
            cmbDPs.SelectedIndex = 0
        End If
    End Sub

    Private Sub FillDPSystemDetails()
        cboDPSystem.Items.Clear()
        ' The integer ids become the strings "1" and "2". CDSL is added first, so it is the
        ' default selection.
        cboDPSystem.Items.Add(New DPSystemInfo(1, DPSystemInfo.CSDL))
        cboDPSystem.Items.Add(New DPSystemInfo(2, DPSystemInfo.NSDL))
        cboDPSystem.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Only the entry at index 1 is used, since btnFind turns multi-select off. The account number
    ''' is cleared even when nothing was chosen. The search form is hidden rather than closed so
    ''' btnFind can show it again.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        With e.Users
            If .Count > 0 Then
                Dim objUser As SearchedUser

                objUser = CType(.Item(1), SearchedUser)

                txtBackOfficeId.Text = objUser.BackOfficeId
            End If
        End With
        txtDPAccountNumber.Text = ""
        sender.Hide()

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Compares the server's system id with the item ids "1" and "2". If nothing matches, the
    ''' current selection stays as it is.
    ''' </summary>
    Private Sub SetSelectedDPSystem(ByVal ID As String)
        For Each objItem As DPSystemInfo In cboDPSystem.Items
            If ID = objItem.ID Then
                cboDPSystem.SelectedItem = objItem
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' On success, status-row field 2 is the account number and field 3 the system id, and the form
    ''' switches to EDIT. On failure it shows the server message and goes back to ADD with an empty
    ''' number. If no DP is selected, the cast yields Nothing and the resulting exception is only
    ''' logged.
    ''' </summary>
    Private Sub GetDPAccountNumber()
        Try
            Dim strOutput As String
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim strParams(4) As String
            Dim strValues(4) As String

            'DB Id
            strParams(0) = Constants.UserDPBean.f_DpId
            strValues(0) = CType(cmbDPs.SelectedItem, DPInfo).ID

            'Back office Id
            strParams(1) = Constants.UserBean.f_BackOfficeId
            strValues(1) = txtBackOfficeId.Text.Trim

            strOutput = GetDataFromServer(Constants.UserDPBean.URL_PRE_EDIT_DP, strParams, strValues, False, Nothing, False, "")

            objRecordHelper = New RecordSplitter.RecordHelper(strOutput)

            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                txtDPAccountNumber.Text = objRecordHelper.getField(0, 2).Trim
                btnAction.Text = EDIT_TEXT
                SetSelectedDPSystem(objRecordHelper.getField(0, 3).Trim)
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, CStr(0))
                btnAction.Text = ADD_TEXT
                txtDPAccountNumber.Text = ""
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
    End Sub

    Private Sub AddEditDP()
        Dim strOutput As String
        Dim objRecordHelper As RecordSplitter.RecordHelper

        ' An empty account number is refused only in ADD mode. In EDIT mode an empty number is
        ' sent to the server.
        If (btnAction.Text.Trim.ToUpper.Equals(ADD_TEXT) AndAlso txtDPAccountNumber.Text.Trim() = "") Then
            MyMessage.Show("Enter the account number", gstrMyTitle, CStr(0))
            txtDPAccountNumber.Focus()
            Exit Sub
        End If

        Try
            Dim strParams(6) As String
            Dim strValues(6) As String

            'DB Id
            strParams(0) = Constants.UserDPBean.f_DpId
            strValues(0) = CType(cmbDPs.SelectedItem, DPInfo).ID

            'Back office Id
            strParams(1) = Constants.UserBean.f_BackOfficeId
            strValues(1) = txtBackOfficeId.Text.Trim

            'DP account no
            strParams(2) = Constants.UserDPBean.DPAccountNumber
            strValues(2) = txtDPAccountNumber.Text.Trim

            'DP System 
            strParams(3) = Constants.UserDPBean.DPSystem
            strValues(3) = CType(cboDPSystem.SelectedItem, DPSystemInfo).ID

            ' Editing is locked during the server call. EnableControls runs after the Try block,
            ' so the form unlocks even when an exception is logged.
            DisableControls()
            strOutput = GetDataFromServer(Constants.UserDPBean.URL_EDIT_DP, strParams, strValues, False, Nothing, False, "")

            objRecordHelper = New RecordSplitter.RecordHelper(strOutput)

            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' A success reply with an empty message shows no dialog. Switching to EDIT makes
                ' later clicks update the record just added.
                If objRecordHelper.getField(0, 1).Trim.Length > 0 Then
                    MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                End If
                btnAction.Text = EDIT_TEXT
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
        EnableControls()
    End Sub

    Private Sub EnableControls()
        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtDPAccountNumber.ReadOnly = False
        cmbDPs.Enabled = True
    End Sub

    Private Sub DisableControls()
        btnAction.Enabled = False
        txtBackOfficeId.ReadOnly = True
        txtDPAccountNumber.ReadOnly = True
        cmbDPs.Enabled = False
    End Sub

    ''' <summary>
    ''' Clearing the reused search form drops results from an earlier search. This form is hidden
    ''' until ReceiveSelectedUser makes it visible again.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If (mobjUserSearch Is Nothing) Then
            mobjUserSearch = New frmUserSearch
            AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If

        mobjUserSearch.MultiSelect = False
        mobjUserSearch.Clear()

        ' The search form shares this form's MDI parent only when the global flag says forms run
        ' as MDI children.
        If gblnMDIChild Then
            mobjUserSearch.MdiParent = Me.MdiParent
        End If

        Me.Visible = False
        mobjUserSearch.Show()
    End Sub

    ''' <summary>
    ''' GetDPDetails must run before FillDPDetails, which reads the hashtable it builds. The form
    ''' starts in ADD mode until a fetch finds an existing account.
    ''' </summary>
    Private Sub frmDPAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDPDetails()
        FillDPDetails()
        FillDPSystemDetails()
        btnAction.Text = ADD_TEXT
    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        AddEditDP()
    End Sub

    Private Sub btnGetAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        GetDPAccountNumber()
    End Sub

End Class
