' Maintains a client's bank account number. On load the form fetches the bank list from the server
' into a table and copies it into the bank combo. The user picks a client through a separate
' search form, can fetch the stored account number for that client and bank, then saves it. The
' action button's caption doubles as the mode (ADD or EDIT): fetching, saving and choosing a
' client each reset it, and saving checks it to decide whether an empty account number is allowed.
#Region "Imports"
Imports Infrastructure.Logger
Imports Constants
Imports CommonDialog
Imports RecordSplitter
Imports System.Reflection
Imports Search

#End Region
Public Class frmBankAccount
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Bank id to bank name, filled by GetBankDetails. It stays Nothing if the fetch fails, which
    ''' leaves the combo empty.
    ''' </summary>
    Private mobjBankDetails As Hashtable
    ''' <summary>
    ''' Created on the first Find click and reused afterwards, so its selection handler is attached
    ''' only once.
    ''' </summary>
    Private mobjUserSearch As frmUserSearch

    ''' <summary>
    ''' Captions that btnAction shows. AddEditBank compares the trimmed, upper-cased caption with
    ''' ADD_TEXT to decide the mode.
    ''' </summary>
    Private Const ADD_TEXT As String = "ADD"
    Private Const EDIT_TEXT As String = "EDIT"

#Region "Private Class"

    ''' <summary>
    ''' Combo item that keeps the id sent to the server alongside the name the user sees.
    ''' </summary>
    Private Class BankInfo

        Private mstrBankId As String
        Private mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)
            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
        End Sub

        ''' <summary>
        ''' The combo displays an item through ToString, so it shows the bank name rather than the
        ''' id.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mstrBankName
        End Function

        Public Property ID() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property
    End Class

#End Region

