' Searches and lists user deposits: the search control's exchange, market, segment, account and
' group choices are packed into parallel name/value arrays and sent to a servlet, and the response
' fills the inherited list. Load sets the parameter names once, and Find, a column resize or
' RefreshMe then run FillListView, which needs a non-blank account before it fetches. Add and Edit
' open a detail form that holds a reference back to this form and raises ConsurnedUser, which
' writes a login id back into the search control. Closing only hides the form, so the instance and
' its arrays live on between uses.
Imports Constants
Imports Constants.SearchConstants
Imports Constants.UserDepositBean
Imports CommonDialog
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports System.ComponentModel

Public Class frmNewListUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Has eight slots (upper bound 7), but Load fills only the five indexed by the
    ''' UserDepositParam members before SIZE.
    ''' </summary>
    Private mstrFetchParameterNames(7) As String
    ''' <summary>
    ''' Paired with the names array by index and reset to empty strings by EmptyValuesArray before
    ''' each fetch.
    ''' </summary>
    Private mstrFetchParameterValues(7) As String

    ''' <summary>
    ''' Gives Exchange=0 through Group=4 as positions in both arrays; SIZE is not used as an index
    ''' here.
    ''' </summary>
    Enum UserDepositParam
        Exchange
        Market
        Segment
        Account
        Group
        SIZE
    End Enum

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Has no storage of its own: it reads and writes the search control's account selection.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return ctlSearchControl.SelectedAccount
        End Get
        Set(ByVal value As String)
            ctlSearchControl.SelectedAccount = value
        End Set
    End Property

    Private Sub FillListView()
        Dim backofficeId As String = _
            ctlSearchControl.SelectedAccount()

        ' An account of only spaces trims to length 0, so the message shows and no server call is
        ' made.
        If backofficeId.Trim().Length > 0 Then
            GetDataByCallingServlet()
        Else
            MyMessage.Show("Please select user ID", gstrMyTitle, [Text], CommonDialog.CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Joins exchange, segment, market and account conditions with AND, in that order. An id of ""
    ''' or "0" is left out, and the account is quoted with single quotes doubled. Exchange "1",
    ''' segment "0", market "2" and account O'Neil give f_Exchange = 1 AND f_Market = 2 AND
    ''' f_UsBackOfficeId = 'O''Neil'. Any exception returns "".
    ''' </summary>
    Overridable Function GetWhereClauseForZALRORO() As String

        Dim sbclause As New System.Text.StringBuilder
        Try
            'append the Exchange Condtition
            If ctlSearchControl.SelectedExchangeId <> "" And ctlSearchControl.SelectedExchangeId <> "0" Then
                ' The length check puts " AND " only between conditions, never before the first.
                If sbclause.Length > 0 Then
                    sbclause.Append(" AND ")
                End If
                sbclause.Append(f_Exchange)
                sbclause.Append(" = ")
                sbclause.Append(ctlSearchControl.SelectedExchangeId)
            End If

            'append the Segment condition if present
            If ctlSearchControl.SelectedSegmentId <> "" And ctlSearchControl.SelectedSegmentId <> "0" Then
                If sbclause.Length > 0 Then
                    sbclause.Append(" AND ")
                End If
                sbclause.Append(f_Segment)
                sbclause.Append(" = ")
                sbclause.Append(ctlSearchControl.SelectedSegmentId)
            End If

            'append the Market condition if present
            If ctlSearchControl.SelectedMarketId <> "" And ctlSearchControl.SelectedMarketId <> "0" Then
                If sbclause.Length > 0 Then
                    sbclause.Append(" AND ")
                End If
                sbclause.Append(f_Market)
                sbclause.Append(" = ")
                sbclause.Append(ctlSearchControl.SelectedMarketId)
            End If

            If ctlSearchControl.SelectedAccount <> "" Then
                If sbclause.Length > 0 Then
                    sbclause.Append(" AND ")
                End If
                sbclause.Append(f_UsBackOfficeId)
                sbclause.Append(" = ")
                sbclause.Append("'")
                sbclause.Append(ctlSearchControl.SelectedAccount.Replace("'", "''"))
                sbclause.Append("'")
            End If

            Return sbclause.ToString

        Catch exp As Exception

            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Clears the old values and rows, copies the current criteria into the value slots, calls the
    ''' servlet and loads the reply into the list, with the cursor shown as busy throughout.
    ''' </summary>
    Private Sub GetDataByCallingServlet()

        Dim objRecH As RecordHelper
        Dim strResponseString As String = ""

        'Show the Cursor as Hourglass
        Cursor = Cursors.WaitCursor

        'clear all fields values
        EmptyValuesArray()

        'clear all rows
        ctlInheritedList.Items.Clear()

        'get the Exchange
        If ctlSearchControl.SelectedExchangeId() <> 0 Then
            ' An exchange, market or segment of zero leaves its slot as the empty string set by
            ' EmptyValuesArray. Segment goes through Val, so a non-numeric id counts as 0.
            mstrFetchParameterValues(UserDepositParam.Exchange) = ctlSearchControl.SelectedExchangeId()
        End If
        'get the Market
        If ctlSearchControl.SelectedMarketId() <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Market) = ctlSearchControl.SelectedMarketId()
        End If
        If Val(ctlSearchControl.SelectedSegmentId) <> 0 Then
            mstrFetchParameterValues(UserDepositParam.Segment) = ctlSearchControl.SelectedSegmentId()
        End If
        ' Account and group are sent even when empty.
        mstrFetchParameterValues(UserDepositParam.Account) = ctlSearchControl.SelectedAccount()
        mstrFetchParameterValues(UserDepositParam.Group) = ctlSearchControl.SelectedGroup

        'Call to the Server function through which we get the data from the server
        Try
            ' If the call throws, the message is shown and the empty response string is still
            ' passed to RecordHelper below.
            strResponseString = GetDataFromServer(SERVLET_NAME_LIST_USER_DEPOSIT, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")
        Catch excp As Exception
            MyMessage.Show(excp.Message, gstrMyTitle, [Text], CommonDialog.CustomDialogIcons.Exclamation)
        End Try

        'Fetch the Record
        Try
            objRecH = New RecordHelper(strResponseString)
            Dim fetchData As Boolean
            ' The reply counts as an error when field (0,0) is "1" or field (0,1) is "NULL"; field
            ' (0,1) is then shown as the message.
            If objRecH.getField(0, 0) = "1" OrElse objRecH.getField(0, 1) = "NULL" Then
                fetchData = False
            Else
                fetchData = True
            End If
            If fetchData Then
                ctlInheritedList.Clear()
                ' SetMessage takes the whole raw response; the first resulting row is then
                ' selected.
                ctlInheritedList.SetMessage(strResponseString)

                If ctlInheritedList.Items.Count > 0 Then
                    ctlInheritedList.Items(0).Selected = True
                End If
            Else
                MyMessage.Show(objRecH.getField(0, 1), gstrMyTitle, [Text], CommonDialog.CustomDialogIcons.Exclamation)
            End If

            'Reset the Cursor fromHourglass to default
            Cursor = Cursors.Default

            'Set the focus on the form
            Me.Focus()
        Catch excp As Exception
            MyMessage.Show(excp.Message, gstrMyTitle, [Text], CommonDialog.CustomDialogIcons.Exclamation)
        Finally
            ' Restores the cursor even when parsing or the list update throws.
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub EmptyValuesArray()
        ' Walks all eight slots, including those with no name set.
        For intCtr As Integer = 0 To CInt(mstrFetchParameterValues.Length - 1)
            mstrFetchParameterValues(intCtr) = ""
        Next
    End Sub

    ''' <summary>
    ''' Public way to rerun the search with the current criteria, under the same account check as
    ''' Find.
    ''' </summary>
    Public Sub RefreshMe()
        Me.FillListView()
    End Sub

    Private Sub frmListUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'The Symbol, Group and Individual radio buttons will be visible only 
        'if this flag is set to false. This is used when the control is Only 
        'Exchange and Group control. The Group radiobutton is visible but all
        'other radiobuttons are invisible, so again the DisableFields flag works.
        'the default value of true, implies that the Symbol, Group, Individual
        'radiobuttons are not visible, but are visible only when this property
        'is set to false
        Me.ctlSearchControl.DisableFields = False
        Me.ctlSearchControl.ShowSymbol = False
        Me.ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        Me.ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_USERDEPOSIT
        ' Each name shares its UserDepositParam index with the value sent for it.
        Me.mstrFetchParameterNames(UserDepositParam.Exchange) = SearchConstants.PARAMEXCHANGE
        Me.mstrFetchParameterNames(UserDepositParam.Market) = SearchConstants.PARAMMARKET
        mstrFetchParameterNames(UserDepositParam.Segment) = SearchConstants.PARAMSEGMENT
        mstrFetchParameterNames(UserDepositParam.Account) = UserBean.f_BackOfficeId
        mstrFetchParameterNames(UserDepositParam.Group) = SearchConstants.PARAMGROUP

        ShowDockableMsgPnl(Me, pnlSearch, "UserDeposit Search.", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Also runs on a list double-click.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, ctlInheritedList.DoubleClick
        Dim frm As frmNewUserDeposit

        frm = New frmNewUserDeposit
        'check if the user has selected any row
        If ctlInheritedList.SelectedItems.Count > 0 Then
            ' The first selected item's text must parse as an integer, or Convert.ToInt32 throws.
            frm.Id = Convert.ToInt32(ctlInheritedList.SelectedItems(0).Text) 'get txref field of hidden column
            frm.ListUserDepositForm = Me
            If gblnMDIChild Then
                frm.MdiParent = Me.MdiParent
            End If
            ' Lets the detail form push a login id back into this form's search control.
            AddHandler frm.ConsurnedUser, AddressOf Me.ConsurnedUser
            frm.Show()
        Else
            MyMessage.Show("There is no User Deposit Selected", gstrMyTitle, [Text], CommonDialog.CustomDialogIcons.Exclamation)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frm As New frmNewUserDeposit
        frm.ListUserDepositForm = Me
        If gblnMDIChild Then
            frm.MdiParent = Me.MdiParent
        End If
        AddHandler frm.ConsurnedUser, AddressOf Me.ConsurnedUser
        ' Starts the new deposit with the account currently selected in the search.
        frm.BackOfficeId = ctlSearchControl.SelectedAccount
        frm.Show()
    End Sub

    Private Sub ConsurnedUser(ByVal pstrLoginId As String)
        ' Changes only the search selection; the list is not reloaded until the next search.
        Me.ctlSearchControl.SelectedAccount = pstrLoginId
    End Sub

    Private Sub frmListUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        ' Cancelling the close keeps this instance, so the Cancel button, which calls Close, only
        ' hides the form.
        e.Cancel = True
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' A column resize reloads the list through the Find handler, so the blank-account check
        ' applies here too.
        btnFind_Click(Me, New System.EventArgs)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
