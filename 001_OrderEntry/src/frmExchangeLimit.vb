' Lets the user view exchange limits and collateral, refresh collateral on the server and set
' limits for a trading or clearing member; the global gstrExchLimitMemType ("C" means clearing)
' decides which controls show and which values are sent. Each button fills a pair of module-level
' name/value arrays, matched by index, and passes them to GetDataFromServer with a
' ResponseReturned delegate. Each callback parses the reply with RecordHelper: field (0,0) above
' zero means failure and field (0,1) holds the message. Each callback re-enables its button and
' resets the cursor.
Imports CommonDialog

Public Class frmExchangeLimit
    ''' <summary>
    ''' Every ReDim keeps seven slots (0 to 6), but only slots 0 and 1 are filled; the rest are sent
    ''' unset.
    ''' </summary>
    Private mstrViewNameParam(6), mstrViewValueParam(6) As String
    Private mstrRefreshNameParam(5), mstrRefreshValueParam(5) As String
    Private mstrLimitNameParam(9), mstrLimitValueParam(9) As String
    Enum View_Param
        MEMTYPE
        GROUPCODE
        TOTAL
    End Enum

    Enum Refresh_Param
        COLLATERAL_QUERY_TYPE
        TOTAL
    End Enum

    ''' <summary>
    ''' Values 0 to 4 match the slots FetchDataFromServer fills by hand, so CMELMMARGINFLAG is slot
    ''' 4; keep both in step if the order changes.
    ''' </summary>
    Enum SetLimit_Param
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG
        TOTAL
    End Enum


    ''' <summary>
    ''' Both limit boxes get the shared numeric KeyPress filter. A non-clearing member loses the
    ''' trading-member and CM group panels, and the list moves to the left edge to fill the gap.
    ''' </summary>
    Private Sub frmExchangeLimit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler txtLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtClearingMemberELM.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        If UCase(gstrExchLimitMemType) = "C" Then
            lblMem.Text = "Clearing Member"
            grpColletral.Visible = True
            grpClearingMember.Visible = True
        Else
            pnlTradingMemberCode.Visible = False
            pnlCMGroup.Visible = False
            pnlList.Left = 1
            lblMem.Text = "Trading Member"
            grpClearingMember.Visible = False
            grpColletral.Visible = False
        End If
        txtMemCode.Text = gstrExchLimitTrdCd
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            btnView.Enabled = False
            ' This first request always runs; it asks for trading-member rows (type "T", group
            ' "1"), and DisplayRecords shows them in ctlInheritedList.
            Dim objResponseDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRecords)
            ReDim mstrViewNameParam(6)
            ReDim mstrViewValueParam(6)
            mstrViewNameParam(0) = "membertype"
            mstrViewNameParam(1) = "groupcode"
            mstrViewValueParam(0) = "T"
            mstrViewValueParam(1) = "1"
            GetDataFromServer("/RptColateral", mstrViewNameParam, mstrViewValueParam, False, objResponseDelegate, False, "")

            ' The clearing and collateral requests run only when the login id equals the member
            ' type followed by the member code. For example, type "C" and code "123" need login
            ' "C123".
            If gstrExchLimitMemType.Trim.ToUpper = "C" AndAlso _
                gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & "" & gstrExchLimitTrdCd Then
                objResponseDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayClearingMemberRecords)
                ReDim mstrViewNameParam(6)
                ReDim mstrViewValueParam(6)
                mstrViewNameParam(0) = "membertype"
                mstrViewNameParam(1) = "groupcode"
                mstrViewValueParam(0) = "C"
                mstrViewValueParam(1) = "1"
                GetDataFromServer("/RptColateral", mstrViewNameParam, mstrViewValueParam, False, objResponseDelegate, False, "")
                objResponseDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayColletralMemberRecords)
                ' The details request sends two empty slots, so no named parameter is set for it.
                ReDim mstrViewNameParam(1), mstrViewValueParam(1)
                GetDataFromServer("/RptColateralDetails", mstrViewNameParam, mstrViewValueParam, False, objResponseDelegate, False, "")
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
            ' CInt throws if field (0,0) is not numeric; the empty Catch swallows that, and
            ' Finally still re-enables the button.
            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Else
                ctlInheritedList.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception
        Finally
            ' All three View callbacks re-enable btnView, so it returns on whichever reply runs
            ' first.
            btnView.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DisplayClearingMemberRecords(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                ctlClearingList.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception
        Finally
            btnView.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DisplayColletralMemberRecords(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                ctlColletral.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception
        Finally
            btnView.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            btnRefresh.Enabled = False
            ' A clearing member refreshes CM_LIMITS and anyone else GRP_LIMITS; the reply goes to
            ' DisplayRefreshresult, the same handler used after setting a limit.
            Dim objResponseDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRefreshresult)
            ReDim mstrRefreshNameParam(5), mstrRefreshValueParam(5)
            mstrRefreshNameParam(0) = "COLLATERAL_QUERY_TYPE"
            If UCase(gstrExchLimitMemType) = "C" Then
                mstrRefreshValueParam(0) = "CM_LIMITS"
            Else
                mstrRefreshValueParam(0) = "GRP_LIMITS"
            End If
            GetDataFromServer("/GetCollaterals", mstrRefreshNameParam, mstrRefreshValueParam, False, objResponseDelegate, False, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DisplayRefreshresult(ByVal pstrResult As String)
        Try
            ' The status field is not checked here: field (0,1) is shown as information whether
            ' the call worked or failed.
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)

            Me.Cursor = Cursors.Default
            MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)

        Catch ex As Exception
        Finally
            btnRefresh.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        btnSet.Enabled = False
        ' A clearing member must give a trading member code. On any failed check, btnSet is
        ' re-enabled here, because FetchDataFromServer's Finally only runs on the success path.
        If UCase(gstrExchLimitMemType) = "C" AndAlso txtTrdMemCd.Text.Length = 0 Then
            MyMessage.Show("Enter Trading Member Code", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            txtTrdMemCd.Select()
            btnSet.Enabled = True
        ElseIf txtLimit.Text.Length = 0 Then
            MyMessage.Show("Enter Limit value", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            txtLimit.Select()
            btnSet.Enabled = True
        Else
            FetchDataFromServer()
        End If
    End Sub

    Private Sub btnCMGroupLimit_Click(sender As Object, e As EventArgs) Handles btnCMGroupLimit.Click
        ' Only the ELM box is checked here; if txtLimit is empty, LIMITVALUE goes out unset.
        If txtClearingMemberELM.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter Limit value", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            txtClearingMemberELM.Select()
        Else
            FetchDataFromServer(True)
        End If

    End Sub

    Private Sub FetchDataFromServer(Optional pblnCMGroupLimitPressed As Boolean = False)
        Try
            Dim objResponseDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayRefreshresult)

            ReDim mstrLimitNameParam(9), mstrLimitValueParam(9)

            mstrLimitNameParam(0) = "LIMITVALUE"
            mstrLimitNameParam(1) = "TMGRPCODE"
            mstrLimitNameParam(2) = "MEMBER_TYPE"
            mstrLimitNameParam(3) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(4) = "CMELMMARGINFLAG"
            ' CDbl then CStr rewrites the number, so "0500" is sent as "500". Text that CDbl
            ' cannot read shows a message and exits; Finally still re-enables btnSet.
            If txtLimit.Text.Trim.Length > 0 Then
                Try
                    mstrLimitValueParam(0) = CStr(CDbl(txtLimit.Text.Trim))
                Catch exLimit As Exception
                    MyMessage.Show("Enter valid Limit value", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    txtLimit.Select()
                    Exit Sub
                End Try
            End If

            If pblnCMGroupLimitPressed Then
                ' "Y" marks a request from the CM group limit button and "N" one from btnSet, so
                ' the server can tell the two apart.
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "Y"
            Else
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
            End If
            ' A clearing member sends the trading member code and ELM value in upper case. Any
            ' other member sends fixed group "1" and an empty clearing limit.
            If UCase(gstrExchLimitMemType) = "C" Then
                mstrLimitValueParam(1) = UCase(txtTrdMemCd.Text.Trim)
                mstrLimitValueParam(3) = UCase(txtClearingMemberELM.Text.Trim)
            Else
                mstrLimitValueParam(1) = "1"
                mstrLimitValueParam(3) = ""
            End If
            mstrLimitValueParam(2) = gstrExchLimitMemType
            GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, objResponseDelegate, False, "")
            ' The boxes are cleared as soon as the request is handed off, before any reply is
            ' seen.
            ClearControls()
        Catch ex As Exception
        Finally
            btnSet.Enabled = True
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ClearControls()
        txtTrdMemCd.Text = ""
        txtLimit.Text = ""
        txtClearingMemberELM.Text = ""
    End Sub

    ''' <summary>
    ''' Copies column 2 (member code) and column 5 (limit) of the first selected row into the Set
    ''' boxes, so a listed limit can be edited and sent back.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(sender As Object, e As EventArgs) Handles ctlInheritedList.DoubleClick
        If ctlInheritedList.SelectedItems.Count > 0 Then
            txtTrdMemCd.Text = ctlInheritedList.SelectedItems(0).SubItems(2).Text
            txtLimit.Text = ctlInheritedList.SelectedItems(0).SubItems(5).Text
        End If

    End Sub
End Class
