' Shows exchange and market statuses fetched from the server in a checkable list view and lets the
' user change one row's status and send it back. Loading fills the list and builds a hidden list
' box of status names. Checking a row unchecks the others, clicking that row's status cell shows
' the list box under it, and picking a name writes it into the cell. Edit turns the row's
' exchange, market and status texts into ids and a value, posts them, and reloads the list on
' success. mstrPreviousStatus and mstrCurrentStatus hold the checked row's status before and after
' a pick, and a difference between them makes the next check change ask about saving.
Imports Constants
Imports Constants.StatusBean
Imports CommonDialog


Public Class frmStatus
    Inherits GUI.cmpForm
#Region "Declarations"
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private lbxStatus As ListBox
    Private mstrPreviousStatus As String
    ''' <summary>
    ''' Set when a status is picked from the list box; when it differs from mstrPreviousStatus, the
    ''' checked row has an unsaved edit.
    ''' </summary>
    Private mstrCurrentStatus As String
    Private Const INDEX_STATUS As Integer = 3
    ''' <summary>
    ''' Set while ItemCheck unchecks the other rows, so the ItemCheck events raised by those
    ''' unchecks skip the save prompt.
    ''' </summary>
    Private mblnItemChecked As Boolean

    ''' <summary>
    ''' Subitem positions within a row; the MouseDown hit test expects the status cell to follow the
    ''' first three columns.
    ''' </summary>
    Public Enum INDEX
        ID = 0
        EXCHANGE = 1
        MARKET = 2
        STATUS = 3
    End Enum
#End Region

