' Lets an admin search the order, trade, position and mark-to-market lists by member and trader
' ID, and cancel orders or square off positions. A search sends a servlet request through
' GetDataByCallingServlet, and RefreshForm later receives the reply and fills the list for the tab
' that was active when Find was pressed. Cancel and square-off collect IDs from list rows with
' SelectedNodes and send them without a reply handler. On load, the form reads config values and
' builds a report URL that OpenReport opens only when the browser flag is set.
Imports System.Configuration
Imports System.Web
Imports Modification
Imports CommonDialog
Imports Utilities
Imports RecordSplitter
Imports Infrastructure
Imports HTTPRequestHelper
Imports HTTPRequestHelper.HTTPHelper
Imports GUI.GUI.cmpDataGridView
Imports InheritedList.InheritedObjectList
Imports InheritedList.InheritedTreeList
Imports InheritedList.InheritedVirtualListfast
Imports System.ComponentModel

Public Class frmExchangeAdminReportUSE
    ' import settings for opening reports win explorer
    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    ''' <summary>
    ''' Shared by the load handler and GenerateUrl to read appSettings values with a typed
    ''' conversion.
    ''' </summary>
    Private lobjAppReader As New AppSettingsReader
    Private mobjReserved As Object = Nothing

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Names positions 0 and 1, the same slots that btnFind_Click fills with member and trader
    ''' values.
    ''' </summary>
    Enum Parameters As Integer
        MemberID = 0
        TraderID = 1
        Size = 3
    End Enum

    ''' <summary>
    ''' Reads the browser flag, builds the report URL, then docks the search panel. If the config
    ''' read throws, the error is logged and the flag keeps its default of False.
    ''' </summary>
    Private Sub frmReportsClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'load values of configuration 
        Try
            mblnOpenReportsInBrowser = CType(lobjAppReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
            mblnOpenReportsInBrowser = False
        Catch exp As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" + exp.Message)
        End Try

        GenerateUrl()

        ' show the search panel
        modMDI.ShowDockableMsgPnl(Me, pnlSearch, "Report", 3, Nothing, dockmanger)


    End Sub


    ''' <summary>
    ''' Opens the report URL in the default browser and closes the form, but only when
    ''' mblnOpenReportsInBrowser is True; otherwise it does nothing.
    ''' </summary>
    Public Sub OpenReport()
        If mblnOpenReportsInBrowser Then
            ' open the reports in browser
            System.Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds the URL as scheme + server + PARAM1 + login key + PARAM2 + user login id. Each config
    ''' parameter and its matching login value are appended only when that parameter is non-blank,
    ''' so with both blank the URL is just the scheme and server. If anything throws, the exception
    ''' is logged and mstrReportUrl keeps whatever it held at that point.
    ''' </summary>
    Private Sub GenerateUrl()
        ' function generates the url 
        Try
            ' Generate url of the report.
            Dim lstrParam1, lstrParam2 As String
            lstrParam1 = ""
            lstrParam2 = ""

            ' reading the params from config file
            lstrParam1 = CType(lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM1", GetType(String)), String)
            lstrParam2 = CType(lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM2", GetType(String)), String)

            ' The secure-connection flag chooses https over http.
            If modMDI.gblnSecureConnection Then
                mstrReportUrl = "https://" + HTTPHelper.ServerCurrent
            Else
                mstrReportUrl = "http://" + HTTPHelper.ServerCurrent
            End If

            If lstrParam1.Trim <> "" Then
                mstrReportUrl = mstrReportUrl + lstrParam1
                mstrReportUrl = mstrReportUrl + modMDI.gobjUtilityLoginDetails.LoginKeyValue
            End If

            If lstrParam2.Trim <> "" Then
                mstrReportUrl = mstrReportUrl + lstrParam2
                mstrReportUrl = mstrReportUrl + modMDI.gobjUtilityLoginDetails.UserLoginId
            End If

        Catch ex As Exception
            Logger.WriteLog("There was some error generating the report URL from frmExchangeAdminReportUSE" + ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReportsClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the tab index captured at click time, so RefreshForm fills the list that was searched
    ''' even if the user switches tabs before the reply arrives.
    ''' </summary>
    Private mintSelectedIndex As Integer
    Private Sub btnFind_Click(sender As System.Object, e As System.EventArgs) Handles btnFind.Click
        ' Disabled so a second request can't be sent while one is pending. It is turned back on by
        ' the early exit below, by the catch in GetDataByCallingServlet, or at the end of
        ' RefreshForm.
        btnFind.Enabled = False
        mintSelectedIndex = tabcontol.SelectedIndex

        ' Both arrays have six slots (indices 0 to 5), but only the first two are filled for the
        ' order, trade and position tabs.
        Dim llProperty(5), lParamValue(5) As String
        If txtmemberID.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Enter The Member Id", gstrMyTitle, Text, CustomDialogIcons.Information)
            btnFind.Enabled = True
            Exit Sub
        End If

        ' Each tab sends its own servlet name and property names. A blank trader ID is sent as
        ' "ALL".
        Select Case tabcontol.SelectedIndex
            Case 0 'Order
                llProperty(0) = "OEMEMBERID1"
                llProperty(1) = "OETRADERID1"
                If txtmemberID.Text.Trim.Length = 0 Then
                    lParamValue(0) = "ALL"
                Else
                    lParamValue(0) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    lParamValue(1) = "ALL"
                Else
                    lParamValue(1) = txttraderID.Text
                End If
                GetDataByCallingServlet("ListAdminOrder", llProperty, lParamValue)
            Case 1 'Trade
                llProperty(0) = "TRMemberId1"
                llProperty(1) = "TRTraderId1"
                If txtmemberID.Text.Trim.Length = 0 Then
                    lParamValue(0) = "ALL"
                Else
                    lParamValue(0) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    lParamValue(1) = "ALL"
                Else
                    lParamValue(1) = txttraderID.Text
                End If
                GetDataByCallingServlet("ListAdminTrade", llProperty, lParamValue)
            Case 2 'Position
                llProperty(0) = "APMemberId"
                llProperty(1) = "APTraderId"
                If txtmemberID.Text.Trim.Length = 0 Then
                    lParamValue(0) = "ALL"
                Else
                    lParamValue(0) = txtmemberID.Text
                End If
                If txttraderID.Text.Trim.Length = 0 Then
                    lParamValue(1) = "ALL"
                Else
                    lParamValue(1) = txttraderID.Text
                End If
                GetDataByCallingServlet("ListAdminPosition", llProperty, lParamValue)
            Case 3 'M2M
                ' The mark-to-market request sends the arrays with every slot still Nothing.
                GetDataByCallingServlet("ListMarkToMarket", llProperty, lParamValue)
        End Select
    End Sub

    ''' <summary>
    ''' The delegate is always created, so the function returns True once the request is handed to
    ''' GetDataFromServer. The reply arrives later through RefreshForm. If an exception is raised,
    ''' the function shows it and re-enables Find itself, because RefreshForm will not run.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal parrParaName() As String, _
                                ByVal parrParavalue() As String) As Boolean

        Try
            Dim lobjResponseDelegate As ResponseReturned = Nothing

            lobjResponseDelegate = New ResponseReturned(AddressOf RefreshForm)

            If lobjResponseDelegate IsNot Nothing Then
                GetDataFromServer(pstrServletName, parrParaName, parrParavalue, False, lobjResponseDelegate, False, "")
                Return True
            End If
            Return False
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Information)
            btnFind.Enabled = True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' May be called off the UI thread. In that case it re-posts itself with BeginInvoke and
    ''' returns, so the control updates below run only on the UI thread.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ResponseReturned(AddressOf RefreshForm), pstrResult)
            Exit Sub
        End If
        Try
            Dim objRecordHelper As RecordHelper

            objRecordHelper = New RecordHelper(pstrResult)

            ' Field (0,0) of the reply is a response code, and 0 means success. For any other
            ' code, field (0,1) is shown as the message. A non-numeric code throws and is shown by
            ' the catch.
            If (Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0) Then 'Check Response Code For completion

                Select Case mintSelectedIndex
                    Case 0
                        ctlInheritedListOrder.ClearObjects()
                        ctlInheritedListOrder.SetMessage(pstrResult)
                    Case 1
                        ctlInheritedListTrade.ClearObjects()
                        ctlInheritedListTrade.SetMessage(pstrResult)
                    Case 2
                        ctlInheritedListNetPosition.ClearObjects()
                        ctlInheritedListNetPosition.SetMessage(pstrResult)
                    Case 3
                        ctlInheritedListM2M.ClearObjects()
                        ctlInheritedListM2M.SetMessage(pstrResult)
                End Select

            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Information)
        End Try

        ' Runs after success, error code or exception, so the cursor is always restored and Find
        ' is always re-enabled.
        Me.Cursor = Cursors.Default
        btnFind.Enabled = True
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        If ctlInheritedListOrder.SelectedItems.Count = 0 Then
            MyMessage.Show("First Select The Order", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Uses the OEID column of the selected (or checked) rows of the order list, joined with
        ' commas. No response delegate is passed, so the list is not refreshed here.
        If MyMessage.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then
            Exit Sub
        End If

        Dim arrstrParName(3), arrstrParValue(3) As String

        arrstrParName(0) = "UOEID"
        arrstrParValue(0) = SelectedNodes(False)
        modMDI.GetDataFromServer("DeleteAdminOrder", arrstrParName, arrstrParValue, False, Nothing, False, "")
    End Sub

    Private Sub btnCancelAll_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelAll.Click
        If MyMessage.Show("Are you Sure you want to Cancel All Order?", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then
            Exit Sub
        End If
        Dim arrstrParName(3), arrstrParValue(3) As String
        ' getting all the selected scripts

        arrstrParName(0) = "UOEID"
        ' With pblnAll True, SelectedNodes takes OEID from every row of the order list, whether or
        ' not it is selected.
        arrstrParValue(0) = SelectedNodes(True)
        modMDI.GetDataFromServer("DeleteAdminOrder", arrstrParName, arrstrParValue, False, Nothing, False, "")
    End Sub

    Private Sub btnSquareoff_Click(sender As System.Object, e As System.EventArgs) Handles btnSquareoff.Click
        If ctlInheritedListNetPosition.SelectedItems.Count = 0 Then
            MyMessage.Show("First Select Script For SquareOff", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        If MyMessage.Show("Are you Sure you want to Squareoff?", gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) <> CustomDialogResults.Yes Then
            Exit Sub
        End If
        Dim arrstrParName(3), arrstrParValue(3) As String
        ' getting all the selected scripts
        arrstrParName(0) = "PositionId"
        ' The square-off flag makes SelectedNodes read the PositionId column of the net position
        ' list instead of the order list.
        arrstrParValue(0) = SelectedNodes(False, True)
        modMDI.GetDataFromServer("USEAdminSquareOff", arrstrParName, arrstrParValue, False, Nothing, False, "")
    End Sub

    ''' <summary>
    ''' Returns column values joined with commas. When a list has CheckBoxes on, checked items are
    ''' used; otherwise selected items are used.
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean, Optional ByVal pblnIsSquareOff As Boolean = False) As String

        Dim lLngItemIndex As Integer

        ' -999 marks "no column". If it is still -999 after the lookup, the function returns an
        ' empty string.
        Dim lColIndex As Short = -999
        Dim iCount As Integer

        Dim llstchks As IList
        If Not pblnIsSquareOff Then
            'get index for OE_ID column
            lColIndex = CType(ctlInheritedListOrder.GetColumnIndex("OEID"), Short)
            If ctlInheritedListOrder.CheckBoxes Then
                iCount = ctlInheritedListOrder.CheckedItems.Count
                llstchks = ctlInheritedListOrder.CheckedItems
            Else
                iCount = ctlInheritedListOrder.SelectedItems.Count
                llstchks = ctlInheritedListOrder.SelectedItems
            End If
        Else
            lColIndex = CType(ctlInheritedListNetPosition.GetColumnIndex("PositionId"), Short)
            If ctlInheritedListNetPosition.CheckBoxes Then
                iCount = ctlInheritedListNetPosition.CheckedItems.Count
                llstchks = ctlInheritedListNetPosition.CheckedItems
            Else
                iCount = ctlInheritedListNetPosition.SelectedItems.Count
                llstchks = ctlInheritedListNetPosition.SelectedItems
            End If
        End If
        ' VB sizes the array with upper bound iCount, so it has iCount+1 slots. For 3 items, slots
        ' 0 to 2 are filled, the join loop runs from 1 to 2, and the result is "a,b,c".
        Dim arrstrAllOrderIds(iCount) As String

        Dim intCounter As Integer = 0 ' counter for checked items

        Dim strAllOrderId As String = ""

        If lColIndex <> -999 Then
            If Not pblnAll Then
                ' With nothing selected, it returns an empty string before indexing slot 0.
                If iCount = 0 Then
                    Return ""
                End If
                For Each litem As ListViewItem In llstchks
                    arrstrAllOrderIds(intCounter) = litem.SubItems(lColIndex).Text.Trim
                    intCounter += 1
                Next
                strAllOrderId = arrstrAllOrderIds(0)
                'loop through all checked items
                For intCounter = 1 To arrstrAllOrderIds.GetLength(0) - 2
                    'get the OEId for each checked item
                    strAllOrderId = strAllOrderId & "," & arrstrAllOrderIds(intCounter)
                Next
                'return the market order id
                Return strAllOrderId
            ElseIf pblnAll Then
                ' Reads every row by index, in the same way, from the order list. For an empty
                ' list, slot 0 is never assigned, so the result is Nothing.
                Dim arrstrAllOrderIds2(ctlInheritedListOrder.GetItemCount) As String
                For lLngItemIndex = 0 To ctlInheritedListOrder.GetItemCount - 1
                    arrstrAllOrderIds2(intCounter) = ctlInheritedListOrder.GetItemAt(lLngItemIndex, lColIndex)
                    intCounter += 1
                Next

                strAllOrderId = arrstrAllOrderIds2(0)
                'loop through all checked items
                For intCounter = 1 To arrstrAllOrderIds2.GetLength(0) - 2
                    'get the OEId for each checked item
                    strAllOrderId = strAllOrderId & "," & arrstrAllOrderIds2(intCounter)
                Next
                'return the market order id
                Return strAllOrderId
            End If
        End If
        Return ""
    End Function

End Class