#Region "Private Methods"

    Private Sub GetBankDetails()

        Try

            Dim objHelper As RecordHelper
            Dim strParam(2) As String
            Dim strOutput As String
            Dim strOutputParam(2) As String
            Dim intMaxRows As Integer

            strOutput = GetDataFromServer(UserBankBean.URL_LIST_BANK, strParam, strOutputParam, False, Nothing, False, "")
            objHelper = New RecordHelper(strOutput)

            ' Row 0 is a header: field 0 is the status flag, field 1 the message and field 2 the
            ' number of data rows. For example, a count of 3 makes the loop read rows 1, 2 and 3.
            If objHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then

                intMaxRows = objHelper.getField(0, 2)
                mobjBankDetails = New Hashtable

                For intRowLoop As Integer = 1 To intMaxRows
                    ' Hashtable.Add throws on a repeated bank id. The catch below then logs it,
                    ' and the banks added before that row are kept.
                    mobjBankDetails.Add(objHelper.getField(intRowLoop, 0), objHelper.getField(intRowLoop, 1))
                Next
            Else
                MyMessage.Show(objHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            WriteLog("Exception in BankAccount : GetBankDetails() > " & ex.Message)
        End Try

    End Sub

    Private Sub FillBankDetails()

        Dim objBankEnumerator As IDictionaryEnumerator

        cmbBanks.Items.Clear()

        If (Not mobjBankDetails Is Nothing) AndAlso (mobjBankDetails.Count > 0) Then

            ' A Hashtable does not keep the server's row order, so the combo lists banks in hash
            ' order.
            objBankEnumerator = mobjBankDetails.GetEnumerator
            While objBankEnumerator.MoveNext

                cmbBanks.Items.Add(New BankInfo(objBankEnumerator.Key, objBankEnumerator.Value))

            End While

            If cmbBanks.Items.Count > 0 Then
                ' Selects the first bank so the lookup and save code has an item to cast.
                cmbBanks.SelectedIndex = 0
            End If

        End If

    End Sub

    Private Sub GetBankAccountNumber()

        Try

            Dim objHelper As RecordHelper
            Dim strParam(4) As String
            Dim strOutput As String
            Dim strOutputParam(4) As String

            strParam(0) = Constants.UserBankBean.f_BnkId
            ' The lookup is keyed on the selected bank id and the trimmed back-office id.
            strOutputParam(0) = CType(cmbBanks.SelectedItem, BankInfo).ID

            strParam(1) = Constants.UserBean.f_BackOfficeId
            strOutputParam(1) = txtBackOfficeId.Text.Trim()

            strOutput = GetDataFromServer(UserBankBean.URL_PRE_EDIT_BANK, strParam, strOutputParam, False, Nothing, False, "")
            objHelper = New RecordHelper(strOutput)

            If objHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                txtBankAccountNumber.Text = objHelper.getField(0, 2).Trim
                ' A stored number was found, so a save now counts as an edit.
                btnAction.Text = EDIT_TEXT
            Else
                MyMessage.Show(objHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                btnAction.Text = ADD_TEXT
                txtBankAccountNumber.Text = ""
            End If


        Catch ex As Exception
            WriteLog(ex.Message)
        End Try

    End Sub

    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)

        Dim objUsers As Collection = e.Users
        Dim objSelectedUser As SearchedUser

        If objUsers.Count > 0 Then

            ' Collection indexes start at 1, so this is the first selected user.
            objSelectedUser = objUsers.Item(1)

            txtBackOfficeId.Text = objSelectedUser.BackOfficeId

        End If

        ' The number shown belonged to the previous client, so the form returns to ADD mode.
        txtBankAccountNumber.Text = ""
        btnAction.Text = ADD_TEXT

        ' Swaps back from the search form, reversing the hiding done in btnFind_Click.
        sender.Hide()
        Me.Visible = True


    End Sub

    Private Sub EnableControls()

        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtBankAccountNumber.ReadOnly = False
        cmbBanks.Enabled = True

    End Sub

    Private Sub DisableControls()

        btnAction.Enabled = False
        txtBackOfficeId.ReadOnly = True
        txtBankAccountNumber.ReadOnly = True
        cmbBanks.Enabled = False

    End Sub

    Private Sub AddEditBank()

        Dim strParam(5) As String
        Dim strOutputParam(5) As String
        Dim objHelper As RecordHelper
        Dim strOutput As String

        ' Only ADD mode requires an account number. In EDIT mode the trimmed value is sent to the
        ' server as it is, even when blank.
        If btnAction.Text.Trim.ToUpper.Equals(ADD_TEXT) Then
            If txtBankAccountNumber.Text.Trim = "" Then
                MyMessage.Show("Enter the account number", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                txtBankAccountNumber.Focus()
                Exit Sub
            End If
        End If

        If cmbBanks.SelectedItem Is Nothing Then
            MyMessage.Show("Select a bank", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        strParam(0) = Constants.UserBankBean.f_BnkId
        strOutputParam(0) = CType(cmbBanks.SelectedItem, BankInfo).ID

        strParam(1) = Constants.UserBean.f_BackOfficeId
        strOutputParam(1) = txtBackOfficeId.Text.Trim()

        strParam(2) = Constants.UserBankBean.BankAccountNumber
        strOutputParam(2) = txtBankAccountNumber.Text.Trim()

        Try
            ' Locks the inputs during the server call so the request cannot be changed or sent
            ' twice.
            DisableControls()
            strOutput = GetDataFromServer(UserBankBean.URL_EDIT_BANK, strParam, strOutputParam, False, Nothing, False, "")
            objHelper = New RecordHelper(strOutput)

            If objHelper.getField(0, 0).Equals(General.SUCCESS_FLAG) Then
                ' On success the server may return an empty message, so a box is shown only when
                ' there is text.
                If objHelper.getField(0, 1).Trim.Length > 0 Then
                    MyMessage.Show(objHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
                btnAction.Text = EDIT_TEXT
            Else
                MyMessage.Show(objHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If

        Catch ex As Exception
            WriteLog(ex.Message)
        End Try

        ' This sits outside the Try, so the controls are unlocked again after success, a server
        ' error or an exception.
        EnableControls()

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub btnGetAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnGetAccNo.Click

        GetBankAccountNumber()

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        If mobjUserSearch Is Nothing Then
            mobjUserSearch = New frmUserSearch
            ' ReceiveSelectedUser later hides the search form and makes this form visible again.
            AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If

        mobjUserSearch.MultiSelect = False
        ' Clears the reused search form so results from an earlier search are not offered again.
        mobjUserSearch.Clear()

        If gblnMDIChild Then
            ' Places the search form under this form's MDI parent so it opens in the same
            ' container.
            mobjUserSearch.MdiParent = Me.MdiParent
        End If

        Me.Visible = False
        mobjUserSearch.Show()

    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click

        AddEditBank()

    End Sub

    Private Sub frmBankAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The list must be fetched before FillBankDetails copies it into the combo.
        GetBankDetails()

        FillBankDetails()

        btnAction.Text = ADD_TEXT

    End Sub

#End Region

End Class