#Region "Form Methods"
    ''' <summary>
    ''' Edit stays off until ItemCheck enables it.
    ''' </summary>
    Private Sub frmStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FillListview()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True
        DesignStatusListBox()
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim astrParamNames(6) As String
        Dim astrParamValues(6) As String
        Dim strData As String
        ' Only the first checked row is used; ItemCheck unchecks the other rows whenever a row's
        ' check changes.
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please Select a record to update", gstrMyTitle, Me.Text, CustomDialogIcons.INFORMATION)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Names and values pair up by index, and only the first three slots are filled.
        astrParamNames(0) = f_ExId
        astrParamNames(1) = f_ExSegmentId
        astrParamNames(2) = f_Status
        ' The list shows names, so exchange and market are converted back to ids and the status
        ' text to its numeric value.
        astrParamValues(0) = gobjUtilityEMS.GetExchangeId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.EXCHANGE).Text)
        astrParamValues(1) = gobjUtilityEMS.GetMarketId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.MARKET).Text)
        astrParamValues(2) = GetStatusValue(ctlInheritedList.CheckedItems(0).SubItems(INDEX.STATUS).Text)
        Try
            strData = GetDataFromServer(SERVLET_EDIT_STATUS, astrParamNames, astrParamValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.STOP)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        mobjRecordHelper = New RecordSplitter.RecordHelper(strData)
        ' Field 0 of the first record is a result code, where nonzero means failure, and field 1
        ' is the message shown in either case.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.STOP)
        Else
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.INFORMATION)
            ' Reloading rebuilds the rows with none checked, so Edit stays off until a row is
            ' checked again.
            FillListview()
            btnEdit.Enabled = False
            btnRefresh.Enabled = True
        End If

    End Sub
    Private Sub FillListview()
        Dim astrParamNames(2) As String
        Dim astrParamValues(2) As String
        Dim strData As String
        strData = ""
        Me.Cursor = Cursors.WaitCursor
        Try
            strData = GetDataFromServer(SERVLET_LIST_STATUS, astrParamNames, astrParamValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, Me.Text, CStr(0))
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        mobjRecordHelper = New RecordSplitter.RecordHelper(strData)
        ' On an error code the existing rows are left as they are.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.STOP)
            Exit Sub
        End If
        ctlInheritedList.Clear()
        ' The whole response is handed to the list, which builds its rows from it.
        ctlInheritedList.SetMessage(strData)
        ' MouseDown adds this width into the status cell's left edge.
        ctlInheritedList.Columns(0).Width = 20
    End Sub
    Private Sub ctlInheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        Dim intListViewCnt, intItemChecked As Integer
        Dim pResults As CustomDialogResults

        ' ItemCheck fires before the check changes, so the row being left is still counted in
        ' CheckedItems here.
        If ctlInheritedList.CheckedItems.Count <> 0 Then
            If (mstrPreviousStatus <> "" Or Not mstrPreviousStatus Is Nothing) And mstrPreviousStatus <> mstrCurrentStatus Then
                If Not mblnItemChecked Then
                    pResults = MyMessage.Show("Do you want to save the changes?", gstrMyTitle, Me.Text, CustomDialogButtons.YESNOCANCEL, CustomDialogIcons.QUESTION)
                    If pResults = CustomDialogResults.CANCEL Then
                        ' Cancel blocks the new check, leaving the old row checked with its edited
                        ' status.
                        e.NewValue = CheckState.Unchecked
                        ctlInheritedList.Items(e.Index).Checked = False
                        Exit Sub
                    Else
                        ' On Yes the edit is sent first. Then any answer other than Cancel puts
                        ' the old status text back on a row still checked before the check moves.
                        If pResults = CustomDialogResults.YES Then
                            btnEdit_Click(sender, EventArgs.Empty)
                        End If
                        For intListViewCnt = 0 To ctlInheritedList.Items.Count - 1
                            If ctlInheritedList.Items.Item(intListViewCnt).Checked Then
                                ctlInheritedList.Items.Item(intListViewCnt).SubItems(INDEX.STATUS).Text = mstrPreviousStatus
                            End If
                        Next
                    End If
                End If
            End If
        End If

        ' Unchecking the previously checked row raises ItemCheck again for that row, and the flag
        ' keeps that nested call from prompting.
        For intItemChecked = 0 To ctlInheritedList.Items.Count - 1
            If intItemChecked <> e.Index Then
                mblnItemChecked = True
                ctlInheritedList.Items.Item(intItemChecked).Checked = False
            End If
        Next

        mblnItemChecked = False
        ' Both statuses start out equal, so only a later pick from the list box counts as a
        ' change; this also runs when a row is unchecked, so Edit is enabled then too.
        mstrPreviousStatus = ctlInheritedList.Items(e.Index).SubItems(INDEX.STATUS).Text
        mstrCurrentStatus = mstrPreviousStatus

        btnEdit.Enabled = True
        btnRefresh.Enabled = False

    End Sub
    Private Sub DesignStatusListBox()
        lbxStatus = New ListBox
        FillListBoxStatus()
        lbxStatus.BorderStyle = BorderStyle.FixedSingle
        lbxStatus.Name = "lbxStatus"
        ctlInheritedList.FullRowSelect = False
        ' The list box is a child of the form, in front of the list view: Mono keeps a list view's own
        ' children (its item area) in front of any control added to it.
        Me.Controls.Add(lbxStatus)
        lbxStatus.BringToFront()
        ' Stays hidden until a click lands on the checked row's status cell.
        lbxStatus.Visible = False
    End Sub
    Private Sub FillListBoxStatus()
        lbxStatus.Items.Add(General.STATUS_PREOPEN)
        lbxStatus.Items.Add(General.STATUS_OPEN)
        lbxStatus.Items.Add(General.STATUS_OPENING)
        lbxStatus.Items.Add(General.STATUS_POSTCLOSE)
        lbxStatus.Items.Add(General.STATUS_DAYEND)
        lbxStatus.Items.Add(General.STATUS_CLOSE)
        lbxStatus.Items.Add(General.STATUS_POSTCLOSE)
    End Sub
    ''' <summary>
    ''' Maps a status name to the value sent to the server; a name that matches no case returns 0,
    ''' the Integer default.
    ''' </summary>
    Private Shared Function GetStatusValue(ByVal pstrStatus As String) As Integer
        Select Case pstrStatus
            Case General.STATUS_PREOPEN
                Return General.STATUS_PREOPEN_VALUE
            Case General.STATUS_OPEN
                Return General.STATUS_OPEN_VALUE
            Case General.STATUS_OPENING
                Return General.STATUS_OPENING_VALUE
            Case General.STATUS_POSTCLOSE
                Return General.STATUS_POSTCLOSE_VALUE
            Case General.STATUS_DAYEND
                Return General.STATUS_DAYEND_VALUE
            Case General.STATUS_CLOSE
                Return General.STATUS_CLOSE_VALUE
            Case General.STATUS_POSTCLOSE
                Return General.STATUS_POSTCLOSE_VALUE
        End Select
    End Function
    ''' <summary>
    ''' Runs when a list box item is chosen; the changed cell text and mstrCurrentStatus are what
    ''' trigger the save prompt later.
    ''' </summary>
    Private Sub SetSelectedStatus(ByVal sender As Object, ByVal e As System.EventArgs)
        ctlInheritedList.CheckedItems(0).SubItems(INDEX.STATUS).Text = lbxStatus.SelectedItem
        mstrCurrentStatus = lbxStatus.SelectedItem
        lbxStatus.Visible = False
    End Sub
    Private Sub ctlInheritedList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlInheritedList.MouseDown
        Dim intXMin As Integer
        Dim intXMax As Integer
        Dim lvSelected As ListViewItem
        Dim intYMin As Integer
        Dim intYMax As Integer

        ' The list box serves only the checked row, so clicks do nothing while no row is checked.
        If ctlInheritedList.CheckedItems.Count <= 0 Then
            Exit Sub
        End If

        lvSelected = ctlInheritedList.CheckedItems(0)
        intYMin = lvSelected.Bounds.Top
        intYMax = lvSelected.Bounds.Bottom

        ' The status cell runs from the summed widths of the first three columns to that sum plus
        ' the fourth; for example, widths 20, 100, 100 and 120 give x from 220 to 340 and a list
        ' box 120 wide.
        intXMin = ctlInheritedList.Columns(0).Width + ctlInheritedList.Columns(1).Width + ctlInheritedList.Columns(2).Width
        intXMax = intXMin + ctlInheritedList.Columns(3).Width
        lbxStatus.Width = intXMax - intXMin
        lbxStatus.Height = 100
        ' The point is in list view coordinates, so it passes through screen coordinates into the
        ' form's, because the list box is a child of the form.
        lbxStatus.Location = Me.PointToClient(ctlInheritedList.PointToScreen(New Point(intXMin, lvSelected.Bounds.Bottom)))

        ' The comparisons are strict, so a click exactly on a cell border hides the list box.
        If e.X > intXMin And e.X < intXMax And e.Y > intYMin And e.Y < intYMax Then
            lbxStatus.Visible = True
            ' Removing the handler before adding it keeps a single subscription however many times
            ' the cell is clicked.
            RemoveHandler lbxStatus.SelectedIndexChanged, AddressOf SetSelectedStatus
            AddHandler lbxStatus.SelectedIndexChanged, AddressOf SetSelectedStatus
        Else
            lbxStatus.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Both buttons are off during the reload; afterwards no row is checked, so only Refresh is
    ''' turned back on.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        btnEdit.Enabled = False
        btnRefresh.Enabled = False
        FillListview()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True
    End Sub
#End Region
End Class
