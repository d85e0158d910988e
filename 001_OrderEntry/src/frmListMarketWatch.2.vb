' Lists the user's saved market watches, plus index and industry watches on their own tabs, and
' lets the user open, create, edit or delete one, or mark it as the default. Lists come from a
' local MarketWatchController when gblnMarketWatchLocal is set, and from the global
' gobjMarketWatchColl otherwise. Server replies are read with RecordHelper: field (0,0) equal to 0
' means success and field (0,1) carries the message text. Open watch windows are tracked in the
' shared gfrmMarketWatch list, which OpenMarketWatch, MarketWatchUpdated, the delete handler and
' the open-window limit check all scan by MarketWatchId. Every action that changes the list calls
' FillMarketWatchCombo again afterwards.
#Region "Imports"
Imports RecordSplitter
Imports ZALRORO
Imports ZALRORO.LocalMarketWatch
Imports Infrastructure
Imports System.Configuration
Imports CommonDialog

Imports Utilities.UtilitiesHelper
Imports Utilities
#End Region

Partial Public Class frmListMarketWatch
    Inherits GUI.cmpForm

#Region "Variable Declaration"
#End Region

#Region "Controls"

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Escape dismisses the dialog without opening, creating or deleting anything.
    ''' </summary>
    Private Sub frmListMarketWatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Open and Save Default start disabled and the default box unchecked, so only
    ''' FillMarketWatchCombo decides whether Open becomes usable.
    ''' </summary>
    Private Sub frmListMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'INITIALLY KEEPING THE CONTROLS DISABLED.
        Me.cmdOpen.Enabled = False
        Me.btnSaveDefaultMW.Enabled = False
        Me.chkSetDefault.Checked = False

        Dim appReader As New System.Configuration.AppSettingsReader
        Dim blnIsForecastAvailable As Boolean
        ' The "NowModel" app setting must exist and convert to Boolean; AppSettingsReader.GetValue
        ' throws if the key is missing, and the form would then fail to load.
        blnIsForecastAvailable = CType(appReader.GetValue("NowModel", GetType(Boolean)), Boolean)
        btnReaturesFeed.Visible = blnIsForecastAvailable
        ' Runs the tab-selection handler once with no sender, as if the user had just changed tab,
        ' before any tabs are removed.
        tbMarketwatch_SelectedIndexChanged(Nothing, Nothing)
        ' A tab is dropped only when its collection exists and is empty; a Nothing collection
        ' keeps the tab. FillMarketWatchCombo later tests Contains, so a removed tab's combo is
        ' never filled.
        If gobjIndexMarketWatchColl IsNot Nothing AndAlso gobjIndexMarketWatchColl.Count = 0 Then tbMarketwatch.Controls.Remove(tapIndex)
        If gobjIndustrialMarketWatchColl IsNot Nothing AndAlso gobjIndustrialMarketWatchColl.Count = 0 Then tbMarketwatch.Controls.Remove(tapIndustries)
        ' Filling runs after the tab removals so its Contains checks see the final set of tabs.
        FillMarketWatchCombo()

    End Sub

#End Region

#Region "Market Watch Methods"
    ''' <summary>
    ''' Action:Fill the combo box with market watch names
    ''' Input:-
    ''' Return:- 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillMarketWatchCombo()
        If Not IsNothing(Me.cmbMarketWatch) Then
            Me.cmbMarketWatch.Items.Clear()
        End If
        ' In local mode a new controller is built for the current user and kept in
        ' mobjMWController, so cmdDelete_Click deletes through the same instance that supplied the
        ' list.
        If gblnMarketWatchLocal = True Then
            mobjMWController = New MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, 0)
            GetZALROROMarketWatchDetails()
        Else
            Me.cmbMarketWatch.Items.Clear()
            Dim intcount As Integer
            ' Only type 1 (scrip) watches are listed, and at most gintNumberOfMarketWatch of them.
            ' For example, with a limit of 3 and five type 1 watches, the first three in
            ' collection order are added and the loop runs on without adding the rest.
            For Each objMarketWatch As MarketWatch In gobjMarketWatchColl
                If intcount < gintNumberOfMarketWatch Then
                    If objMarketWatch.Type = 1 Then 'fill only scrip mw
                        Me.cmbMarketWatch.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                        intcount = intcount + 1
                    End If
                End If
            Next
            ' Sorting is applied after filling, so the list order no longer follows the collection
            ' order.
            Me.cmbMarketWatch.Sorted = True
        End If
        ' Index watches are added without a type filter and without a count limit, and only while
        ' the Index tab is still present.
        If tbMarketwatch.Controls.Contains(tapIndex) Then
            Me.cboIndices.Items.Clear()
            If gobjIndexMarketWatchColl IsNot Nothing Then
                For Each objIndexMarketWatch As MarketWatch In gobjIndexMarketWatchColl
                    Me.cboIndices.Items.Add(New ComboBoxItem(objIndexMarketWatch.Id, objIndexMarketWatch.Name))
                Next
            End If
            Me.cboIndices.Sorted = True
        End If

        If tbMarketwatch.Controls.Contains(tapIndustries) Then
            Me.cboIndustries.Items.Clear()
            ' The industry combo is filled by the exchange handler, called here with no sender,
            ' rather than directly from a collection.
            cboIndustriesExchange_SelectedIndexChanged(Nothing, Nothing)
        End If
        ' Open becomes enabled only when at least one scrip watch is listed; otherwise it stays
        ' disabled from Load.
        If Me.cmbMarketWatch.Items.Count > 0 Then
            Me.cmdOpen.Enabled = True
        End If
        ' Setting index 0 requires each exchange combo to hold at least one item, since an index
        ' past the end throws ArgumentOutOfRangeException.
        Me.cboIndicesExchange.SelectedIndex = 0
        Me.cboIndustriesExchange.SelectedIndex = 0
        ' Selecting the first watch raises ComboBoxes_SelectedIndexChanged, which ticks the
        ' default box when that watch is the stored default.
        If Me.cmbMarketWatch.Items.Count > 0 Then Me.cmbMarketWatch.SelectedIndex = 0
        If Me.cboIndices.Items.Count > 0 Then Me.cboIndices.SelectedIndex = 0
        If Me.cboIndustries.Items.Count > 0 Then Me.cboIndustries.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The editor receives the selected id. MarketWatchUpdated is subscribed so that an already
    ''' open window for that id is refreshed after saving. This dialog closes before the editor is
    ''' shown modally.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim appReader As New System.Configuration.AppSettingsReader
        If Not Me.cmbMarketWatch.SelectedIndex < 0 Then
            Dim mfrmMarketWatch As New frmMaintainArbritrageMarketWatch
            mfrmMarketWatch.MarketWatchId = (CType(Me.cmbMarketWatch.SelectedItem, ComboBoxItem)).MarketWatchId
            AddHandler mfrmMarketWatch.MarketWatchUpdated, AddressOf MarketWatchUpdated
            Me.Close()
            mfrmMarketWatch.ShowDialog()
        Else
            MyMessage.Show("Please select the MarketWatch to be edited", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Skips empty and disposed slots and refreshes only the first live window whose id matches, so
    ''' at most one window is refreshed per update.
    ''' </summary>
    Private Sub MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
        For i As Integer = 0 To gfrmMarketWatch.Count - 1
            If gfrmMarketWatch(i) Is Nothing Then
                Continue For
            End If

            If gfrmMarketWatch(i).IsDisposed Then
                Continue For
            End If

            If gfrmMarketWatch(i).MarketWatchId = pintMarketWatchId Then
                gfrmMarketWatch(i).RefreshMe()

                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Action:Delete previously created market watch
    ''' Input:-
    ''' Return:-
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        ' The user must confirm before anything is removed. Deletion then runs locally or on the
        ' server, and on success the matching open window is closed, the global collection and
        ' count are reduced and the combos are refilled.
        Dim objRecordHelper As RecordHelper
        Dim strPara(3) As String
        Dim strvalue(3) As String
        Dim objMarketWatchName As ComboBoxItem = Me.cmbMarketWatch.SelectedItem
        ' An id of zero or more counts as a real selection; a missing selected item reaches the
        ' message at the end instead.
        If objMarketWatchName IsNot Nothing AndAlso objMarketWatchName.MarketWatchId >= 0 Then


            Dim blnIsDelete As Boolean
            blnIsDelete = (MyMessage.Show("Are you sure you want to delete MarketWatch " & objMarketWatchName.MarketWatchName, gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes)
            If blnIsDelete Then
                If gblnMarketWatchLocal = True Then

                    ' The local path deletes through the controller and then updates windows,
                    ' collection and count without checking any reply.
                    mobjMWController.DeleteMarketWatch(objMarketWatchName.MarketWatchId)
                    'SET TO NOTHING / DISPOSE THE OPENED / CLOSED MW FORM / IT'S OBJECTS - THAT SHOULD BE HANDLED WHEN THIS hANDLER gets  CALLED.
                    For intCtr As Integer = 0 To gfrmMarketWatch.Count - 1
                        If Not gfrmMarketWatch(intCtr) Is Nothing Then
                            If Not gfrmMarketWatch(intCtr).IsDisposed Then
                                If gfrmMarketWatch(intCtr).MarketWatchId = objMarketWatchName.MarketWatchId Then
                                    ' The window is closed, its slot cleared and then removed.
                                    ' Exit For follows at once because the loop bound was fixed
                                    ' before RemoveAt shortened the list, so continuing could
                                    ' index past its end.
                                    gfrmMarketWatch(intCtr).Close()
                                    gfrmMarketWatch(intCtr) = Nothing
                                    gfrmMarketWatch.RemoveAt(intCtr)
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    ' Keeping the collection and the count in step lets cmdNew_Click's creation
                    ' limit and FillMarketWatchCombo's listing cap see one watch fewer.
                    gobjMarketWatchColl.Remove(objMarketWatchName.MarketWatchId)
                    gintNumberOfMarketWatch = gintNumberOfMarketWatch - 1
                    FillMarketWatchCombo()
                Else
                    ' Only slot 0 of the four-slot arrays is filled, so the request carries the
                    ' single pair f_Id = selected id.
                    strPara(0) = Constants.MarketWatchBean.f_Id
                    strvalue(0) = objMarketWatchName.MarketWatchId

                    Dim strData As String

                    strData = modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_DELETE_MARKET_WATCH, strPara, strvalue, False, Nothing, False, "")
                    objRecordHelper = New RecordHelper(strData)
                    ' A non-zero status leaves windows, collection and count untouched and shows
                    ' the server's message from field (0,1) instead.
                    If objRecordHelper.getField(0, 0) = 0 Then
                        MyMessage.Show("MarketWatch is successfully deleted", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        ' If the deleted list was the default, the server default is set to 0 and the
                        ' local DefaultMWID is cleared. This happens only after the delete succeeds.
                        If gobjUtilityLoginDetails.DefaultMWID = objMarketWatchName.MarketWatchId Then
                            SetDefaultMW(Me.cmbMarketWatch, 0)
                            gobjUtilityLoginDetails.DefaultMWID = 0

                        End If
                        ' The server path closes the matching window but leaves its entry in
                        ' gfrmMarketWatch. Closing a modeless form disposes it, so later scans
                        ' skip the entry, and OpenMarketWatch sets it to Nothing.
                        For intCtr As Integer = 0 To gfrmMarketWatch.Count - 1
                            If Not gfrmMarketWatch(intCtr) Is Nothing Then
                                If Not gfrmMarketWatch(intCtr).IsDisposed Then
                                    If gfrmMarketWatch(intCtr).MarketWatchId = objMarketWatchName.MarketWatchId Then
                                        gfrmMarketWatch(intCtr).Close()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        gobjMarketWatchColl.Remove(objMarketWatchName.MarketWatchId)
                        gintNumberOfMarketWatch = gintNumberOfMarketWatch - 1
                        FillMarketWatchCombo()
                    Else
                        MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    End If
                End If
            End If
            ' Open frmMasters and frmMultipleMW screens refill their own watch combos whether the
            ' user confirmed or not. Any exception is swallowed so the deletion result stands.
            Try
                Dim objFrmMasters As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                Dim objFrmMultipleMW As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))
                If Not objFrmMasters Is Nothing Then objFrmMasters.FillMarketWatchCombo()
                If Not objFrmMultipleMW Is Nothing Then objFrmMultipleMW.FillMarketWatchCombo()
                objFrmMasters = Nothing
                objFrmMultipleMW = Nothing

            Catch ex As Exception

            End Try
        Else
            MyMessage.Show("Please select the MarketWatch to Delete.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

    ''' <summary>
    ''' Action:creating new market watch
    ''' Input:-
    ''' Return:-
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        ' New watches are refused once the count reaches the cap; for example, with a cap of 10
        ' and 10 existing watches only the message appears.
        If gintNumberOfMarketWatch >= gintMaxNoOfMWsCreatable Then
            MyMessage.Show("User cannot create more than " & gintMaxNoOfMWsCreatable & " MarketWatchs", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            Dim appReader As New System.Configuration.AppSettingsReader
            Dim objMaintainArbritrageMarketWatch As frmMaintainArbritrageMarketWatch
            objMaintainArbritrageMarketWatch = New frmMaintainArbritrageMarketWatch
            ' This dialog closes first, and the maintenance form then runs modally.
            Me.Close()
            objMaintainArbritrageMarketWatch.ShowDialog()

        End If
    End Sub

#End Region

#Region "Button Click Events"

    ''' <summary>
    ''' Scans gfrmMarketWatch for a live window with the requested id. A standalone match is simply
    ''' activated. A match embedded in another screen (SetMultiFrmOnwer set) has its owner's combo
    ''' reset and is closed, so a fresh standalone window is created below.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, Optional ByVal IS_FixedMW As Boolean = False)
        Dim blnOpenMW As Boolean = True
        Dim objFrmMultiLegMW As frmMultiLegMW = Nothing
        For intCtr As Integer = 0 To gfrmMarketWatch.Count - 1
            If Not gfrmMarketWatch(intCtr) Is Nothing Then
                If Not gfrmMarketWatch(intCtr).IsDisposed Then
                    If gfrmMarketWatch(intCtr).MarketWatchId = pintNewMarketwatchId Then
                        If Not gfrmMarketWatch(intCtr).SetMultiFrmOnwer Is Nothing Then
                            Try
                                Dim objtype As Type
                                objtype = gfrmMarketWatch(intCtr).SetMultiFrmOnwer.GetType()
                                Dim objFrmAlreadyOpen As Form = GetHandleFormAlreadyOpen(objtype)
                                ' The frmMasters reset runs only while that screen is still open.
                                ' Any failure while resetting the owner is logged and does not
                                ' prevent CloseMW.
                                If objtype Is GetType(frmMasters) AndAlso Not objFrmAlreadyOpen Is Nothing Then

                                    CType(objFrmAlreadyOpen, frmMasters).ResetMWComboSelInd()
                                    objtype = Nothing
                                    objFrmAlreadyOpen = Nothing

                                ElseIf objtype Is GetType(frmMultipleMW) Then

                                    CType(objFrmAlreadyOpen, frmMultipleMW).ResetMWComboSelInd(CInt(gfrmMarketWatch(intCtr).MarketWatchId))
                                    objtype = Nothing
                                    objFrmAlreadyOpen = Nothing

                                End If

                            Catch ex As Exception
                                Logger.WriteLog("Error while Closing MW opened in MyHomepage or in MultiMW screen " & ex.Message.ToString)
                            End Try

                            ' CloseMW runs whether or not the owner reset succeeded, and blnOpenMW
                            ' stays True so a new window replaces the embedded one.
                            gfrmMarketWatch(intCtr).CloseMW()
                        Else
                            objFrmMultiLegMW = gfrmMarketWatch(intCtr)
                            gfrmMarketWatch(intCtr).Activate()
                            blnOpenMW = False
                        End If
                        Exit For
                    End If
                Else
                    ' Disposed windows met before a match are set to Nothing instead of being
                    ' removed, so the indexes stay stable during the loop.
                    gfrmMarketWatch(intCtr) = Nothing
                End If
            End If
        Next
        If blnOpenMW Then
            ' The open-window limit is checked only when a new window is about to be created;
            ' activating an existing one never counts against it. When the limit is reached this
            ' dialog stays open.
            If IsMaxNoOfOpenMWsLimitReached() Then
                MyMessage.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " MarketWatches", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            End If
            ' The new window becomes a borderless MDI child titled with the watch name. It is
            ' shown before its colours and rows are loaded, then added to gfrmMarketWatch so later
            ' scans find it by id.
            objFrmMultiLegMW = New frmMultiLegMW
            objFrmMultiLegMW.MdiParent = gfrmMDIMain
            objFrmMultiLegMW.MarketWatchId = pintNewMarketwatchId
            objFrmMultiLegMW.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            objFrmMultiLegMW.ISFixedMW = IS_FixedMW
            objFrmMultiLegMW.Text = pstrNewMarketName
            objFrmMultiLegMW.Show()
            objFrmMultiLegMW.RefreshColorSettings()
            objFrmMultiLegMW.LoadMultiLegMW(pintNewMarketwatchId)
            gfrmMarketWatch.Add(objFrmMultiLegMW)

            ' The add-scrip panel is shown with the opposite of the gblnIsFIXAddScrip flag.
            objFrmMultiLegMW.ShowAddScrip(Not gblnIsFIXAddScrip)
        End If
        ' This dialog closes on both the reuse path and the create path, and the chosen window is
        ' then activated so it ends up in front.
        Me.Close()
        If Not objFrmMultiLegMW Is Nothing Then
            objFrmMultiLegMW.Activate()
        End If

    End Sub
    ''' <summary>
    ''' Action:Open MarketWatch 
    ''' Input:-
    ''' Return:-
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        ' Scrip watches open with IS_FixedMW left False, unlike the index and industry buttons.
        Me.Cursor = Cursors.WaitCursor

        If Not Me.cmbMarketWatch.SelectedIndex < 0 Then
            OpenMarketWatch((CType(Me.cmbMarketWatch.SelectedItem, ComboBoxItem)).MarketWatchId, Me.cmbMarketWatch.Text)

        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show("Please select the MarketWatch to Open", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnIndexOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndexOpen.Click
        Me.Cursor = Cursors.WaitCursor
        If Not Me.cboIndices.SelectedIndex < 0 Then
            ' Index watches open with IS_FixedMW True.
            OpenMarketWatch((CType(Me.cboIndices.SelectedItem, ComboBoxItem)).MarketWatchId, Me.cboIndices.Text, True)
        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show("Please select the MarketWatch to Open", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnIndustries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndustries.Click
        Me.Cursor = Cursors.WaitCursor
        If Not Me.cboIndustries.SelectedIndex < 0 Then
            ' Industry watches also open with IS_FixedMW True.
            OpenMarketWatch((CType(Me.cboIndustries.SelectedItem, ComboBoxItem)).MarketWatchId, Me.cboIndustries.Text, True)
        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show("Please select the MarketWatch to Open", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSaveDefaultMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDefaultMW.Click
        ' Blank combo text is rejected before SetDefaultMW runs, because that call reads the
        ' selected item's id.
        If Me.cmbMarketWatch.Text.Trim = String.Empty Then
            MyMessage.Show("Please select MarketWatch to make it your default MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Leaving the id argument at -1 tells SetDefaultMW to take the id from the selected combo
        ' item.
        SetDefaultMW(Me.cmbMarketWatch)
    End Sub

    Private Sub chkSetDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetDefault.CheckedChanged
        ' Save Default is usable only while the box is ticked.
        If Me.chkSetDefault.Checked Then
            Me.btnSaveDefaultMW.Enabled = True
        Else
            Me.btnSaveDefaultMW.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' An id of -1 means "use the selected item". Any other value is sent as given; for example,
    ''' the delete handler passes 0 to clear the default. The id travels as a string.
    ''' </summary>
    Private Shared Sub SetDefaultMW(ByRef pcmbMW As GUI.cmpCombobox, Optional ByVal pintMarketWatchId As Integer = -1)
        Dim strDefaultMW As String
        If pintMarketWatchId = -1 Then
            strDefaultMW = CType(pcmbMW.SelectedItem, ComboBoxItem).MarketWatchId
        Else
            strDefaultMW = pintMarketWatchId
        End If

        Dim strPara(3) As String
        Dim strvalue(3) As String

        strPara(0) = Constants.MarketwatchConstants.MARKETWATCHID
        strvalue(0) = strDefaultMW
        Try
            ' In server mode the server's message is always shown, and DefaultMWID changes only
            ' when status field (0,0) is 0. In local mode the result of SaveUserSettings decides
            ' instead, and any exception appears as an error dialog.
            If Not gblnMarketWatchLocal Then

                Dim strData As String = modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, strPara, strvalue, False, Nothing, False, "")

                Dim objRecordHelper As RecordHelper

                objRecordHelper = New RecordHelper(strData)

                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                If objRecordHelper.getField(0, 0) = 0 Then
                    gobjUtilityLoginDetails.DefaultMWID = strDefaultMW
                End If
            Else
                Dim blnSaveResult As Boolean = False
                blnSaveResult = SaveUserSettings()
                If blnSaveResult Then
                    MyMessage.Show("Default MarketWatch Set Successfully.", gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                    gobjUtilityLoginDetails.DefaultMWID = strDefaultMW
                Else
                    MyMessage.Show(" There was a problem while saving Default MarketWatch. ", gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
                End If

            End If


        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Error)
        End Try
    End Sub

#End Region

#Region "Miscellaneous Functions"

    Private Sub ComboBoxes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmbMarketWatch.SelectedIndexChanged
        chkSetDefault.Checked = False
        ' An empty stored default skips the comparison. Otherwise DefaultMWID must be numeric,
        ' since converting it to Long throws on other text.
        If Not gobjUtilityLoginDetails.DefaultMWID.Trim = String.Empty AndAlso
            (CType(CType(sender, ComboBox).SelectedItem, ComboBoxItem).MarketWatchId = CType(gobjUtilityLoginDetails.DefaultMWID, Long)) Then
            chkSetDefault.Checked = True
        End If
    End Sub

    Private Sub tbMarketwatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMarketwatch.Click
        ' Clicking while the first, second or third tab is selected clears the default box, which
        ' also disables Save Default through chkSetDefault_CheckedChanged.
        If Me.tbMarketwatch.SelectedIndex = 0 Or Me.tbMarketwatch.SelectedIndex = 1 Or Me.tbMarketwatch.SelectedIndex = 2 Then
            Me.chkSetDefault.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Counts entries that are neither Nothing nor disposed. On an exception it returns 0, which
    ''' makes the limit check report that the limit has not been reached.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intNOOMW As Integer = 0
        Try
            For intCtr As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch(intCtr) Is Nothing Then
                    If Not gfrmMarketWatch(intCtr).IsDisposed Then
                        intNOOMW += 1
                    End If
                End If
            Next
            Return intNOOMW


        Catch ex As Exception
            Logger.WriteLog(" Error in GetNumberOfOpenMWs : " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' A limit of zero or less means no limit. With a limit of 5, five live windows give True and
    ''' four give False.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intNOOMW As Integer = GetNumberOfOpenMWs()
        If (MAX_NO_OF_MARKET_WATCHES_OPEN <= 0) Then
            Return False
        Else
            If intNOOMW < MAX_NO_OF_MARKET_WATCHES_OPEN Then
                Return False
            Else
                Return True
            End If
        End If


    End Function
#End Region

#Region "Fill MW  details"
    ''' <summary>
    ''' The local list takes type 1 watches from the controller with no count limit, unlike the
    ''' gintNumberOfMarketWatch cap applied to the global collection.
    ''' </summary>
    Private Sub GetZALROROMarketWatchDetails()
        If mobjMWController IsNot Nothing Then
            If mobjMWController.MarketWatchCollection IsNot Nothing Then
                For Each objMarketWatch As MarketWatch In mobjMWController.MarketWatchCollection
                    If objMarketWatch.Type = 1 Then
                        Me.cmbMarketWatch.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                    End If
                Next
            End If
        End If
    End Sub
#End Region

    Private Sub frmListMarketWatch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each activation reselects the first watch, which re-runs the default check and may
        ' override a previous selection.
        If (Me.cmbMarketWatch.Items.Count > 0) Then
            Me.cmbMarketWatch.SelectedIndex = 0
        End If
    End Sub

#Region "Script Selection Events"

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Repopulating the market combo for the chosen exchange is handed to gobjUtilityEMS.
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Nothing, False, Nothing, False)
    End Sub


    ' Set Option Script Symbol 
    Private Sub cboOMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOMarket.SelectedIndexChanged
        ' The market id is cached in mintMarketId so the symbol handler can apply the same
        ' exchange and market test as here.
        mintMarketId = gobjUtilityEMS.GetMarketId(Me.cboOMarket.Text)
        Try
            ' ZALVITRO derivatives get an extra True flag for symbols, expiries and strikes; every
            ' other pair uses the default call.
            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                Me.cboOSymbol.Choices = gobjUtilityScript.GetScriptSymbols(mintExchangeId, mintMarketId, Constants.Instrument_Type.OPT, , True)
            Else
                Me.cboOSymbol.Choices = gobjUtilityScript.GetScriptSymbols(mintExchangeId, mintMarketId, Constants.Instrument_Type.OPT)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Setting Distinct Symbols in  cboOMarket_SelectedIndexChanged : " & ex.Message)
        End Try
    End Sub


    Private Sub cboOSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOSymbol.SelectedIndexChanged
        Dim strSymbol As String = Me.cboOSymbol.Text
        ' Blank symbol text is ignored, which avoids loading expiries for a cleared selection.
        If String.IsNullOrWhiteSpace(strSymbol) Then Return
        Try
            ' Expiries and strike prices use the same ZALVITRO derivative test as the symbol list,
            ' so all three lists are loaded with the same flag value.
            If mintExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso mintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                Me.cboOExpiry.DataSource = gobjUtilityScript.GetExpiryDates(mintExchangeId, mintMarketId, strSymbol, "", False, True)
                Me.cboOStrikePrice.DataSource = gobjUtilityScript.GetStrikePrices(mintExchangeId, strSymbol, "", 0, mintMarketId, True)
            Else
                Me.cboOExpiry.DataSource = gobjUtilityScript.GetExpiryDates(mintExchangeId, mintMarketId, strSymbol, "", False, False)
                Me.cboOStrikePrice.DataSource = gobjUtilityScript.GetStrikePrices(mintExchangeId, strSymbol, "", 0, mintMarketId, False)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While SetExpiry on Symbol Selection : " & ex.Message)
        End Try
    End Sub
#End Region


End Class
