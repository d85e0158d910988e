' Keeps a deposit-preference bitmask in step with a set of checkboxes on the user form, and
' defines a list-view row type for users. Each deposit checkbox's Tag holds a bit position, and
' its CheckedChanged handler adds or subtracts that power of two from ValDepositPreference, then
' shows the total in txtDepositPrefValue. The Check All and Uncheck All buttons pick one of two
' checkbox groups by comparing the product combo text with Product(0), then flip each box, which
' raises that box's CheckedChanged. UserItem stores seven user strings and shows them as one row's
' text and subitems.
Imports GUI

Partial Public Class frmUser
    Inherits cmpForm

    ''' <summary>
    ''' Values are set explicitly and start at 2, so they do not follow the default zero-based
    ''' numbering.
    ''' </summary>
    Public Enum NameValueIndexes
        UserNameIndex = 2

        UserValueIndex = 3

        UserAddressNameIndex = 4

        UserAddressValueIndex = 5

        UserAddress1ValueIndex = 6
    End Enum

    ''' <summary>
    ''' Members take default values counting up from 0, Id through USBackOfficeId, so
    ''' TOTALFIELDCOUNT comes out as 17. Any member inserted before it raises that count, and every
    ''' later member's value shifts by one.
    ''' </summary>
    Public Enum UserProfileMessage
        Id
        UsId
        ProfileTypeId
        ProfileId
        CreatedBy
        CreatedAt
        LastUpdatedBy
        LastUpdatedAt
        Field1
        Field2
        Field3
        Field4
        RowState
        'Additional fields
        ProfileTypeDescription
        ProfileName
        'User Security fields
        USLoginId
        USBackOfficeId

        'Keep this as last value.
        TOTALFIELDCOUNT
    End Enum

    ''' <summary>
    ''' The Tag must convert to Long and gives a bit position. For example, a Tag of "3" adds or
    ''' removes 2 ^ 3 = 8.
    ''' </summary>
    Private Sub chkCOM_DER_OPT_CFS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCOM_DER_OPT_CFS.CheckedChanged

        If (chkCOM_DER_OPT_CFS.Checked = True) Then
            ' The total is a running sum, not recomputed from all the boxes. It stays right only
            ' if the starting value matches the boxes' initial states. From 0, checking Tags 1 and
            ' 3 gives 2 + 8 = 10, and unchecking Tag 1 then gives 8.
            ValDepositPreference = ValDepositPreference + 2 ^ (CLng(chkCOM_DER_OPT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ' Unchecking subtracts the same power of two that checking added, so a check followed
            ' by an uncheck returns the value to where it started.
            ValDepositPreference = ValDepositPreference - 2 ^ (CLng(chkCOM_DER_OPT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Same bit toggle as the handler above, using this checkbox's own Tag as the bit position.
    ''' </summary>
    Private Sub chkOTHERS_SEG_DEPOSIT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOTHERS_SEG_DEPOSIT.CheckedChanged

        If (chkOTHERS_SEG_DEPOSIT.Checked = True) Then
            ValDepositPreference = ValDepositPreference + 2 ^ (CLng(chkOTHERS_SEG_DEPOSIT.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference = ValDepositPreference - 2 ^ (CLng(chkOTHERS_SEG_DEPOSIT.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Same bit toggle as the handler above, using this checkbox's own Tag as the bit position.
    ''' </summary>
    Private Sub chkOTHERS_SEG_Adhoc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOTHERS_SEG_Adhoc.CheckedChanged

        If (chkOTHERS_SEG_Adhoc.Checked = True) Then
            ValDepositPreference = ValDepositPreference + 2 ^ (CLng(chkOTHERS_SEG_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference = ValDepositPreference - 2 ^ (CLng(chkOTHERS_SEG_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Same bit toggle as the handler above, using this checkbox's own Tag as the bit position.
    ''' </summary>
    Private Sub chkOTHERS_SEG_ManualColl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOTHERS_SEG_ManualColl.CheckedChanged

        If (chkOTHERS_SEG_ManualColl.Checked = True) Then
            ValDepositPreference = ValDepositPreference + 2 ^ (CLng(chkOTHERS_SEG_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference = ValDepositPreference - 2 ^ (CLng(chkOTHERS_SEG_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Same bit toggle as the handler above, using this checkbox's own Tag as the bit position.
    ''' </summary>
    Private Sub chkOTHERS_SEG_OtherDep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOTHERS_SEG_OtherDep.CheckedChanged

        If (chkOTHERS_SEG_OtherDep.Checked = True) Then
            ValDepositPreference = ValDepositPreference + 2 ^ (CLng(chkOTHERS_SEG_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference = ValDepositPreference - 2 ^ (CLng(chkOTHERS_SEG_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Same bit toggle as the handler above, using this checkbox's own Tag as the bit position.
    ''' </summary>
    Private Sub chkOTHERS_SEG_CFS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOTHERS_SEG_CFS.CheckedChanged

        If (chkOTHERS_SEG_CFS.Checked = True) Then
            ValDepositPreference = ValDepositPreference + 2 ^ (CLng(chkOTHERS_SEG_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference = ValDepositPreference - 2 ^ (CLng(chkOTHERS_SEG_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    Private Sub btnCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click

        ' The trimmed combo text must equal Product(0) exactly to use grpMultipleDepFlags. Any
        ' other text, including empty, falls through to the delivery group.
        If cboProduct.Text.Trim = Product(0) Then
            For Each objcontrol As Control In grpMultipleDepFlags.Controls
                ' Every control in the group is cast to CheckBox, so any other control type placed
                ' there makes the cast throw. Only unchecked boxes are set, so each bit is added
                ' once.
                If CType(objcontrol, CheckBox).Checked = False Then
                    CType(objcontrol, CheckBox).Checked = True
                End If
            Next objcontrol

        Else
            ' Same loop over the delivery group, with the same rule that it may hold only
            ' checkboxes.
            For Each objcontrol As Control In grpDeliveryMultipleDepFlags.Controls
                If CType(objcontrol, CheckBox).Checked = False Then
                    CType(objcontrol, CheckBox).Checked = True
                End If
            Next objcontrol
        End If

    End Sub

    ''' <summary>
    ''' Mirror of Check All: clearing a box raises its CheckedChanged, which subtracts that box's
    ''' bit from ValDepositPreference.
    ''' </summary>
    Private Sub btnUncheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUncheckAll.Click

        If cboProduct.Text.Trim = Product(0) Then

            For Each objcontrol As Control In grpMultipleDepFlags.Controls
                ' Only boxes that are currently checked are cleared, so no bit is subtracted
                ' twice.
                If CType(objcontrol, CheckBox).Checked = True Then
                    CType(objcontrol, CheckBox).Checked = False
                End If
            Next objcontrol

        Else
            For Each objcontrol As Control In grpDeliveryMultipleDepFlags.Controls
                If CType(objcontrol, CheckBox).Checked = True Then
                    CType(objcontrol, CheckBox).Checked = False
                End If
            Next objcontrol
        End If

    End Sub


End Class

''' <summary>
''' A list-view row that keeps its user fields both in typed properties and as display columns.
''' </summary>
Friend Class UserItem
    Inherits ListViewItem


    Private mstrUSId As String
    Private mstrFname As String
    Private mstrLname As String
    Private mstrStatus As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String
    Private mstrMTMAdmin As String

    ''' <summary>
    ''' Setters change only the backing field, not the displayed text or subitems, so a row edited
    ''' after construction shows its old values.
    ''' </summary>
    Public Property USId() As String
        Get
            USId = mstrUSId
        End Get
        Set(ByVal Value As String)
            mstrUSId = Value
        End Set
    End Property

    Public Property FName() As String
        Get
            FName = mstrFname
        End Get
        Set(ByVal Value As String)
            mstrFname = Value
        End Set
    End Property

    Public Property LName() As String
        Get
            LName = mstrLname
        End Get
        Set(ByVal Value As String)
            mstrLname = Value
        End Set
    End Property


    Public Property Status() As String
        Get
            Status = mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            LoginId = mstrLoginId
        End Get
        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            BackOfficeId = mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property

    Public Property MTMAdmin() As String
        Get
            MTMAdmin = mstrMTMAdmin
        End Get
        Set(ByVal Value As String)
            mstrMTMAdmin = Value
        End Set
    End Property

    Public Sub New(ByVal pstrUSId As String, ByVal pstrFname As String, ByVal pstrLname As String, ByVal pstrStatus As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String, ByVal pstrMTMAdmin As String)

        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrStatus = pstrStatus
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
        mstrMTMAdmin = pstrMTMAdmin

        ' Column order is fixed here: the USId is the row text, then first name, last name,
        ' status, login id, back-office id and MTMAdmin as subitems 1 to 6.
        Me.Text = pstrUSId
        Me.SubItems.Add(pstrFname)
        Me.SubItems.Add(pstrLname)
        Me.SubItems.Add(pstrStatus)
        Me.SubItems.Add(pstrLoginId)
        Me.SubItems.Add(pstrBackOfficeId)
        Me.SubItems.Add(pstrMTMAdmin)
    End Sub
End Class
