' A form for searching and editing user bank detail records. On load it fills the status list and
' asks the server for the bank list through "ListBanks". It keeps a hashtable that maps each bank
' name, trimmed and upper-cased, to its bank id. Find turns the form's filters into named
' parameters and sends them to "ListUserBank", and the list view shows the reply. Add and Edit
' open a child form, and when that form closes the Find button is clicked again, so the list
' refreshes with the same filters.
#Region "Imports"

Imports System.Configuration
Imports System.Web

Imports System.Collections

Imports Infrastructure

Imports Utilities.UtilitiesHelper
Imports LoginBackOfficeIdControl
Imports RecordSplitter
Imports CommonDialog
#End Region

#Region "frmUserBankDetails"
Public Class frmUserBankDetails

#Region "Private Declarations"
    ''' <summary>
    ''' Shared by every Find: names and values are matched by index, and only the first four entries
    ''' are filled in.
    ''' </summary>
    Private mstrSearchParameterNames(6) As String
    Private mstrSearchParameterValues(6) As String
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Maps a trimmed, upper-cased bank name to its bank id, so that Find can turn the chosen combo
    ''' text back into an id.
    ''' </summary>
    Private mobjBanks As Hashtable = New Hashtable
#End Region

#Region "Form Load Event"

    Private Sub frmUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pstrParameterNames(1) As String
        Dim pstrParameterValues(1) As String
        Dim pstrException As String = "" ' used to hold previously occured error
        ' Pressing Enter anywhere on the form runs a search.
        Me.AcceptButton = btnFind
        ctlBackOIfficeId.LoginDetails = gobjUtilityLoginDetails

        ''Add Status ItemsTo Combo Box
        cmbStatus.Items.Add("")
        cmbStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Active)
        cmbStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_InActive)
        cmbStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Suspended)
        'Fetch All The Banks Codes Stored In Hash Table
        Try
            pstrException = GetDataFromServer("ListBanks", pstrParameterNames, pstrParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try

        mobjRecordHelper = New RecordHelper(pstrException)

        ' Row 0 of the reply is a header: field 0 holds the success flag and field 2 holds the
        ' number of bank rows that follow.
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            cmbBank.Items.Add("")
            For lngCount As Integer = 1 To CType(mobjRecordHelper.getField(0, 2), Integer)
                ' Names are compared trimmed and case-insensitively, so the first row with a given
                ' name wins and later duplicates are left out of both the hashtable and the combo.
                If Not mobjBanks.Contains(mobjRecordHelper.getField(lngCount, 1).Trim().ToUpper()) Then
                    mobjBanks.Add(mobjRecordHelper.getField(lngCount, 1).Trim().ToUpper(), mobjRecordHelper.getField(lngCount, 0))
                    cmbBank.Items.Add(mobjRecordHelper.getField(lngCount, 1))

                End If
            Next
        Else
            Logger.WriteLog("Error while fetching BankValues from ListBank Servlet . ")
        End If
    End Sub
#End Region

#Region "Find Button Click Event"

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        mstrSearchParameterNames(0) = "USBackOfficeId"
        mstrSearchParameterNames(1) = "UBStatus"
        mstrSearchParameterNames(2) = "UBFIELD4"
        mstrSearchParameterNames(3) = "UBBnkId"

        mstrSearchParameterValues(0) = ctlBackOIfficeId.SubUserBackOfficeId.Trim().ToUpper
        ' The blank entry sends an empty status, which means no status filter.
        If cmbStatus.SelectedItem = "" Then
            mstrSearchParameterValues(1) = ""
        Else

            If Not cmbStatus.SelectedItem Is Nothing Or Not cmbStatus.SelectedItem = "" Then
                If CStr(cmbStatus.SelectedItem).Trim().ToUpper() = Constants.General.USER_BANKDETAILS_STATUS_Active.ToUpper() Then
                    ' Status labels become codes: Active gives 1, InActive gives 2, and any other
                    ' label, such as Suspended, gives 3.
                    mstrSearchParameterValues(1) = 1
                ElseIf CStr(cmbStatus.SelectedItem).Trim().ToUpper() = Constants.General.USER_BANKDETAILS_STATUS_InActive.ToUpper() Then
                    mstrSearchParameterValues(1) = 2
                Else
                    mstrSearchParameterValues(1) = 3
                End If
            Else
                mstrSearchParameterValues(1) = ""
            End If
        End If

        mstrSearchParameterValues(2) = txtAccount.Text.Trim().ToUpper

        If Not cmbBank.SelectedItem Is Nothing Then
            ' A name not in the hashtable, such as the blank first entry, gives Nothing as the
            ' bank id.
            mstrSearchParameterValues(3) = mobjBanks(CStr(cmbBank.SelectedItem).Trim().ToUpper())
        End If
        ' Without a back-office id the click does nothing and shows no message.
        If mstrSearchParameterValues(0) <> "" Then
            FetchUserBankDetails(mstrSearchParameterNames, mstrSearchParameterValues)
        End If
    End Sub

#End Region

#Region "Add Button Click Event"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frmAddEditUserBankDet As New frmAddEditUserBankDetails
        frmAddEditUserBankDet.MdiParent = MdiParent
        frmAddEditUserBankDet.Mode = frmAddEditUserBankDetails.UserBankDetails.BackOfficeId
        frmAddEditUserBankDet.Show()
        ' Closing the child form calls AutoRefresh, which runs Find again so the new record shows
        ' up.
        AddHandler frmAddEditUserBankDet.Closing, AddressOf AutoRefresh
    End Sub

#End Region

#Region "Edit Button Click Event"
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        'Checks Weather Any Item is Selected Before Clicking Edit Button.
        If lvwUserBankDetails.SelectedItems.Count() = 0 Then
            MyMessage.Show("Please Select the User for edit.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        Dim frmAddEditUserBankDet As frmAddEditUserBankDetails
        Dim strItemCode As String
        Dim strBankId As String
        Dim strBackOfficeId As String
        Dim strStatus As String


        ' Setting Values for Editing.
        Dim strBankName As String
        ' Values are read from fixed list-view columns 0, 1, 2, 6, 15, 16 and 18, so they depend
        ' on the column layout that the server reply fills in.
        Dim objRecordNo As String = lvwUserBankDetails.SelectedItems(0).SubItems(0).Text
        strBankId = lvwUserBankDetails.SelectedItems(0).SubItems(1).Text
        strBackOfficeId = lvwUserBankDetails.SelectedItems(0).SubItems(2).Text
        strItemCode = lvwUserBankDetails.SelectedItems(0).SubItems(6).Text
        strStatus = lvwUserBankDetails.SelectedItems(0).SubItems(15).Text
        strBankName = lvwUserBankDetails.SelectedItems(0).SubItems(16).Text

        Dim strAccountNo As String = lvwUserBankDetails.SelectedItems(0).SubItems(18).Text

        frmAddEditUserBankDet = New frmAddEditUserBankDetails
        frmAddEditUserBankDet.MdiParent = MdiParent
        frmAddEditUserBankDet.Mode = frmAddEditUserBankDetails.UserBankDetails.Status
        frmAddEditUserBankDet.Show()
        AddHandler frmAddEditUserBankDet.Closing, AddressOf AutoRefresh
        ' The child form is filled only after it has been shown.
        frmAddEditUserBankDet.PopulateControls(strBankName, strStatus, strBankId, strItemCode, strBackOfficeId, strAccountNo, objRecordNo)
    End Sub

#End Region

#Region "Close Button Click Event"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region "Helper Methods"

    Private Sub FetchUserBankDetails(ByVal pstrParmeterNames() As String, ByVal pstrParametersValue() As String)
        Dim pstrReturnValue As String = ""
        Dim intEndOfCodeError As Integer
        Try
            pstrReturnValue = GetDataFromServer("ListUserBank", pstrParmeterNames, pstrParametersValue, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        ' An empty reply, for example after a failed call, leaves the list unchanged.
        If String.IsNullOrEmpty(pstrReturnValue) Then
            Exit Sub
        End If
        ' A reply whose first character is the success flag is passed whole to the list view to
        ' display.
        If pstrReturnValue.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            lvwUserBankDetails.SetMessage(pstrReturnValue)
        Else
            ' The error text starts at index 2 and runs up to the next "|". For "E|Not found|x",
            ' IndexOf gives 11 and Substring(2, 9) gives "Not found".
            intEndOfCodeError = pstrReturnValue.IndexOf("|", 2)
            ' With no later "|", IndexOf returns -1, so the message runs to the end of the reply
            ' instead.
            If intEndOfCodeError <= 0 Then
                intEndOfCodeError = pstrReturnValue.Length()
            End If
            MyMessage.Show(pstrReturnValue.Substring(2, intEndOfCodeError - 2).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        If lvwUserBankDetails.Items.Count > 0 Then
            lvwUserBankDetails.Focus()
        End If
    End Sub

#End Region

#Region "AutoRefresh Events"

    Private Sub AutoRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Clicking the button again reuses the current filters.
        btnFind.PerformClick()
    End Sub

#End Region

End Class
#End Region
